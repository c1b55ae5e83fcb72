Imports LrSystemCore
Imports Xunit

''' <summary>009: bed charges, negative stock, bed history and the pickers, run to the SQL Server stand-in's refusal.</summary>
<Collection("Controls")>
Public Class GiuongTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    Private Shared Sub MoDenThuTuc(frm As Form, thuTuc As String)
        SuaXepPhongGiuongTests.KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        Using frm
            frm.Show()
            Application.DoEvents()
            Assert.Contains(thuTuc, ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub XuLyAmTon_NapDanhSach_DenThuTuc()
        SuaXepPhongGiuongTests.KetNoi()
        Using frm As New frmXuLyAmTon()
            frm.Show()
            Application.DoEvents()
            ModMsgBox.ThongBaoCuoi = ""
            CType(frm.Controls.Find("btnTaiLai", True)(0), Button).PerformClick()
            Assert.Contains("spgetamtonkho", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub ChiTietGiuong_NapLichSu_DenThuTuc()
        SuaXepPhongGiuongTests.KetNoi()
        Using frm As New frmChiTietGiuongBenh(1, 1, 1)
            frm.Show()
            Application.DoEvents()
            ' The department/room/bed lookups are procedures (spgetdmkksd, spgetdmphong, spgetdmgiuong) that the stand-in
            ' refuses, so the screen has cleared the preset bed: the bed is given again, then reloaded.
            CType(frm.Controls.Find("txtMaGiuong", True)(0), LrTextBox).LrGiaTri(False) = 1
            ModMsgBox.ThongBaoCuoi = ""
            CType(frm.Controls.Find("btnTaiLai", True)(0), Button).PerformClick()
            Assert.Contains("spgetchitietgiuong", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub ChiSoSinhTon_NapChiSo_DenThuTuc()
        SuaXepPhongGiuongTests.KetNoi()
        MoDenThuTuc(New frmChiSoSinhTonChon("2400000001", NoiLayCSST.BV, Now), "spgetchisosinhton")
    End Sub

    <Fact>
    Public Sub TinhGiuongTuDong_PhieuDieuTriChon_ChiTietChiPhi_MoDuoc()
        SuaXepPhongGiuongTests.KetNoi()
        For Each f As Form In {New frmTinhGiuongTuDong("2400000001"),
                               New frmPhieuDieuTriChon(KieuChonPhieuDieuTri.YLenh, "2400000001", 0, 0, Now), New frmChiTietChiPhi(New DataSet())}
            Using f
                ModMsgBox.ThongBaoCuoi = ""
                f.Show()
                Application.DoEvents()
                Assert.False(f.IsDisposed)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub LayBangTuEnum_MoiThanhVienMotDong()
        Dim tb = ModChung.LayBangTuEnum(GetType(NoiSuDung))
        Assert.Equal({"ma", "ten", "chon"}, tb.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal(2, tb.Rows.Count)
        Assert.Equal("KBBCLS", tb.Select("ma = 1")(0)("ten"))
    End Sub
End Class
