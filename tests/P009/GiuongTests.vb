Imports LrSystemCore
Imports Xunit

''' <summary>009: bed charges, negative stock, bed history and the pickers, run to the SQL Server stand-in's refusal.</summary>
<Collection("Controls")>
Public Class GiuongTests
    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>
    ''' Builds an empty data file, clears the last message, shows frm, and asserts that the message
    ''' the load leaves names thuTuc.
    ''' </summary>
    Private Shared Sub MoDenThuTuc(frm As Form, thuTuc As String)
        SuaXepPhongGiuongTests.KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        ' Using on the passed-in form disposes it at End Using, so the caller gives up the form
        ' and must not touch it after this call.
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
            ' The message is cleared after the load, so the assertion only sees what btnTaiLai
            ' produced.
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
        ' The form is constructed as an argument, against the file from the first KetNoi, before
        ' MoDenThuTuc calls KetNoi again. Show and the load therefore run against a second, new
        ' empty file.
        MoDenThuTuc(New frmChiSoSinhTonChon("2400000001", NoiLayCSST.BV, Now), "spgetchisosinhton")
    End Sub

    <Fact>
    Public Sub TinhGiuongTuDong_PhieuDieuTriChon_ChiTietChiPhi_MoDuoc()
        SuaXepPhongGiuongTests.KetNoi()
        ' All three forms are constructed when the array is built, before any is shown. Each is
        ' shown and then disposed in turn by the Using below.
        For Each f As Form In {New frmTinhGiuongTuDong("2400000001"),
                               New frmPhieuDieuTriChon(KieuChonPhieuDieuTri.YLenh, "2400000001", 0, 0, Now), New frmChiTietChiPhi(New DataSet())}
            Using f
                ModMsgBox.ThongBaoCuoi = ""
                f.Show()
                Application.DoEvents()
                ' Only checks that each form is still alive after Show and a message pump. The
                ' cleared message is not checked afterwards.
                Assert.False(f.IsDisposed)
            End Using
        Next
    End Sub

    <Fact>
    Public Sub XuLyAmTon_TinhToan_DonDuThiKhongChuyenThem()
        SuaXepPhongGiuongTests.KetNoi()
        Using frm As New frmXuLyAmTon()
            frm.Show()
            Application.DoEvents()
            ' Order 100 (3 units, drawn from batch 10) is the negative row's own order; the negative quantity is 10.
            Dim am As New DataTable
            am.Columns.Add("soluong", GetType(Decimal)) : am.Columns.Add("ngay", GetType(Date)) : am.Columns.Add("mathanhtoanct", GetType(Long))
            am.Rows.Add(10D, New Date(2024, 3, 5), 100L)
            Dim ton As New DataTable
            ton.Columns.Add("ngay", GetType(Date)) : ton.Columns.Add("tonkho", GetType(Decimal)) : ton.Columns.Add("manxct", GetType(Long))
            ton.Columns.Add("malohandung", GetType(Long)) : ton.Columns.Add("mattthau", GetType(Long))
            ton.Rows.Add(New Date(2024, 3, 1), 0D, 10L, 1L, 1L)
            ton.Rows.Add(New Date(2024, 3, 2), 3D, 11L, 1L, 1L)
            ton.Rows.Add(New Date(2024, 3, 3), 5D, 12L, 1L, 1L)
            Dim don As New DataTable
            don.Columns.Add("ngay", GetType(Date)) : don.Columns.Add("ma", GetType(Long)) : don.Columns.Add("mact", GetType(Long))
            don.Columns.Add("soluong", GetType(Decimal)) : don.Columns.Add("soluongc", GetType(Decimal)) : don.Columns.Add("manxctnhap", GetType(Long))
            don.Columns.Add("ngayton", GetType(Date)) : don.Columns.Add("loai", GetType(Integer))
            don.Rows.Add(New Date(2024, 3, 5), 1L, 100L, 3D, 0D, 10L, New Date(2024, 3, 1), 1)
            Dim chuyen As New DataTable
            chuyen.Columns.Add("id", GetType(Integer)) : chuyen.Columns.Add("ngay", GetType(DateTime)) : chuyen.Columns.Add("ma", GetType(Long))
            chuyen.Columns.Add("mact", GetType(Long)) : chuyen.Columns.Add("manxcttu", GetType(Long)) : chuyen.Columns.Add("ngayton", GetType(DateTime))
            chuyen.Columns.Add("manxctden", GetType(Long)) : chuyen.Columns.Add("soluongke", GetType(Decimal)) : chuyen.Columns.Add("soluongchuyen", GetType(Decimal))
            chuyen.Columns.Add("malohandungden", GetType(Long)) : chuyen.Columns.Add("mattthauden", GetType(Long)) : chuyen.Columns.Add("loai", GetType(Integer))
            ' The four tables are put straight into the form's fields, so btnTinhToan works on
            ' these rows instead of reloading them from the database.
            TruyenMauTests.DatTruong(frm, "oDtAm_", am)
            TruyenMauTests.DatTruong(frm, "oDtTon_", ton)
            TruyenMauTests.DatTruong(frm, "oDtDon_", don)
            TruyenMauTests.DatTruong(frm, "oDtChuyen_", chuyen)
            TruyenMauTests.Nut(frm, "btnTinhToan").PerformClick()
            ' The order needs 3: batch 12 gives them all, and once the order is covered no other batch gives more.
            Assert.Equal(1, chuyen.Rows.Count)
            Assert.Equal(3D, chuyen.Compute("SUM(soluongchuyen)", ""))
            Assert.Equal(3D, don.Rows(0)("soluongc"))
        End Using
    End Sub

    <Fact>
    Public Sub XuLyAmTon_TinhToanHaiLan_KhongChuyenThem()
        SuaXepPhongGiuongTests.KetNoi()
        Using frm As New frmXuLyAmTon()
            frm.Show()
            Application.DoEvents()
            ' Batch 10 is 3 short; order 100 (10 units, drawn from batch 10) is the negative row's own order.
            Dim am As New DataTable
            am.Columns.Add("soluong", GetType(Decimal)) : am.Columns.Add("ngay", GetType(Date)) : am.Columns.Add("mathanhtoanct", GetType(Long))
            am.Rows.Add(3D, New Date(2024, 3, 5), 100L)
            Dim ton As New DataTable
            ton.Columns.Add("ngay", GetType(Date)) : ton.Columns.Add("tonkho", GetType(Decimal)) : ton.Columns.Add("manxct", GetType(Long))
            ton.Columns.Add("malohandung", GetType(Long)) : ton.Columns.Add("mattthau", GetType(Long))
            ton.Rows.Add(New Date(2024, 3, 1), -3D, 10L, 1L, 1L)
            ton.Rows.Add(New Date(2024, 3, 2), 5D, 11L, 1L, 1L)
            ton.Rows.Add(New Date(2024, 3, 3), 3D, 12L, 1L, 1L)
            Dim don As New DataTable
            don.Columns.Add("ngay", GetType(Date)) : don.Columns.Add("ma", GetType(Long)) : don.Columns.Add("mact", GetType(Long))
            don.Columns.Add("soluong", GetType(Decimal)) : don.Columns.Add("soluongc", GetType(Decimal)) : don.Columns.Add("manxctnhap", GetType(Long))
            don.Columns.Add("ngayton", GetType(Date)) : don.Columns.Add("loai", GetType(Integer))
            don.Rows.Add(New Date(2024, 3, 5), 1L, 100L, 10D, 0D, 10L, New Date(2024, 3, 1), 1)
            Dim chuyen As New DataTable
            ' Every column except ngay and ngayton is declared Decimal here, including the id and
            ' code columns. The calculation writes its values into these columns.
            For Each c In {"id", "ngay", "ma", "mact", "manxcttu", "ngayton", "manxctden", "soluongke", "soluongchuyen", "malohandungden", "mattthauden", "loai"}
                chuyen.Columns.Add(c, If(c = "ngay" OrElse c = "ngayton", GetType(Date), GetType(Decimal)))
            Next
            TruyenMauTests.DatTruong(frm, "oDtAm_", am)
            TruyenMauTests.DatTruong(frm, "oDtTon_", ton)
            TruyenMauTests.DatTruong(frm, "oDtDon_", don)
            TruyenMauTests.DatTruong(frm, "oDtChuyen_", chuyen)
            TruyenMauTests.Nut(frm, "btnTinhToan").PerformClick()
            ' The second press runs on the tables the first one changed, with nothing reset. The
            ' assertions therefore fix that a repeat adds no transfer row and leaves batch 11
            ' alone.
            TruyenMauTests.Nut(frm, "btnTinhToan").PerformClick()
            ' Batch 12 covers the negative; the second press, with no reload between, moves nothing more.
            Assert.Equal(1, chuyen.Rows.Count)
            ' Rows(1) is batch 11, whose 5 units must stay untouched after both presses.
            Assert.Equal(5D, ton.Rows(1)("tonkho"))
        End Using
    End Sub

    <Fact>
    Public Sub TinhGiuongTuDong_HaiKhoangCungDieuTri_GiuongNguoiNhaMotLan()
        SuaXepPhongGiuongTests.KetNoi()
        Using frm As New frmTinhGiuongTuDong("2400000001")
            ' Treatment 5 has two selected patient stays (a bed transfer) and one companion stay.
            Dim xp As New DataTable
            For Each c In {"tenkk", "makk", "maview", "tenhh", "tendonvitinh"} : xp.Columns.Add(c) : Next
            For Each c In {"id", "madieutri", "mahh", "maxep"} : xp.Columns.Add(c, GetType(Long)) : Next
            For Each c In {"chon", "benhnhan", "tachtheongay", "phuthu"} : xp.Columns.Add(c, GetType(Boolean)) : Next
            For Each c In {"ngayvk", "tungay", "denngay"} : xp.Columns.Add(c, GetType(Date)) : Next
            xp.Columns.Add("dongia", GetType(Decimal)) : xp.Columns.Add("songay", GetType(Decimal))
            ' Every row built here shares makk K1, madieutri 5, a dongia of 50000 and a songay of
            ' 2. maxep is set equal to id.
            Dim them = Sub(id As Long, mahh As Long, chon As Boolean, benhNhan As Boolean, tu As Date, den As Date)
                           Dim r = xp.NewRow()
                           r("tenkk") = "Khoa A" : r("makk") = "K1" : r("tenhh") = "Giường " & mahh
                           r("id") = id : r("madieutri") = 5L : r("mahh") = mahh : r("maxep") = id
                           r("chon") = chon : r("benhnhan") = benhNhan : r("tachtheongay") = False : r("phuthu") = False
                           r("ngayvk") = tu : r("tungay") = tu : r("denngay") = den
                           r("dongia") = 50000D : r("songay") = 2D
                           xp.Rows.Add(r)
                       End Sub
            ' Rows 1 and 2 are bed 100, selected and flagged as patient stays, covering 1–3 March
            ' and 3–5 March. Row 3 is bed 200, not selected and not a patient stay, covering 1–5
            ' March.
            them(1, 100, True, True, New Date(2024, 3, 1), New Date(2024, 3, 3))
            them(2, 100, True, True, New Date(2024, 3, 3), New Date(2024, 3, 5))
            them(3, 200, False, False, New Date(2024, 3, 1), New Date(2024, 3, 5))
            ' Only the companion-bed setting (mathietlap 1), under the bold group row of khoản 7.
            Dim tl As New DataTable
            For Each c In {"mathietlap", "makhoan", "mahh"} : tl.Columns.Add(c, GetType(Long)) : Next
            ' The only setting links mathietlap 1 to khoản 7 and bed 200.
            tl.Rows.Add(1L, 7L, 200L)
            Dim cp As New DataTable
            For Each c In {"mathanhtoan", "makhoan", "thutu", "thutumakhoan", "maloaik", "stt", "mahh", "maxep", "ladichvu"} : cp.Columns.Add(c, GetType(Long)) : Next
            For Each c In {"maview", "tenhh", "tendonvitinh", "ghichu", "ngay"} : cp.Columns.Add(c) : Next
            For Each c In {"dongia", "soluong", "tyle", "thanhtien"} : cp.Columns.Add(c, GetType(Decimal)) : Next
            cp.Columns.Add("bold", GetType(Boolean)) : cp.Columns.Add("phuthu", GetType(Boolean)) : cp.Columns.Add("ngaysx", GetType(Date))
            ' The bold group row for khoản 7 has thutu 1 and thutumakhoan 1 and no mahh, so the
            ' Select on mahh = 200 cannot match it.
            Dim nhom = cp.NewRow() : nhom("makhoan") = 7L : nhom("thutu") = 1L : nhom("thutumakhoan") = 1L : nhom("bold") = True : cp.Rows.Add(nhom)
            TruyenMauTests.DatTruong(frm, "oDtXP_", xp)
            TruyenMauTests.DatTruong(frm, "oDtTL_", tl)
            TruyenMauTests.DatTruong(frm, "oDtCP_", cp)
            ' As TaoDieuTri does: once per selected patient stay, in ngayvk order.
            Dim taoChiPhi = GetType(frmTinhGiuongTuDong).GetMethod("TaoChiPhi", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
            taoChiPhi.Invoke(frm, {xp.Rows(0)})
            taoChiPhi.Invoke(frm, {xp.Rows(1)})
            ' The companion bed (2 days at 50000) is charged once for the treatment, not once per stay.
            Dim dong = cp.Select("mahh = 200")
            Assert.Single(dong)
            ' 2 days at 50000 gives 100000. A second charge, one per stay, would show up as a
            ' second line or as 200000.
            Assert.Equal(100000D, CDec(dong(0)("thanhtien")))
        End Using
    End Sub

    <Fact>
    Public Sub LayBangTuEnum_MoiThanhVienMotDong()
        ' The table built from the enum must have the columns ma, ten and chon in that order. It
        ' holds two rows here, and the member with value 1 has ten KBBCLS.
        Dim tb = ModChung.LayBangTuEnum(GetType(NoiSuDung))
        Assert.Equal({"ma", "ten", "chon"}, tb.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
        Assert.Equal(2, tb.Rows.Count)
        Assert.Equal("KBBCLS", tb.Select("ma = 1")(0)("ten"))
    End Sub
End Class
