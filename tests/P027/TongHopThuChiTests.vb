Imports LrSystemCore
Imports Xunit

''' <summary>027: the receipts/payments summary and the cash-book closing records, run against the SQL Server stand-in.</summary>
<Collection("Controls")>
Public Class TongHopThuChiTests

    Shared Sub New()
        ModMsgBox.KhongHienHopThoai = True
    End Sub

    ''' <summary>A data file with the catalogues the summary reads by table and an empty chottonquy.</summary>
    Private Shared Sub KetNoi()
        ' Each of the eight tables gets only an Integer id primary key. dmkk and dmquyentc each
        ' gain one more Integer column for the filters the summary applies.
        Dim ds As New DataSet("StandIn")
        For Each ten In {"dmdoituong", "dmhinhthuctt", "dmkk", "dmnhanvien", "maythuchien", "dmquyentc", "chottonquy", "khoaca"}
            Dim t = ds.Tables.Add(ten)
            t.Columns.Add("id", GetType(Integer))
            t.PrimaryKey = {t.Columns("id")}
        Next
        ds.Tables("dmkk").Columns.Add("maloaikk", GetType(Integer))
        ds.Tables("dmquyentc").Columns.Add("maloaitc", GetType(Integer))
        StandIn.MoDuLieu(ds, "p027")
    End Sub

    <Fact>
    Public Sub TongHop_MoCuaSo_NapDenChoMayChuTuChoiThuTuc_VaDongDuoc()
        KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        ' Not wrapped in Using: Close on a modelessly shown form also disposes it, which the
        ' IsDisposed check below relies on.
        Dim frm As New TongHopThuChi.frmTongHopThuChi()
        frm.Show()
        Application.DoEvents()
        Assert.Contains("stored procedure sp", ModMsgBox.ThongBaoCuoi)
        ' Shown has read the options and the column layout, so closing saves them without failing.
        frm.Close()
        Assert.True(frm.IsDisposed)
    End Sub

    <Fact>
    Public Sub ChotSoQuy_MoCuaSo_DenThuTucDanhSachCot()
        KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        Using frm As New TongHopThuChi.frmChotSoQuy()
            frm.Show()
            Application.DoEvents()
            Assert.Contains("Lỗi khi nạp thiết lập danh sách cột chốt tồn quỹ: ", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("spgetdscolchottonquy", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub ChotSoQuy_XoaKhiKhongCoDong_BaoKhongCoDongDuocChon()
        KetNoi()
        Dim quanTri = ModSystem.bTaiKhoanQuanTri_
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using frm As New TongHopThuChi.frmChotSoQuy()
                frm.Show()
                Application.DoEvents()
                ModMsgBox.ThongBaoCuoi = ""
                ' Delete is pressed with no closing rows listed.
                DirectCast(frm.Controls.Find("btnXoa", True)(0), IButtonControl).PerformClick()
                Assert.Equal("Không có dòng chốt tồn nào được chọn để xóa.", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = quanTri
        End Try
    End Sub

    <Fact>
    Public Sub ChotSoQuy_LuuBangF2KhiDangGo_LuuSoVuaGo_XoaDuoc_LuoiTrongBaoKhongCoDong()
        ' Replaces the data with a chottonquy table holding one record, id 5 with tienmat 100,
        ' opened under the same name "p027".
        Dim ds As New DataSet("StandIn")
        Dim tb = ds.Tables.Add("chottonquy")
        tb.Columns.Add("id", GetType(Integer)) : tb.Columns.Add("tienmat", GetType(Decimal))
        tb.PrimaryKey = {tb.Columns("id")}
        tb.Rows.Add(5, 100D)
        StandIn.MoDuLieu(ds, "p027")
        Dim quanTri = ModSystem.bTaiKhoanQuanTri_
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using frm As New TongHopThuChi.frmChotSoQuy()
                frm.Show()
                Application.DoEvents()
                Dim t = GetType(TongHopThuChi.frmChotSoQuy), bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                ' F2 is sent by invoking the non-public ProcessCmdKey with an empty Message and
                ' Keys.F2.
                Dim f2 = Sub() t.GetMethod("ProcessCmdKey", bf).Invoke(frm, {New Message(), Keys.F2})
                ' Edit mode with no closing record listed.
                DirectCast(frm.Controls.Find("btnSua", True)(0), IButtonControl).PerformClick()
                ModMsgBox.ThongBaoCuoi = ""
                ' In edit mode with an empty list, F2 reports that there is nothing to save.
                f2()
                Assert.Equal("Không có dòng chốt tồn nào được chọn để lưu.", ModMsgBox.ThongBaoCuoi)
                ' One record and its balance column, as the column list would give; F2 while still typing.
                Dim luoi = DirectCast(frm.Controls.Find("dtgContent", True)(0), DataGridView)
                ' Named tien_tienmat and bound to tienmat, the same column the saved record is
                ' read back from.
                luoi.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "tien_tienmat", .DataPropertyName = "tienmat"})
                Dim src As New DataTable()
                src.Columns.Add("id", GetType(Integer)) : src.Columns.Add("ngay", GetType(Date)) : src.Columns.Add("tienmat", GetType(Decimal))
                src.Rows.Add(5, Today, 100D)
                ' The non-public SrcContent property is given one row: id 5, today's date, 100.
                t.GetProperty("SrcContent", bf).SetValue(frm, src)
                luoi.CurrentCell = luoi.Rows(0).Cells("tien_tienmat")
                ' BeginEdit(True) opens the cell editor. Text set on EditingControl stays in the
                ' editor and is not yet in the row. The stored 250, in place of 100, shows that F2
                ' took the typed value.
                Assert.True(luoi.BeginEdit(True))
                luoi.EditingControl.Text = "250"
                f2()
                Dim msg = ""
                ' LayBangTheoTen takes an error-text argument (msg) and the filter "id = 5".
                Dim luu = ModConnectData.duLieuLamViec_.LayBangTheoTen("chottonquy", msg, "id = 5")
                Assert.Equal(250D, CDec(luu.Rows(0)("tienmat")))
                ' Back in view mode the same record is deleted.
                DirectCast(frm.Controls.Find("btnXoa", True)(0), IButtonControl).PerformClick()
                ' After Delete, no row with id 5 is left in chottonquy.
                Assert.Equal(0, ModConnectData.duLieuLamViec_.LayBangTheoTen("chottonquy", msg, "id = 5").Rows.Count)
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = quanTri
        End Try
    End Sub

    <Fact>
    Public Sub KhoaCa_HopThoaiHienTieuDeVaBanGhiKhoaCa()
        Dim tb As New DataTable()
        tb.Columns.Add("makhoaca", GetType(Integer)) : tb.Columns.Add("ghichu", GetType(String))
        ' One khóa ca record, makhoaca 12, loaded into the dialog below.
        Dim r = tb.Rows.Add(12, "ca sáng")
        Using frm As New TongHopThuChi.frmKhoaCaThuChi()
            frm.Show()
            Application.DoEvents()
            ' After Show, the dialog's active control is expected to implement IFrmKhoaCa; any
            ' other control would make this cast throw.
            Dim uc = DirectCast(frm.ActiveControl, LrHelperCore.IFrmKhoaCa)
            uc.Title = "Khóa ca cho 3 phiếu Thu chi được chọn"
            uc.LoadDefaultValue(r)
            Assert.Equal("Khóa ca cho 3 phiếu Thu chi được chọn", uc.Title)
            ' The first TextBox child is expected to show the record, including the text
            ' "makhoaca: 12".
            Assert.Contains("makhoaca: 12", CType(uc, Control).Controls.OfType(Of TextBox)().First().Text)
        End Using
    End Sub
    <Fact>
    Public Sub KhoaCa_KhongCoPhieuDuocChon_BaoLoi()
        KetNoi()
        Dim quanTri = ModSystem.bTaiKhoanQuanTri_
        ModSystem.bTaiKhoanQuanTri_ = True
        Try
            Using frm As New TongHopThuChi.frmTongHopThuChi()
                frm.Show()
                Application.DoEvents()
                ' One voucher on the list, its box not ticked.
                Dim tb As New DataTable()
                ' Ten Decimal amount columns default to 0, so the single added row holds zeros and
                ' only chon is set, to False.
                For Each c In {"tienthu", "thuung", "thutm", "thuktm", "tienhoadon", "tienchi", "tienung", "tiennopquy", "nopquytm", "nopquyktm"}
                    tb.Columns.Add(c, GetType(Decimal)).DefaultValue = 0D
                Next
                tb.Columns.Add("chon", GetType(Boolean))
                tb.Rows.Add().Item("chon") = False
                Dim t = GetType(TongHopThuChi.frmTongHopThuChi)
                Dim bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                t.GetProperty("SrcDsPhieu", bf).SetValue(frm, tb)
                ModMsgBox.ThongBaoCuoi = ""
                ' With no ticked voucher, the handler reports that nothing was chosen.
                t.GetMethod("btnKhoaCa_Click", bf).Invoke(frm, {Nothing, EventArgs.Empty})
                Assert.Equal("Không có phiếu nào trên danh sách được chọn để khóa ca.", ModMsgBox.ThongBaoCuoi)
            End Using
        Finally
            ModSystem.bTaiKhoanQuanTri_ = quanTri
        End Try
    End Sub

    <Fact>
    Public Sub MoPhieu_NhapDupDong_DenThuTucKiemTraPhieuCuaThuChi()
        KetNoi()
        ModMsgBox.ThongBaoCuoi = ""
        ' MoCuaSoNapPhieu is expected to return True even though the voucher check fails with a
        ' message naming spchkphieuthuchi.
        Assert.True(LrHelperCore.ThuChiHelper.MoCuaSoNapPhieu("T24000001"))
        Assert.Contains("Lỗi khi kiểm tra phiếu: ", ModMsgBox.ThongBaoCuoi)
        Assert.Contains("spchkphieuthuchi", ModMsgBox.ThongBaoCuoi)
    End Sub

    <Fact>
    Public Sub TongHop_NapLaiDanhMuc_GiuLoaiPhieuDaChon_ChonHetGuiNull()
        KetNoi()
        Using frm As New TongHopThuChi.frmTongHopThuChi()
            frm.Show()
            Application.DoEvents()
            Dim t = GetType(TongHopThuChi.frmTongHopThuChi), bf = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
            ' Datas is a non-public nested enum. Passing {kieu} picks the ReLoad overload that
            ' takes it, and Enum.ToObject builds the value 1 of that type.
            Dim kieu = t.GetNestedType("Datas", bf)
            Dim napDanhMuc = Sub() t.GetMethod("ReLoad", bf, Nothing, {kieu}, Nothing).Invoke(frm, {[Enum].ToObject(kieu, 1)})
            Dim loai = DirectCast(frm.Controls.Find("mtsLoaiPhieu", True)(0), MultiSelect)
            ' Selects the first item's key, taken from column 0 of the first view row, and keeps
            ' it to compare after the reload.
            loai.SelectedString = CStr(loai.View(0).Row(0))
            Dim chon = loai.SelectedString
            napDanhMuc()
            Assert.Equal(chon, loai.SelectedString)
            ' After the reload the selection is unchanged and its value goes to spgetdmlydotc as a
            ' quoted string. With every item selected, the same parameter is sent as NULL.
            Assert.Contains("spgetdmlydotc with @maloaitc (String) = '" & chon & "'", ModMsgBox.ThongBaoCuoi)
            loai.SelectAll()
            napDanhMuc()
            Assert.Contains("spgetdmlydotc with @maloaitc (String) = NULL", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub TongHop_ChonDangThuChiNoiTru_GuiMaDangThuChiNoiTru()
        KetNoi()
        Using frm As New TongHopThuChi.frmTongHopThuChi()
            frm.Show()
            Application.DoEvents()
            Dim dang = DirectCast(frm.Controls.Find("mtsDangThuChi", True)(0), MultiSelect)
            ' Selects the intval of the row described "Nội trú". The next procedure message is
            ' expected to carry @madangtc '1'.
            dang.SelectedString = CStr(dang.View.Cast(Of DataRowView).First(Function(v) CStr(v("description")) = "Nội trú")("intval"))
            Assert.Contains("spgetdmnhanvienthuchi", ModMsgBox.ThongBaoCuoi)
            Assert.Contains("@madangtc (String) = '1'", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class
