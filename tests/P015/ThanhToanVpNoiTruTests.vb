Imports LrSystemCore
Imports Xunit

''' <summary>015 frmThanhToanVpNoiTru (batch inpatient billing; its worker stands in 014's folder), against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ThanhToanVpNoiTruTests
    ''' <summary>
    ''' Set once before any test; the tests assert on ModMsgBox.ThongBaoCuoi.
    ''' </summary>
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Same helpers as 014's Form014, except that Chay here takes only the action.
    ''' </summary>
    Private Class Form015
        Inherits ThanhToanVpNoiTru.frmThanhToanVpNoiTru
        Public Function Nap() As Boolean
            Return ReLoad(Datas.DanhSachBenhNhan)
        End Function
        Public Sub ChayThaoTac(thaoTac As Integer)
            ' The theory's integer is cast to Actions.
            Chay(CType(thaoTac, Actions))
        End Sub
        Public Function O(ten As String) As Control
            Return Controls.Find(ten, True)(0)
        End Function
    End Class

    <Fact>
    Public Sub Nap_DanhSachBenhNhan_DenMayChuTuChoiThuTuc()
        ' Uses 014's setup and its "p014" data set, so both forms hit the same refused
        ' spgetdsbenhnhan.
        ThanhToanVpNgoaiTruTests.KetNoi()
        Using f As New Form015()
            ' With no codes typed, the load still calls the procedure and fails.
            Assert.False(f.Nap())
            Assert.StartsWith("Lỗi khi nạp danh sách bệnh nhân: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdsbenhnhan", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>
    ''' Action 8 reports the same text as in 014, outpatient wording included.
    ''' </summary>
    <Theory>
    <InlineData(1, "thanh toán viện phí nội trú")>
    <InlineData(2, "duyệt làm CLS")>
    <InlineData(4, "xóa CLS chưa làm")>
    <InlineData(8, "xóa bệnh nhân viện phí ngoại trú chưa thu chi, chưa làm CLS")>
    Public Sub Chay_BenhNhanDuocChon_DenMayChuTuChoiThuTuc(thaoTac As Integer, tenThaoTac As String)
        ThanhToanVpNgoaiTruTests.KetNoi()
        Using f As New Form015()
            Dim tb = ThanhToanVpNgoaiTruTests.DanhSach()
            tb.Columns.Add("chon", GetType(Boolean)) : tb.Columns.Add("loi", GetType(Boolean))
            ' Unlike the 014 test, the columns are added before binding; only BN01 is ticked.
            CType(f.O("dtgDanhSachBN"), DataGridView).DataSource = tb
            tb.Rows(0)("chon") = True : tb.Rows(1)("chon") = False
            f.ChayThaoTac(thaoTac)
            Dim han = Date.Now.AddSeconds(30)
            ' Unlike the 014 test, this waits for AccessFlag Flag1, pumping messages for at most
            ' 30 seconds.
            Do While f.AccessFlag <> LrHelperCore.AccessFlags.Flag1 AndAlso Date.Now < han
                Application.DoEvents()
                Threading.Thread.Sleep(20)
            Loop
            ' One ticked visit fails its status load, so the counts are 0 and 1.
            Assert.Equal("Chạy " & tenThaoTac & " thành công: 0 thất bại: 1!!!", ModMsgBox.ThongBaoCuoi)
            Assert.True(CBool(tb.Rows(0)("loi")))
            Assert.StartsWith("Lỗi: Lỗi khi nạp trạng thái bệnh nhân: ", CStr(tb.Rows(0)("trangthai")))
            Assert.Contains("spgettrangthaibn", CStr(tb.Rows(0)("trangthai")))
            ' The unticked BN02 is never touched, so its trangthai stays DBNull.
            Assert.True(IsDBNull(tb.Rows(1)("trangthai")))
        End Using
    End Sub
End Class
