Imports LrSystemCore
Imports Xunit

''' <summary>011: the discharge billing screen, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class frmThanhToanTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    <Fact>
    Public Sub MoCuaSo_NapBenhNhanLienKet_DenChoMayChuTuChoiThuTuc()
        ThietLapChenhTests.KetNoi("p011")
        ModSystem.sMakcbLink = "BN01"
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New ThanhToan.frmThanhToan()
            frm.Show()
            Application.DoEvents()
            Assert.Contains("stored procedure sp", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub DangKyLai_KhongCoLrHelpersNgoaiTru_BaoThieuFile()
        Dim msg = "", moi = ""
        ' LrHelpersNgoaiTru.dll (the hospital program's outpatient module) is not here: the call fails, and
        ' btnDangKyLai shows its message instead of registering.
        Assert.ThrowsAny(Of Exception)(Function() ThanhToan.frmThanhToan.TuDongDangKyLai("BN01", msg, moi))
    End Sub

    ''' <summary>The payment date and time boxes: typed text is written back in the screen's form.</summary>
    <Fact>
    Public Sub NgayGioThanhToan_ChuanHoa_HoacBaoKhongHopLe()
        Dim t As New TextBox With {.Text = "5/3/2024"}
        Dim n As Integer
        Assert.True(Form011.Ngay(t, n))
        Assert.Equal("05/03/2024", t.Text)
        Assert.Equal(20240305, n)
        t.Text = "31/02/2024"
        Assert.False(Form011.Ngay(t, n))
        t.Text = "7:5"
        Assert.True(Form011.Gio(t, n))
        Assert.Equal("07:05", t.Text)
        Assert.Equal(425, n)
        t.Text = "25:00"
        Assert.False(Form011.Gio(t, n))
    End Sub

    ''' <summary>Approving undone lab orders first lists them (spgetclschualam); the stand-in refuses it, and that is what the user sees.</summary>
    <Fact>
    Public Sub DuyetLamCLS_TruocHetLayCLSChuaLam_DenChoMayChuTuChoiThuTuc()
        ThietLapChenhTests.KetNoi("p011")
        ModSystem.sMakcbLink = "BN01"
        Using frm As New Form011()
            frm.Show()
            Application.DoEvents()
            frm.DatMaKCB("BN01")
            ModMsgBox.ThongBaoCuoi = ""
            GetType(ThanhToan.frmThanhToan).GetMethod("btnDuyetLamCLS_Click", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, {frm, EventArgs.Empty})
            Assert.Contains("spgetclschualam", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    Private Class Form011
        Inherits ThanhToan.frmThanhToan
        Public Sub DatMaKCB(ma As String)
            _MaKCB = ma
        End Sub
        Public Shared Function Ngay(t As TextBox, ByRef n As Integer) As Boolean
            Return ChkNgay(t, n)
        End Function
        Public Shared Function Gio(t As TextBox, ByRef n As Integer) As Boolean
            Return ChkGio(t, n)
        End Function
    End Class
End Class
