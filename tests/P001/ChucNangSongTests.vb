Imports LrSystemCore
Imports Xunit

''' <summary>001: the vital-signs sheet and its sub-screens, against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class ChucNangSongTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    <Fact>
    Public Sub MoPhieuCNS_NapMauThuongQuy_DenChoMayChuTuChoiCauLenh()
        ' The connection comes from TruyenMauTests, and the refusal shows only through
        ' ModMsgBox.ThongBaoCuoi, whose text starts with 52303.
        TruyenMauTests.KetNoi()
        Using frm As New frmPhieuTheoDoiCNS("BN01")
            TruyenMauTests.Mo(frm)
            Assert.StartsWith("52303", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("stand-in", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>Template 2 draws one column per reading and one row per care note of the page ("x" where held).</summary>
    <Fact>
    Public Sub VeBieuDo2_MotCotMoiLanDo_MotDongMoiGhiChu()
        Dim ds As New DataTable
        ds.Columns.Add("matheodoi", GetType(Integer)) : ds.Columns.Add("ngay", GetType(Date)) : ds.Columns.Add("gio") : ds.Columns.Add("mach")
        ds.Columns.Add("nhietdo") : ds.Columns.Add("huyetap") : ds.Columns.Add("tennv")
        ' Two readings, at 08:00 and 14:00 on 1 December 2026. The second has an empty huyetap.
        ds.Rows.Add(1, #12/1/2026 8:00#, "08:00", "80", "37.50", "120/80", "NV1")
        ds.Rows.Add(2, #12/1/2026 14:00#, "14:00", "82", "37", "", "NV1")
        Dim td As New DataTable
        td.Columns.Add("matheodoi", GetType(Integer)) : td.Columns.Add("manhomtheodoi", GetType(Integer))
        td.Columns.Add("maghichu", GetType(Integer)) : td.Columns.Add("tenghichu")
        ' Group 0 has code 3 at both readings and code 4 at the second, and group 5 has code 9.
        ' The distinct group-0 codes 3 and 4 give the two extra rows.
        td.Rows.Add(1, 0, 3, "Thay băng") : td.Rows.Add(2, 0, 3, "Thay băng") : td.Rows.Add(2, 0, 4, "Hút đờm") : td.Rows.Add(2, 5, 9, "Khác nhóm")
        TruyenMauTests.KetNoi()
        Using frm As New frmPhieuTheoDoiCNS("")
            ' VeBieuDo2 is private, so it is reached through reflection. The empty clone keeps the
            ' columns and draws the baseline without note rows.
            Dim m = GetType(frmPhieuTheoDoiCNS).GetMethod("VeBieuDo2", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim bmp1 = CType(m.Invoke(frm, {0, ds, td.Clone()}), Bitmap)
            Dim bmp2 = CType(m.Invoke(frm, {0, ds, td}), Bitmap)
            ' Two care notes of group 0 on the page: two more rows, the other group's note not drawn.
            Dim caoDong = (bmp1.Height - 2) \ 10
            Assert.Equal(bmp1.Height + 2 * caoDong, bmp2.Height)
            ' Width depends only on the readings, so extra notes do not widen the chart.
            Assert.Equal(bmp1.Width, bmp2.Width)
        End Using
    End Sub

    ''' <summary>Template 6 lists a group's note without a code once, at every time point that holds one and after a
    ''' coded note of the group.</summary>
    <Fact>
    Public Sub VeBieuDo6_GhiChuKhongMa_MotDongMoiNhom()
        Dim ds As New DataTable
        For Each c In {"daky", "gio", "phancap", "nhandinh", "mach", "nhietdo", "huyetap", "nhiptho", "spo2", "cannang", "chieucao", "bmi",
                       "thuchienthuoc", "thuchiencls", "chamsocdieuduong", "tuvangdsk", "bangiao", "tennv"} : ds.Columns.Add(c) : Next
        ds.Columns.Add("matheodoi", GetType(Integer)) : ds.Columns.Add("ngay", GetType(Date))
        For Each m In {1, 2}
            ' VB date literals are month/day/year, so AddHours(6 * m) puts the readings at 14:00
            ' and 20:00 on 1 December 2026.
            Dim r = ds.NewRow() : r("matheodoi") = m : r("ngay") = #12/1/2026 8:00#.AddHours(6 * m) : ds.Rows.Add(r)
        Next
        Dim td As New DataTable
        td.Columns.Add("matheodoi", GetType(Integer)) : td.Columns.Add("manhomtheodoi", GetType(Integer))
        td.Columns.Add("maghichu", GetType(Integer)) : td.Columns.Add("tenghichu") : td.Columns.Add("ghichu")
        td.Rows.Add(1, 2, DBNull.Value, "Toàn thân", "Tỉnh") : td.Rows.Add(2, 2, DBNull.Value, "Toàn thân", "Mệt")
        ' Group 2 has a note without a code at both readings. Group 3 has coded note 7 at the
        ' first reading and a note without a code at the second.
        td.Rows.Add(1, 3, 7, "Khó thở", "Có") : td.Rows.Add(2, 3, DBNull.Value, "Hô hấp", "Đều")
        TruyenMauTests.KetNoi()
        Using frm As New frmPhieuTheoDoiCNS("")
            CType(TruyenMauTests.DieuKhien(frm, "chkTLHienGhiChu"), CheckBox).Checked = False
            Dim m = GetType(frmPhieuTheoDoiCNS).GetMethod("VeBieuDo6", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            Dim bmp1 = CType(m.Invoke(frm, {0, ds, td.Clone(), True}), Bitmap)
            ' The baseline counts as twenty equal rows. For example, a 400-pixel baseline gives
            ' 20-pixel rows and an expected height of 460.
            Dim bmp2 = CType(m.Invoke(frm, {0, ds, td, True}), Bitmap)
            ' 20 fixed rows; group 2 gets one row, group 3 two (code 7 and the note without a code).
            Assert.Equal(bmp1.Height + 3 * (bmp1.Height \ 20), bmp2.Height)
        End Using
    End Sub

    ''' <summary>Saving a sheet: the nurse and (when required) the readings are checked.</summary>
    <Fact>
    Public Sub LuuPhieu_KiemTraKhoaNhanVienChiSo()
        TruyenMauTests.KetNoi()
        ' The module setting is saved here and restored in Finally, so later tests in the
        ' collection see it unchanged.
        Dim theoKhoa = ModThietLap.bPhieuTheoDoiTheoKhoa_
        Using frm As New frmPhieuTheoDoiCNS("")
            ' Luu is private, so the lambda calls it through reflection each time and converts its
            ' result to Boolean.
            Dim luu = Function() CBool(GetType(frmPhieuTheoDoiCNS).GetMethod("Luu", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(frm, Nothing))
            Try
                ModThietLap.bPhieuTheoDoiTheoKhoa_ = False
                TruyenMauTests.DatTruong(frm, "bThem_", True)
                Assert.False(luu())
                ' With no nurse code, the save is refused with a message starting 51004.
                Assert.StartsWith("51004", ModMsgBox.ThongBaoCuoi)
                TruyenMauTests.DieuKhien(frm, "txtMaNV").Text = "NV1"
                CType(TruyenMauTests.DieuKhien(frm, "chkTLBatBuocNhapChiSo"), CheckBox).Checked = True
                ModMsgBox.ThongBaoCuoi = ""
                Assert.False(luu())
                Assert.StartsWith("51004", ModMsgBox.ThongBaoCuoi)
                ' With the nurse filled in and readings required, the save is still refused with
                ' 51004. The message no longer names the lblMaNV label, so the complaint now
                ' concerns the readings.
                Assert.DoesNotContain(TruyenMauTests.DieuKhien(frm, "lblMaNV").Text.TrimEnd(":"c), ModMsgBox.ThongBaoCuoi)
            Finally
                ModThietLap.bPhieuTheoDoiTheoKhoa_ = theoKhoa
            End Try
        End Using
    End Sub

    ''' <summary>The care-phrase picker: its list comes from sgetdmcnschamsoc (refused here, so empty); nothing chosen gives "".</summary>
    <Fact>
    Public Sub NhapNoiDung_KhongChonGi_NoiDungRong()
        TruyenMauTests.KetNoi()
        Using frm As New frmNhapNoiDung() With {.manhomtheodoi = 2}
            Assert.Empty(TruyenMauTests.Mo(frm))
            TruyenMauTests.Nut(frm, "btnChen").PerformClick()
            ' bChen is set even though nothing was chosen.
            Assert.True(frm.bChen)
            Assert.Equal("", frm.sNoiDung)
        End Using
    End Sub

    <Fact>
    Public Sub MoCSSTVaoRa_DenChoMayChuTuChoiThuTuc()
        TruyenMauTests.KetNoi()
        Using frm As New frmPhieuTheoDoiCNSVaoRa("BN01")
            TruyenMauTests.Mo(frm)
            ' The message names the refused procedure spgetcsstvaora.
            Assert.Contains("spgetcsstvaora", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub ChanDoanDieuDuong_Luu_BatBuocChanDoan()
        TruyenMauTests.KetNoi()
        Using frm As New frmChanDoanDieuDuong() With {.sMakcb = "BN01"}
            TruyenMauTests.Mo(frm)
            ' machandoan_ is a private field set through reflection, and the required field is
            ' left empty.
            TruyenMauTests.DatTruong(frm, "machandoan_", 5)
            ' Cleared so that the message checked comes only from LuuPhieu.
            ModMsgBox.ThongBaoCuoi = ""
            frm.LuuPhieu()
            Assert.StartsWith("Không được để trống ", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub CDDDThuongQuy_Luu_BatBuocTenMau()
        TruyenMauTests.KetNoi()
        Using frm As New frmCDDDThuongQuy()
            TruyenMauTests.Mo(frm)
            TruyenMauTests.DatTruong(frm, "machandoan_", 5)
            frm.LuuPhieu()
            ' With txttenmau empty, the message is exactly the missing-field text.
            Assert.Equal("Không được để trống Tên Mẫu", ModMsgBox.ThongBaoCuoi)
            ' The stand-in has no such table: the read error is reported, not a crash on a missing table.
            TruyenMauTests.DieuKhien(frm, "txttenmau").Text = "Mẫu 1"
            TruyenMauTests.DieuKhien(frm, "txttenchandoan").Text = "Đau"
            frm.LuuPhieu()
            Assert.Contains("cnschandoanthuongquy", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    ''' <summary>Cancelling an edit keeps the selected record, so a delete then asks for that record, not the first
    ''' row's; a refused delete is reported.</summary>
    <Fact>
    Public Sub ChanDoan_HuyRoiXoa_GiuDongDangChon()
        Dim ds As New DataTable
        For Each c In {"makk", "tenchandoan", "tennv"} : ds.Columns.Add(c) : Next
        ds.Columns.Add("ngay", GetType(Date)) : ds.Columns.Add("machandoantq", GetType(Integer)) : ds.Columns.Add("machandoan", GetType(Integer)) : ds.Columns.Add("manv", GetType(Integer))
        ' Two records: 11, dated 1 December, in row 0, and 22, dated 2 December, in row 1.
        ds.Rows.Add("1", "A", "NV1", #12/1/2026#, 11, 11, 1) : ds.Rows.Add("1", "B", "NV1", #12/2/2026#, 22, 22, 1)
        Dim quanTri = ModSystem.bTaiKhoanQuanTri_
        Dim tq As New DataTable("cnschandoanthuongquy")
        tq.Columns.Add("machandoantq", GetType(Integer))
        ' This time the connection holds cnschandoanthuongquy with only machandoantq, so the
        ' form's reads succeed.
        TruyenMauTests.KetNoi(tq)
        Try
            ' The administrator flag covers both forms and is restored in Finally.
            ModSystem.bTaiKhoanQuanTri_ = True
            Using frm As New frmCDDDThuongQuy()
                TruyenMauTests.Mo(frm)
                Dim luoi = CType(TruyenMauTests.DieuKhien(frm, "dtgDanhSach"), DataGridView)
                ' Each grid gets its own copy of the records, so one form's changes never reach
                ' the other grid.
                luoi.DataSource = ds.Copy()
                ' DataGridView only accepts a visible cell as CurrentCell, so the first visible
                ' cell of row 1 (record 22) is chosen.
                luoi.CurrentCell = luoi.Rows(1).Cells.Cast(Of DataGridViewCell).First(Function(o) o.Visible)
                TruyenMauTests.DatTruong(frm, "bThemSua", 2)
                frm.Huy()
                ModMsgBox.ThongBaoCuoi = ""
                ' After cancelling from edit state 2, the delete asks for record 22, not record 11
                ' from the first row.
                TruyenMauTests.Nut(frm, "btnXoa").PerformClick()
                ' The stand-in runs no DELETE text; its refusal is reported and names the record asked for.
                Assert.Contains("where machandoantq = 22.", ModMsgBox.ThongBaoCuoi)
            End Using
            Using frm As New frmChanDoanDieuDuong() With {.sMakcb = "BN01"}
                TruyenMauTests.Mo(frm)
                Dim luoi = CType(TruyenMauTests.DieuKhien(frm, "dtgDanhSach"), DataGridView)
                luoi.DataSource = ds.Copy()
                luoi.CurrentCell = luoi.Rows(1).Cells.Cast(Of DataGridViewCell).First(Function(o) o.Visible)
                TruyenMauTests.DatTruong(frm, "bThemSua", 2)
                frm.Huy()
                ' After cancelling, the private machandoan_ still holds 22, the selected record.
                Assert.Equal(22, CInt(TruyenMauTests.Truong(frm, "machandoan_")))
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = quanTri
        End Try
    End Sub

    <Fact>
    Public Sub CDDDThuongQuy_Them_ChuaChonKhoa()
        TruyenMauTests.KetNoi()
        Using frm As New frmCDDDThuongQuy()
            TruyenMauTests.Mo(frm)
            TruyenMauTests.Nut(frm, "btnThem").PerformClick()
            ' With no department chosen, adding is refused with exactly this message.
            Assert.Equal("Chưa chọn khoa khai báo", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class
