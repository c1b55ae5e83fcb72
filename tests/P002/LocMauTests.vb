Imports LrSystemCore
Imports Xunit

''' <summary>002: the dialysis sheets (frmPhieuTheoDoiLM, frmPhieuTheoDoiLocMau), against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class LocMauTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    <Fact>
    Public Sub MoPhieuLM_NapDanhSach_DenChoMayChuTuChoiThuTuc()
        TruyenMauTests.KetNoi()
        Using frm As New frmPhieuTheoDoiLM("BN01")
            TruyenMauTests.Mo(frm)
            Assert.StartsWith("53182", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgettheodoilm", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>Saving a dialysis sheet: the treating doctor, the performing doctor and the nurse are required (51004), in that order.</summary>
    <Fact>
    Public Sub LuuLM_BatBuocBacSyVaDieuDuong()
        TruyenMauTests.KetNoi()
        Using frm As New frmPhieuTheoDoiLM("")
            Dim luu = Function() CBool(GetType(frmPhieuTheoDoiLM).GetMethod("Luu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing))
            TruyenMauTests.DatTruong(frm, "bThem_", True)
            For Each ten In {"txtMaBsDt", "txtMaBsTh", "txtMaDdTh"}
                ModMsgBox.ThongBaoCuoi = ""
                Assert.False(luu())
                Assert.StartsWith("51004", ModMsgBox.ThongBaoCuoi)
                TruyenMauTests.DieuKhien(frm, ten).Text = "NV"
            Next
            ' All three given: the save goes on to the date and permission checks.
            ModMsgBox.ThongBaoCuoi = ""
            Assert.False(luu())
            Assert.False(ModMsgBox.ThongBaoCuoi.StartsWith("51004"))
        End Using
    End Sub

    ''' <summary>Add and save a dialysis record: the nurse is required (51004); the record is written to
    ''' theodoilocmau ("Thực hiện thành công"), then the list reload stops at the refused gettheodoilocmau.</summary>
    <Fact>
    Public Sub LocMau_ThemLuu_GhiBangTheoDoiLocMau()
        Dim t As New DataTable("theodoilocmau")
        t.Columns.Add("malocmau", GetType(Integer)) : t.Columns.Add("makcb") : t.Columns.Add("makhambenh", GetType(Long))
        t.Columns.Add("madieutri", GetType(Long)) : t.Columns.Add("makk", GetType(Integer)) : t.Columns.Add("ailam") : t.Columns.Add("ngay")
        TruyenMauTests.KetNoi(t)
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using frm As New frmPhieuTheoDoiLocMau("BN01")
                TruyenMauTests.Mo(frm)
                CType(frm.Controls.Find("ucHC", True)(0), LrHelperCore.uc_HanhChinh).NapBenhNhan("BN01")
                ' The new record's code (btnThem takes it from the code generator, whose locking read the stand-in refuses).
                Dim ma As Integer = 7
                TruyenMauTests.DatTruong(frm, "_iMaLocMau", ma)
                TruyenMauTests.DatTruong(frm, "ThemSuaXoa", 1)
                ModMsgBox.ThongBaoCuoi = ""
                TruyenMauTests.Nut(frm, "btnLuu").PerformClick()
                Assert.StartsWith("51004", ModMsgBox.ThongBaoCuoi)
                frm.Controls.Find("txtmanv", True)(0).Text = "NV1"
                TruyenMauTests.Nut(frm, "btnLuu").PerformClick()
                Dim msg As String = ""
                Dim luu = ModConnectData.duLieuLamViec_.LayBangTheoTen("theodoilocmau", msg, "malocmau = " & ma)
                Assert.Equal(1, luu.Rows.Count)
                Assert.Equal("BN01", luu.Rows(0)("makcb").ToString())
                Assert.Contains("gettheodoilocmau", CStr(TruyenMauTests.Truong(frm, "sMsg")))
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = False
        End Try
    End Sub

    ''' <summary>Deleting the record shown when the list then holds none: the form no longer points at the
    ''' deleted code, so a save afterwards writes nothing back.</summary>
    <Fact>
    Public Sub LocMau_Xoa_KhongConTroBanGhiDaXoa()
        Dim t As New DataTable("theodoilocmau")
        t.Columns.Add("malocmau", GetType(Integer)) : t.Columns.Add("makcb") : t.Columns.Add("makhambenh", GetType(Long))
        t.Columns.Add("madieutri", GetType(Long)) : t.Columns.Add("makk", GetType(Integer)) : t.Columns.Add("ailam") : t.Columns.Add("ngay")
        t.Rows.Add(7, "BN01", DBNull.Value, 10L, 1, "", "")
        TruyenMauTests.KetNoi(t)
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using frm As New frmPhieuTheoDoiLocMau("BN01")
                TruyenMauTests.Mo(frm)
                CType(frm.Controls.Find("ucHC", True)(0), LrHelperCore.uc_HanhChinh).NapBenhNhan("BN01")
                TruyenMauTests.DatTruong(frm, "_iMaLocMau", 7)
                TruyenMauTests.Nut(frm, "btnXoa").PerformClick()
                Assert.Equal(0, CInt(TruyenMauTests.Truong(frm, "_iMaLocMau")))
                frm.Controls.Find("txtmanv", True)(0).Text = "NV1"
                ModMsgBox.ThongBaoCuoi = ""
                TruyenMauTests.Nut(frm, "btnLuu").PerformClick()
                Assert.Equal("", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = False
        End Try
    End Sub

    ''' <summary>The sheet list loads when the header loads a patient (its patient/department events).</summary>
    <Fact>
    Public Sub LocMau_NapBenhNhan_NapDanhSachDenChoMayChuTuChoiThuTuc()
        TruyenMauTests.KetNoi()
        Using frm As New frmPhieuTheoDoiLocMau("BN01")
            TruyenMauTests.Mo(frm)
            Assert.True(CType(frm.Controls.Find("ucHC", True)(0), LrHelperCore.uc_HanhChinh).NapBenhNhan("BN01"))
            Assert.Equal("BN01", frm.LrMaKcb)
            Assert.Contains("gettheodoilocmau", CStr(TruyenMauTests.Truong(frm, "sMsg")))
        End Using
    End Sub
End Class
