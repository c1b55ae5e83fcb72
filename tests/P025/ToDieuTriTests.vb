Imports System.IO
Imports System.Reflection
Imports LrSystemCore
Imports Xunit

''' <summary>
''' The treatment sheet (025) on a patient of the SQL Server stand-in's data file: its jobs run to the stored procedure the
''' stand-in refuses by name; its checks give their messages. No dialog shows (ModMsgBox.KhongHienHopThoai).
''' </summary>
Public Class ToDieuTriTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so these initializers capture the connection,
    ''' admin flag and file before the constructor changes them, and Dispose puts them back.
    ''' </summary>
    Private Const Provider As String = "SqlServerStandIn.StandInFactory, SqlServerStandIn"
    Private ReadOnly dbCu As ConnectData = ModConnectData.duLieuLamViec_
    Private ReadOnly quanTriCu As Boolean = ModSystem.bTaiKhoanQuanTri_
    Private ReadOnly tep As String = Path.Combine(Path.GetTempPath(), "p025_" & Guid.NewGuid().ToString("N") & ".xml")

    Public Sub New()
        Dim ds As New DataSet("StandIn")
        ' Bang makes every listed column String. dangky holds the single patient BN1, which every
        ' form in this class opens.
        Bang(ds, "dangky", {"makcb", "mabn", "hoten", "mathe", "maql", "madoituong"}).Rows.Add("BN1", "1", "Nguyễn Văn A", "", "", "1")
        ' The dieutri row gives its three String columns first (makcb "BN1", tenkk "Khoa nội",
        ' madonnguyen ""), then the Integer columns in order: madieutri 7, khoa 2, ma 7, makk 3,
        ' malydo 1, maphong 0.
        Dim dtr = Bang(ds, "dieutri", {"makcb", "tenkk", "madonnguyen"})
        For Each c In {"madieutri", "khoa", "ma", "makk", "malydo", "maphong"}
            dtr.Columns.Add(c, GetType(Integer))
        Next
        dtr.Rows.Add("BN1", "Khoa nội", "", 7, 2, 7, 3, 1, 0)
        Dim gd = Bang(ds, "giaidoanbenh", {"makcb", "ngayapdung", "giaidoanbenh"})
        ' The composite key allows one stage row per patient per date.
        gd.PrimaryKey = {gd.Columns("makcb"), gd.Columns("ngayapdung")}
        ' phauthuat has seven String columns, then three Boolean flags and two Integer columns,
        ' matching the Rows.Add order below.
        Dim pt = Bang(ds, "phauthuat", {"makcb", "maphauthuat", "mathanhtoanct", "instrumentid", "ngaybatdaumo", "ngayketthucmo", "ngayketthucth"})
        pt.Columns.Add("hoantatmo", GetType(Boolean))
        pt.Columns.Add("datra", GetType(Boolean))
        pt.Columns.Add("duyetmo", GetType(Boolean))
        pt.Columns.Add("mathanhtoan", GetType(Integer))
        pt.Columns.Add("chuyenmo", GetType(Integer))
        pt.PrimaryKey = {pt.Columns("maphauthuat")}
        ' Surgery 1 runs 08:00–10:00, is not completed and has mathanhtoan 5. Surgery 2 runs
        ' 09:00–11:00 on the same machine M1, is completed and has mathanhtoan 6. The overlap and
        ' undo tests depend on these values.
        pt.Rows.Add("BN1", "1", "11", "M1", "01/01/2024 08:00", "01/01/2024 10:00", "01/01/2024 10:30", False, False, False, 5, 1)
        pt.Rows.Add("BN1", "2", "12", "M1", "01/01/2024 09:00", "01/01/2024 11:00", "01/01/2024 11:30", True, False, False, 6, 1)
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        ModConnectData.duLieuLamViec_ = New ConnectData(Provider, "Data Source=" & tep, "standin")
        ' Set for every test; Dispose restores the value captured in quanTriCu.
        ModSystem.bTaiKhoanQuanTri_ = True
    End Sub

    Private Shared Function Bang(ds As DataSet, ten As String, cot As String()) As DataTable
        Dim t = ds.Tables.Add(ten)
        For Each c In cot
            t.Columns.Add(c, GetType(String))
        Next
        Return t
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ModConnectData.duLieuLamViec_ = dbCu
        ModSystem.bTaiKhoanQuanTri_ = quanTriCu
        If File.Exists(tep) Then File.Delete(tep)
    End Sub

    ''' <summary>
    ''' Reads a field by its exact name, public or not, such as "_btnThem". If no field has that
    ''' name, GetField gives Nothing and the GetValue call throws.
    ''' </summary>
    Private Shared Function Truong(frm As Object, ten As String) As Object
        Return frm.GetType().GetField(ten, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(frm)
    End Function

    ''' <summary>
    ''' Opens the sheet for BN1 and pumps the message queue once so the load handlers run before the
    ''' caller asserts. Callers own the form and dispose it with Using.
    ''' </summary>
    Private Shared Function MoToDieuTri() As frmToDieuTri
        Dim frm As New frmToDieuTri("BN1")
        frm.Show()
        Application.DoEvents()
        Return frm
    End Function

    <Fact>
    Public Sub MoTo_NapYLenhCuaBenhNhan_DenThuTucBiTuChoi()
        Using frm = MoToDieuTri()
            Assert.Equal("BN1", frm.LrMaKcb)
            Assert.Contains("spgetthanhtoan", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub LuuPhieu_NgayThucHienTruocNgayLap_BiChan()
        Using frm = MoToDieuTri()
            ' Thêm puts the form into adding mode, which bThem_ = True records.
            CType(Truong(frm, "_btnThem"), Button).PerformClick()
            Assert.True(CBool(Truong(frm, "bThem_")))
            Dim ngay = CType(Truong(frm, "_txtNgay"), uc_NgayGio), ngayTH = CType(Truong(frm, "_txtNgayTHYL"), uc_NgayGio)
            ' Lập phiếu is 2 Jan 08:00 and thực hiện is 1 Jan 08:00, a day earlier, so the date
            ' rule refuses the save.
            ngay.Value = New Date(2024, 1, 2, 8, 0, 0)
            ngayTH.Value = New Date(2024, 1, 1, 8, 0, 0)
            CType(Truong(frm, "_btnLuu"), Button).PerformClick()
            Assert.Equal("Ngày thực hiện y lệnh phải lớn hơn hoặc bằng ngày lập phiếu y lệnh", ModMsgBox.ThongBaoCuoi)
            ' bThem_ is still True, so the refused save leaves the form in adding mode.
            Assert.True(CBool(Truong(frm, "bThem_")))
        End Using
    End Sub

    <Fact>
    Public Sub LuuPhieu_ThieuBacSy_HoiBacSy()
        Using frm = MoToDieuTri()
            CType(Truong(frm, "_btnThem"), Button).PerformClick()
            ' Copying the lập date into the thực hiện date satisfies the date rule, so the save
            ' reaches the next check.
            CType(Truong(frm, "_txtNgayTHYL"), uc_NgayGio).Value = CType(Truong(frm, "_txtNgay"), uc_NgayGio).Value
            CType(Truong(frm, "_btnLuu"), Button).PerformClick()
            ' Compared with the text ThongBao.NoiDung gives for code 52105, not with a literal.
            Assert.Equal(ThongBao.NoiDung(52105), ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub

    <Fact>
    Public Sub NutBam_XemVaThem_HienNutTheoMa()
        Using frm = MoToDieuTri()
            Dim nut = Function(ten As String) CType(Truong(frm, "_" & ten), Button)
            ' Viewing ("122211113"): Thêm works; Sửa, Lưu, Xóa show disabled; Thoát shows.
            Assert.True(nut("btnThem").Visible AndAlso nut("btnThem").Enabled)
            For Each ten In {"btnSua", "btnLuu", "btnXoa"}
                Assert.True(nut(ten).Visible, ten)
                Assert.False(nut(ten).Enabled, ten)
            Next
            Assert.True(nut("btnThoat").Visible AndAlso nut("btnThoat").Enabled)
            ' Adding ("221222224"): only Lưu and Thoát (cancel) work.
            nut("btnThem").PerformClick()
            Assert.False(nut("btnThem").Enabled)
            Assert.True(nut("btnLuu").Enabled AndAlso nut("btnThoat").Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub Thoat_KhiDangThem_HuyThem()
        Using frm = MoToDieuTri()
            CType(Truong(frm, "_btnThem"), Button).PerformClick()
            CType(Truong(frm, "_btnThoat"), Button).PerformClick()
            Assert.False(CBool(Truong(frm, "bThem_")))
            Assert.True(frm.Visible)
        End Using
    End Sub

    ''' <summary>The sheet's dialogs open and load to the procedure the stand-in refuses (frmADR and
    ''' frmThuocDieuTriVetThuongTaiPhat load with joined T-SQL, which only a real SQL Server answers).</summary>
    <Fact>
    Public Sub CacHopThoaiCuaTo_MoDenThuTucBiTuChoi()
        ' Each entry pairs a factory with the text expected in the last message. The factory
        ' delays construction, so each form is built, shown and disposed in turn. Contains with ""
        ' matches any message, so for the last two forms only visibility is checked.
        Dim ds As New List(Of Tuple(Of Func(Of Form), String)) From {
            Tuple.Create(Of Func(Of Form), String)(Function() New frmChiTietLieuDung("BN1", Now, 0, 0), "spgetchitietlieudung"),
            Tuple.Create(Of Func(Of Form), String)(Function() New frmChonQuariMex("BN1", 0, 7), "spgetquarimex"),
            Tuple.Create(Of Func(Of Form), String)(Function() New frmGopGhiChu(0, True), "spgetthanhtoanctthuoc"),
            Tuple.Create(Of Func(Of Form), String)(Function() New frmSaoChepThuThuat("BN1", 3, 7, 1, False), "spgetthuthuatsaochep"),
            Tuple.Create(Of Func(Of Form), String)(Function() New frmDV24hChuaLam(), ""),
            Tuple.Create(Of Func(Of Form), String)(Function() New frmPhieuKhamCK("BN1", 7, "phieukhammau", "frmPhieuKhamCK", "", "makcb", "BN1"), "")}
        For Each m In ds
            ' Cleared for each form, so one form's message cannot satisfy the next form's check.
            ModMsgBox.ThongBaoCuoi = ""
            Using frm As Form = m.Item1.Invoke()
                frm.Show()
                Application.DoEvents()
                Assert.True(frm.Visible, frm.GetType().Name)
                Assert.Contains(m.Item2, ModMsgBox.ThongBaoCuoi)
            End Using
        Next
    End Sub

    ''' <summary>Dialogs whose data did not load (the stand-in refuses it) take Save, and an emptied day count, without
    ''' an error.</summary>
    <Fact>
    Public Sub HopThoai_ChuaNapDuLieu_LuuVaXoaSoNgayKhongLoi()
        ' Invokes a non-public handler by name with a Nothing sender and EventArgs.Empty. The test
        ' passes as long as nothing throws.
        Dim goi = Sub(frm As Form, ten As String) frm.GetType().GetMethod(ten, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(frm, {Nothing, EventArgs.Empty})
        Using frm As New frmGopGhiChu(0, True)
            frm.Show()
            Application.DoEvents()
            goi(frm, "btnLuu_Click")
        End Using
        ' This form is never shown, so both handlers run on a form whose load did not run.
        Using frm As New frmThuocDieuTriVetThuongTaiPhat("BN1")
            goi(frm, "btnEdit_Click")
            goi(frm, "btnSave_Click")
        End Using
        Using frm As New frmSaoChepThuThuat("BN1", 3, 7, 1, False)
            frm.Show()
            Application.DoEvents()
            ' A one-date filter list and a 2–4 Jan range give txtSoNgay_Validated dates to work
            ' from once the day count is emptied.
            CType(Truong(frm, "_cboLocNgay"), ComboBox).DataSource = New List(Of String) From {"01/01/2024"}
            CType(Truong(frm, "_txtTuNgay"), uc_NgayGio).Value = New Date(2024, 1, 2)
            CType(Truong(frm, "_txtDenNgay"), uc_NgayGio).Value = New Date(2024, 1, 4)
            ' The user empties the day count (typed deletion goes past the box's Text setter).
            Dim soNgay = CType(Truong(frm, "_txtSoNgay"), TextBox)
            soNgay.SelectAll()
            soNgay.SelectedText = ""
            Assert.Equal("", soNgay.Text)
            ' The Validated handler runs with the box empty and must not throw.
            goi(frm, "txtSoNgay_Validated")
        End Using
    End Sub

    <Fact>
    Public Sub WToDieuTri_MoToDieuTri_ManHinhKhongCoThiKhongMo()
        ' TaoForm is typed loosely, so the result is cast to Form to be disposed. WRaVien's
        ' TaoForm is expected to give Nothing.
        Using frm = CType(New WToDieuTri("BN1").TaoForm(), Form)
            Assert.IsType(Of frmToDieuTri)(frm)
        End Using
        Assert.Null(New WRaVien("BN1").TaoForm())
    End Sub

    <Fact>
    Public Sub GiaiDoanBenh_LuuVaoBang()
        Using frm As New frmGiaiDoanBenh("BN1")
            frm.Show()
            Dim dgv = CType(Truong(frm, "dgvGiaiDoan"), DataGridView)
            ' The grid's bound DataTable is what Save reads. The added row gives makcb, the date
            ' formatted dd/MM/yyyy, and the stage text.
            Dim dt = CType(dgv.DataSource, DataTable)
            dt.Rows.Add("BN1", New Date(2024, 1, 1).ToString("dd/MM/yyyy"), "Giai đoạn 1")
            CType(Truong(frm, "_btnLuu"), Button).PerformClick()
            Assert.Equal(DialogResult.OK, frm.DialogResult)
        End Using
        ' Read back after the form is disposed: exactly one giaidoanbenh row for BN1 means Save
        ' wrote the single added row.
        Assert.Equal(1, ModConnectData.duLieuLamViec_.LayBangTheoTen("giaidoanbenh", "", "makcb = 'BN1'").Rows.Count)
    End Sub

    <Fact>
    Public Sub PhauThuat_HoanTatTraBN_VaKiemTraTrangThaiTrungGio()
        ' Completes surgery 1, so its hoantatmo turns True in the table; surgery 2 was completed
        ' in the seed data.
        Assert.True(LrHelperCore.ModPTHel.PTHoanTatMo("BN1", 1, "A", "", "", False))
        Dim r = ModConnectData.duLieuLamViec_.LayBangTheoTen("phauthuat", "", "maphauthuat = '1'").Rows(0)
        Assert.Equal("True", r("hoantatmo").ToString)
        ' A completed surgery can't be edited ("110"); undoing the completion ("100") is allowed.
        Assert.False(LrHelperCore.ModPTHel.PTTrangThai("BN1", "2", "110"))
        Assert.True(LrHelperCore.ModPTHel.PTTrangThai("BN1", "2", "100"))
        ' Surgery 2 (09:00-11:00) overlaps surgery 1 (08:00-10:00) of the same patient and machine.
        Assert.True(LrHelperCore.ModPTHel.PTKiemTraTrungGio("BN1", 2))
        ' Both calls use machine M1 and the 09:00–11:00 slot. On 1 Jan that slot meets surgery 1
        ' (08:00–10:00) and the check finds a clash; on 2 Jan it meets nothing.
        Assert.True(LrHelperCore.ModPTHel.PTKiemTraTrungMay("BN1", 2, New Date(2024, 1, 1, 9, 0, 0), New Date(2024, 1, 1, 11, 0, 0), Nothing, "M1", ""))
        Assert.False(LrHelperCore.ModPTHel.PTKiemTraTrungMay("BN1", 2, New Date(2024, 1, 2, 9, 0, 0), New Date(2024, 1, 2, 11, 0, 0), Nothing, "M1", ""))
    End Sub

    ''' <summary>Undoing the slip's transfers to the operating room: refused while a surgery is completed, else the
    ''' surgery records go to the worklist's delete procedure (refused by the stand-in).</summary>
    <Fact>
    Public Sub HuyChuyenMo_PhauThuatDaHoanTat_KhongXoa_ConLaiDenThuTucXoa()
        Using frm = MoToDieuTri()
            Dim huy = frm.GetType().GetMethod("ptbHuyChuyenMo_Click", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim ma = frm.GetType().GetField("iMaThanhToan_", BindingFlags.Instance Or BindingFlags.NonPublic)
            ModMsgBox.ThongBaoCuoi = ""
            ' Convert.ChangeType fits the number to whatever type the field has. Code 6 is
            ' completed surgery 2, so the undo stops without a message; code 5 is surgery 1, so it
            ' goes on to spdelthuthuatlam.
            ma.SetValue(frm, Convert.ChangeType(6, ma.FieldType))
            huy.Invoke(frm, {Nothing, EventArgs.Empty})
            Assert.Equal("", ModMsgBox.ThongBaoCuoi)
            ma.SetValue(frm, Convert.ChangeType(5, ma.FieldType))
            huy.Invoke(frm, {Nothing, EventArgs.Empty})
            Assert.Contains("spdelthuthuatlam", ModMsgBox.ThongBaoCuoi)
        End Using
    End Sub
End Class
