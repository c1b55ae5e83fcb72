Imports LrSystemCore
Imports Xunit

''' <summary>The screens of 014, 015, 016, 029 and 030 open under Mono (each loads its lists, which the stand-in lacks).</summary>
<Collection("Controls")>
Public Class ManHinhP014Tests
    ''' <summary>
    ''' Set once before any form is opened; each case then reads ModMsgBox.ThongBaoCuoi.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' One window, 07:00–09:30, is passed to the frmThietLapKhungGio constructor, which requires a
    ''' table.
    ''' </summary>
    Private Shared Function KhungGio() As DataTable
        Dim tb As New DataTable()
        tb.Columns.Add("tugio", GetType(TimeSpan)) : tb.Columns.Add("dengio", GetType(TimeSpan))
        tb.Rows.Add(TimeSpan.Parse("07:00"), TimeSpan.Parse("09:30"))
        Return tb
    End Function

    <Theory>
    <InlineData("frmTraCuuBnTreo", "Lỗi khi nạp danh mục khoa: ")>
    <InlineData("frmToolThanhToan", "")>
    <InlineData("frmThanhToanXa", "Lỗi khi nạp danh mục nhân viên: ")>
    <InlineData("frmThanhToanVpNgoaiTru", "")>
    <InlineData("frmThanhToanVpNoiTru", "")>
    <InlineData("frmThietLapKhungGio", Nothing)>
    Public Sub ManHinh_MoDuoc(ten As String, thongBao As String)
        ThanhToanVpNgoaiTruTests.KetNoi()
        ' A factory per name means each theory case builds only its own form.
        Dim tao As New Dictionary(Of String, Func(Of Form)) From {
            {"frmTraCuuBnTreo", Function() New TraCuuBnTreo.frmTraCuuBnTreo()}, {"frmToolThanhToan", Function() New ToolThanhToan.frmToolThanhToan()},
            {"frmThanhToanXa", Function() New ThanhToanXa.frmThanhToanXa()}, {"frmThanhToanVpNgoaiTru", Function() New ThanhToanVpNgoaiTru.frmThanhToanVpNgoaiTru()},
            {"frmThanhToanVpNoiTru", Function() New ThanhToanVpNoiTru.frmThanhToanVpNoiTru()}, {"frmThietLapKhungGio", Function() New ThanhToanVpNgoaiTru.frmThietLapKhungGio(KhungGio())}}
        Using f = tao(ten)()
            ModMsgBox.ThongBaoCuoi = Nothing
            f.Show()
            ' Ten passes of DoEvents give the Load and Shown handlers time to run and post their
            ' messages.
            For i = 1 To 10
                Application.DoEvents()
            Next
            Assert.True(f.Visible)
            ' Nothing means no message at all. An empty expected prefix still requires some
            ' message containing "Invalid object name", because StartsWith fails on a Nothing
            ' message.
            If thongBao Is Nothing Then
                Assert.Null(ModMsgBox.ThongBaoCuoi)
            Else
                Assert.StartsWith(thongBao, ModMsgBox.ThongBaoCuoi)
                Assert.Contains("Invalid object name", ModMsgBox.ThongBaoCuoi)
            End If
            f.Close()
        End Using
    End Sub
End Class
