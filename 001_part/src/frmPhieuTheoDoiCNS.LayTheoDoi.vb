' Loads, lays out and edits a patient follow-up sheet. LayTheoDoi is the main load: it runs the
' age, note and KBHD helpers, then fetches the list table (oDtDS_), an extra table (oDtC_),
' follow-up rows (oDtTD_) and action rows (oDtHD_) from stored procedures keyed by LrMaKcb. It
' sets column defaults so new grid rows carry the current keys, binds the grids, works out the
' page count and enters the first row. TrangThaiDieuKhien switches the controls between read-only
' and editable and reformats the grids. NutBam places the toolbar buttons from a seven-digit code,
' and btnTLLuu_Click writes the layout settings through SetRegedit.
Imports System.Text.RegularExpressions
Imports LrSystemCore
Imports LrSystemCore.ModRegedit
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.Linh_ModPhanQuyen
Imports LrHelperCore.ModWKySo

Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

    ''' <summary>
    ''' Only an admin can save; anyone else gets message 51009 and nothing is written. Each setting
    ''' is stored under sSection_ with the control's Name as its key, so renaming a control makes
    ''' its saved value unreachable under the old key.
    ''' </summary>
    Private Sub btnTLLuu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTLLuu.Click
        If Not ModSystem.IsAdmin Then
            ThongBao.Hien(51009, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If

        SetRegedit(sSection_, txtTLSoCot.Name, txtTLSoCot.Text)
        SetRegedit(sSection_, txtTLSoCotA3.Name, txtTLSoCotA3.Text)
        SetRegedit(sSection_, txtTLSoCotMau23.Name, txtTLSoCotMau23.Text)
        SetRegedit(sSection_, txtTLMach.Name, txtTLMach.Text)
        SetRegedit(sSection_, txtTLNhietDo.Name, txtTLNhietDo.Text)
        ' A zero value is saved as 1, so the stored value is never zero: 0 is saved as 1 and 12 is
        ' saved as 12.
        SetRegedit(sSection_, txtTLCoChu.Name, If(txtTLCoChu.LrGiaTri = 0, 1, txtTLCoChu.LrGiaTri))
        SetRegedit(sSection_, txtTLCaoDong.Name, txtTLCaoDong.Text)
        SetRegedit(sSection_, txtTLCachTren.Name, txtTLCachTren.Text)
        SetRegedit(sSection_, txtTLGiaSo.Name, txtTLGiaSo.Text)
        ' Combo boxes save SelectedIndex rather than text, so reordering their items changes what
        ' a saved value means; no selection is saved as -1.
        SetRegedit(sSection_, cboTLMauMach.Name, cboTLMauMach.SelectedIndex)
        SetRegedit(sSection_, cboTLMauHA.Name, cboTLMauHA.SelectedIndex)
        SetRegedit(sSection_, cboTLMauNhietDo.Name, cboTLMauNhietDo.SelectedIndex)
        SetRegedit(sSection_, cboTLMauSPO2.Name, cboTLMauSPO2.SelectedIndex)
        SetRegedit(sSection_, txtTLAnMau.Name, txtTLAnMau.Text)
        SetRegedit(sSection_, txtTLRongGCCS23.Name, txtTLRongGCCS23.Text)
        SetRegedit(sSection_, txtTLRongCDDDCS23.Name, txtTLRongCDDDCS23.Text)
        SetRegedit(sSection_, txtTLCaoDongCD.Name, txtTLCaoDongCD.Text)
        SetRegedit(sSection_, txtTLTenThucHienCD.Name, txtTLTenThucHienCD.Text)
        SetRegedit(sSection_, txtTLTenThucHienCLS.Name, txtTLTenThucHienCLS.Text)
        SetRegedit(sSection_, txtTLTenThucHienCS.Name, txtTLTenThucHienCS.Text)
        SetRegedit(sSection_, txtTLTenThucHienTV.Name, txtTLTenThucHienTV.Text)
        SetRegedit(sSection_, txtTLTenCDMoRong1.Name, txtTLTenCDMoRong1.Text)
        SetRegedit(sSection_, txtTLTenCDMoRong2.Name, txtTLTenCDMoRong2.Text)
        ' Check boxes are saved as CheckedNumber, not as a Boolean.
        SetRegedit(sSection_, chkTLDDMoRong1.Name, chkTLDDMoRong1.CheckedNumber)
        SetRegedit(sSection_, chkTLDDMoRong2.Name, chkTLDDMoRong2.CheckedNumber)
        SetRegedit(sSection_, chkHienNhapTruXuat.Name, chkHienNhapTruXuat.CheckedNumber)
        SetRegedit(sSection_, chkTLMauCS1CSDangBang.Name, chkTLMauCS1CSDangBang.CheckedNumber)
        SetRegedit(sSection_, txtTLSoDongThem.Name, txtTLSoDongThem.LrGiaTri)
        SetRegedit(sSection_, chkTLBatBuocNhapChiSo.Name, chkTLBatBuocNhapChiSo.CheckedNumber)
        SetRegedit(sSection_, chkTLCanDuoi.Name, chkTLCanDuoi.CheckedNumber)
        SetRegedit(sSection_, chkTLNgatMach.Name, chkTLNgatMach.CheckedNumber)
        SetRegedit(sSection_, chkTLInTenDieuDuong.Name, chkTLInTenDieuDuong.CheckedNumber)
        SetRegedit(sSection_, chkTLDinhDangSo.Name, chkTLDinhDangSo.CheckedNumber)
        SetRegedit(sSection_, chkTLInDamDuoi37.Name, chkTLInDamDuoi37.CheckedNumber)
        SetRegedit(sSection_, chkTLBoInGC.Name, chkTLBoInGC.CheckedNumber)
        SetRegedit(sSection_, chkTLHienNgayCDDD.Name, chkTLHienNgayCDDD.CheckedNumber)
        SetRegedit(sSection_, chkTLHienNgayHTMT.Name, chkTLHienNgayHTMT.CheckedNumber)
        SetRegedit(sSection_, chkTLInDamCS1.Name, chkTLInDamCS1.CheckedNumber)
        SetRegedit(sSection_, chkTLAn3in1.Name, chkTLAn3in1.CheckedNumber)
        SetRegedit(sSection_, chkTLInTheoMauIn.Name, chkTLInTheoMauIn.CheckedNumber)
        SetRegedit(sSection_, chkTLSDDMPhanCap.Name, chkTLSDDMPhanCap.CheckedNumber)
        SetRegedit(sSection_, chkTLAnTabHanhDong.Name, chkTLAnTabHanhDong.CheckedNumber)
        SetRegedit(sSection_, chkTLAnTabQuyUoc.Name, chkTLAnTabQuyUoc.CheckedNumber)
        SetRegedit(sSection_, chkTLAnTabKBGC.Name, chkTLAnTabKBGC.CheckedNumber)
        SetRegedit(sSection_, chkTLAnQuyUoc.Name, chkTLAnQuyUoc.CheckedNumber)
        SetRegedit(sSection_, chkTLAnMaQuyUoc.Name, chkTLAnMaQuyUoc.CheckedNumber)
        SetRegedit(sSection_, chkTLInCDTrangIn.Name, chkTLInCDTrangIn.CheckedNumber)
        SetRegedit(sSection_, chkHienHoTenDD.Name, chkHienHoTenDD.CheckedNumber)
        SetRegedit(sSection_, chkTLHienCanThiepDDCS1.Name, chkTLHienCanThiepDDCS1.CheckedNumber)
        SetRegedit(sSection_, chkTLHienNhomBGCS1.Name, chkTLHienNhomBGCS1.CheckedNumber)
        SetRegedit(sSection_, chkTLLocDung.Name, chkTLLocDung.CheckedNumber)
        SetRegedit(sSection_, lblTLGhiChu.Name, lblTLGhiChu.Text)
        ' The confirmation is shown once every write has been issued; no individual write is
        ' checked here.
        ThongBao.Hien(51035, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
    End Sub

#Region "1. Cai dat bang dieu khien"
    'Dinh vi cac nut bam
    Private Sub NutBam(Optional ByVal sThietLap As String = "1122223")
        ' The code's characters map right to left onto the buttons: character 6 goes to btnThoat
        ' and character 0 to btnTaiLai. With the default "1122223", btnThoat gets "3" and
        ' btnTaiLai gets "1".
        Dim sThuTuNutBam As String = sThietLap
        Dim iToaDo As Integer = 0
        Dim iCao As Integer = btnThoat.Location.Y
        Dim iKhoangCachNutBam As Integer = 3
        ' Layout runs only when the code has exactly seven characters and each is a digit 0 to 4.
        ' The regex strips every allowed digit, and anything left over rejects the code: "1122225"
        ' leaves "5", so no button is moved. An empty code fails the length test.
        If sThuTuNutBam.Length = 7 AndAlso Regex.Replace(sThuTuNutBam, "(0|1|2|3|4)", String.Empty) = "" Then
            DinhViNutBam(sThuTuNutBam.Chars(6), btnThoat, iToaDo, iCao, iKhoangCachNutBam, True)
            DinhViNutBam(sThuTuNutBam.Chars(5), btnInPhieu, iToaDo, iCao, iKhoangCachNutBam, True)
            DinhViNutBam(sThuTuNutBam.Chars(4), btnXoa, iToaDo, iCao, iKhoangCachNutBam, True)
            DinhViNutBam(sThuTuNutBam.Chars(3), btnLuu, iToaDo, iCao, iKhoangCachNutBam, True)
            DinhViNutBam(sThuTuNutBam.Chars(2), btnSua, iToaDo, iCao, iKhoangCachNutBam, True)
            DinhViNutBam(sThuTuNutBam.Chars(1), btnThem, iToaDo, iCao, iKhoangCachNutBam, True)
            DinhViNutBam(sThuTuNutBam.Chars(0), btnTaiLai, iToaDo, iCao, iKhoangCachNutBam, True)
            ' These three buttons always get "1" and are placed after the seven coded buttons in
            ' the same pass.
            DinhViNutBam("1", btnChiSoVVRV, iToaDo, iCao, iKhoangCachNutBam, True)
            DinhViNutBam("1", btnChanDoanDD, iToaDo, iCao, iKhoangCachNutBam, True)
            DinhViNutBam("1", btnDiUng, iToaDo, iCao, iKhoangCachNutBam, True)
            ' The coordinate restarts at 5 for the second group, which passes False as the last
            ' argument instead of True.
            iToaDo = 5
            DinhViNutBam("1", btnThietLap, iToaDo, iCao, iKhoangCachNutBam, False)
            DinhViNutBam("1", btnSaoChep, iToaDo, iCao, iKhoangCachNutBam, False)
            DinhViNutBam("1", btnTruoc, iToaDo, iCao, iKhoangCachNutBam, False)
            DinhViNutBam("1", btnSau, iToaDo, iCao, iKhoangCachNutBam, False)
            ' The title label starts at the coordinate reached after the second group, and the
            ' page label sits directly to its right at X plus the title width, on the title's Y.
            lblTieuDe.Location = New Point(iToaDo, lblTieuDe.Location.Y)
            lblTrang.Location = New Point(iToaDo + lblTieuDe.Width, lblTieuDe.Location.Y)
        End If
    End Sub
    ''' <summary>
    ''' A bChiDoc of True locks the controls and False opens them for editing; the default is
    ''' locked.
    ''' </summary>
    Private Sub TrangThaiDieuKhien(Optional ByVal bChiDoc As Boolean = True)
        ' Trạng thái Thường quy 
        '-------------------------------------------------------------------------
        ucHC.ReadOnly = Not bChiDoc
        txtMaNV.ReadOnly = bChiDoc
        cboThuongQuy.ReadOnly = bChiDoc
        If bChiDoc Then
            txtNgay.ReadOnly = True
        Else
            ' In edit mode with bCamSuaNgayMacDinh_ set, the date stays editable only if
            ' CheckQuyen grants QCamSuaNgayMacDinh suffixed with this form's Name for sMaKK_.
            If bCamSuaNgayMacDinh_ Then
                txtNgay.ReadOnly = Not CheckQuyen(LoaiQuyen.CoBan, Quyens.QCamSuaNgayMacDinh & Name, ChucNang.KhongQuyen, "", False, sMaKK_, "", True)
            Else
                txtNgay.ReadOnly = False
            End If

        End If
        txtMach.ReadOnly = bChiDoc
        txtNhietDo.ReadOnly = bChiDoc
        txtSPO2.ReadOnly = bChiDoc
        txtHuyetAp.ReadOnly = bChiDoc
        txtCanNang.ReadOnly = bChiDoc
        txtChieuCao.ReadOnly = bChiDoc
        txtNhipTho.ReadOnly = bChiDoc
        txtC4.ReadOnly = bChiDoc
        txtC5.ReadOnly = bChiDoc
        txtC6.ReadOnly = bChiDoc
        txtC7.ReadOnly = bChiDoc
        txtC8.ReadOnly = bChiDoc
        txtC9.ReadOnly = bChiDoc
        txtC10.ReadOnly = bChiDoc
        txtC11.ReadOnly = bChiDoc
        txtC12.ReadOnly = bChiDoc
        txtC13.ReadOnly = bChiDoc
        txtC14.ReadOnly = bChiDoc
        txtC15.ReadOnly = bChiDoc
        txtC16.ReadOnly = bChiDoc
        txtC17.ReadOnly = bChiDoc
        txtC18.ReadOnly = bChiDoc
        txtC19.ReadOnly = bChiDoc
        txtBoHuyetAp.ReadOnly = bChiDoc
        txtYThuc.ReadOnly = bChiDoc
        txtNiemMac.ReadOnly = bChiDoc
        txtCheDoAn.ReadOnly = bChiDoc
        txtTuVan.ReadOnly = bChiDoc
        txtPhanCap.ReadOnly = bChiDoc
        txtnhandinh.ReadOnly = bChiDoc
        txtchamsocdieuduong.ReadOnly = bChiDoc
        txtxoaytro.ReadOnly = bChiDoc
        txtthuchiencls.ReadOnly = bChiDoc
        txtthuchienthuoc.ReadOnly = bChiDoc
        txttuvangdsk.ReadOnly = bChiDoc
        txtbangiao.ReadOnly = bChiDoc
        chkThuongQuy.ReadOnly = bChiDoc
        chkBoSung.ReadOnly = bChiDoc
        chkXetNghiem.ReadOnly = bChiDoc
        chkNoiQuy.ReadOnly = bChiDoc
        chkVeSinh.ReadOnly = bChiDoc
        chkGiaoDuc.ReadOnly = bChiDoc
        txtGhiChu.ReadOnly = bChiDoc

        ' Trạng thái Theo doi
        '-------------------------------------------------------------------------
        dgvTD.ReadOnly = bChiDoc
        ' The grids accept new rows only in edit mode, matching their ReadOnly flag.
        dgvTD.AllowUserToAddRows = Not bChiDoc
        dgvHD.ReadOnly = bChiDoc
        dgvHD.AllowUserToAddRows = Not bChiDoc
        ' The grids are reformatted after their flags change, and HienDieuKhien runs last, once
        ' every ReadOnly value is in place.
        DinhDangLuoi(dgvTD, oDtTD_, sDinhDangTD_, 0UI, "dgvc", False, False, False)
        DinhDangLuoi(dgvHD, oDtHD_, sDinhDangHD_, 0UI, "dgvc", False, False, False)
        HienDieuKhien()
    End Sub
#End Region

#Region "2.Don vi"
    ''' <summary>
    ''' On a null table or an error text, message 53048 is shown and the grid is not rebound, so
    ''' dgvGC keeps its previous source.
    ''' </summary>
    Private Sub LayGhiChu()
        Dim sLoi As String = ""
        oDtGC_ = duLieuLamViec_.StoredToDatatable("spgettheodoicnsghichu", sLoi, "makcb", SqlDbType.NVarChar, LrMaKcb)
        If oDtGC_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(53048, sLoi)
            Exit Sub
        End If
        ' These defaults give rows added through the grid's new-row line the current ct and makcb.
        ' ct is read from ucHC.LrCT at load time and is not refreshed if ucHC changes afterwards.
        oDtGC_.Columns("ct").DefaultValue = ucHC.LrCT
        oDtGC_.Columns("makcb").DefaultValue = LrMaKcb
        DinhDangLuoi(dgvGC, oDtGC_, sDinhDangGC_, 0UI, "dgvc", False, False, False)
        dgvGC.DataSource = oDtGC_
        dgvGC.AllowUserToAddRows = True
    End Sub
    ''' <summary>
    ''' Follows the same pattern as LayGhiChu, for the KBHD table and dgvKhaiBaoHD, with the same
    ''' failure message.
    ''' </summary>
    Private Sub LayKBHD()
        Dim sLoi As String = ""
        oDtKBHD_ = duLieuLamViec_.StoredToDatatable("spgettheodoicnskhaibaohd", sLoi, "makcb", SqlDbType.NVarChar, LrMaKcb)
        If oDtKBHD_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(53048, sLoi)
            Exit Sub
        End If
        oDtKBHD_.Columns("ct").DefaultValue = ucHC.LrCT
        oDtKBHD_.Columns("makcb").DefaultValue = LrMaKcb
        DinhDangLuoi(dgvKhaiBaoHD, oDtKBHD_, sDinhDangKBHD_, 0UI, "dgvc", False, False, False)
        dgvKhaiBaoHD.DataSource = oDtKBHD_
        dgvKhaiBaoHD.AllowUserToAddRows = True
    End Sub
    ''' <summary>
    ''' oDtTuoi holds the first returned row, or Nothing when the table is null or empty; any error
    ''' text in sLoi is ignored.
    ''' </summary>
    Private Sub LayThongTinTuoi()
        Dim sLoi As String = ""
        Dim oDt As DataTable
        oDt = duLieuLamViec_.StoredToDatatable("getthongtintuoibenhnhan", sLoi, _
                                               "makcb", SqlDbType.NVarChar, LrMaKcb)
        If oDt IsNot Nothing AndAlso oDt.Rows.Count > 0 Then
            oDtTuoi = oDt.Rows(0)
        Else
            oDtTuoi = Nothing
        End If
    End Sub
    'Lay theo doi
    Private Sub LayTheoDoi()
        Dim sLoi As String = ""
        ' The three helper loads run first, and a failure in any of them does not stop the main
        ' load below.
        LayThongTinTuoi()
        LayGhiChu()
        LayKBHD()
        ' Lay quarimex lam sang
        '-------------------------------------------------------------------------
        Cursor = Cursors.WaitCursor
        ' One call returns two tables: table 0 becomes the list and table 1 becomes oDtC_. The
        ' dates come from txtTuNgay and txtDenNgay.
        Dim oDs As DataSet = duLieuLamViec_.StoredToDataset( _
                                            "spgettheodoicns", sLoi, _
                                            "makcb", SqlDbType.NVarChar, LrMaKcb, _
                                            "tungay", SqlDbType.SmallDateTime, ValNull(txtTuNgay.Value), _
                                            "denngay", SqlDbType.SmallDateTime, ValNull(txtDenNgay.Value), _
                                            "makhambenh", SqlDbType.BigInt, ValNull(LrMaKhamBenh), _
                                            "madieutri", SqlDbType.BigInt, ValNull(LrMaDieuTri), _
                                            "madieutridn", SqlDbType.BigInt, ValNull(LrMaDieuTriDN))

        oDtDS_ = oDs.Tables(0)
        oDtC_ = oDs.Tables(1)
        Cursor = Cursors.Default
        ' On failure the method leaves with message 52520, and the grids keep whatever they were
        ' bound to before.
        If oDtDS_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52520, sLoi)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        ' Follow-up rows are filtered by makcb, makhambenh and madieutri only; the date range does
        ' not apply to them.
        oDtTD_ = duLieuLamViec_.StoredToDatatable( _
                                            "spgettheodoicnstheodoi", sLoi, _
                                            "makcb", SqlDbType.NVarChar, LrMaKcb, _
                                            "makhambenh", SqlDbType.BigInt, ValNull(LrMaKhamBenh), _
                                            "madieutri", SqlDbType.BigInt, ValNull(LrMaDieuTri))
        Cursor = Cursors.Default
        If oDtTD_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(53055, sLoi)
            Exit Sub
        End If
        Cursor = Cursors.WaitCursor
        oDtHD_ = duLieuLamViec_.StoredToDatatable( _
                                            "spgettheodoicnshanhdong", sLoi, _
                                            "makcb", SqlDbType.NVarChar, LrMaKcb, _
                                            "makhambenh", SqlDbType.BigInt, ValNull(LrMaKhamBenh), _
                                            "madieutri", SqlDbType.BigInt, ValNull(LrMaDieuTri))

        Cursor = Cursors.Default
        If oDtHD_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(53055, sLoi)
            Exit Sub
        End If

        ' Dinh dang luoi
        '-------------------------------------------------------------------------
        bDangNap_ = True
        KySoTrangThai(oDtDS_, KySoPhieu.ChamSocCapNhatLieu, False)
        ' The primary key on matheodoi enables key lookups on oDtDS_; two rows with the same
        ' matheodoi would make this assignment throw.
        oDtDS_.PrimaryKey = New DataColumn() {oDtDS_.Columns("matheodoi")}
        oDtDS_.Columns("ct").DefaultValue = ucHC.LrCT
        oDtDS_.Columns("makcb").DefaultValue = LrMaKcb
        oDtDS_.Columns("makhambenh").DefaultValue = ValNull(LrMaKhamBenh)
        oDtDS_.Columns("madieutri").DefaultValue = ValNull(LrMaDieuTri)
        oDtDS_.Columns("madieutridn").DefaultValue = ValNull(LrMaDieuTriDN)
        DinhDangLuoi(dgvDS, oDtDS_, sDinhDangDS_, 0UI, "dgvc", False, False, False)
        ' dgvDS shows a sorted copy with the newest ngay first, so rows in the grid are detached
        ' from oDtDS_. An empty result binds Nothing, because CopyToDataTable throws on an empty
        ' sequence.
        Dim rows() As DataRow = oDtDS_.Copy.Select("1=1", "ngay desc")
        dgvDS.DataSource = If(rows.Length > 0, rows.CopyToDataTable, Nothing)
        ' ct is copied from the list table so that all three tables default to the same value.
        oDtTD_.Columns("ct").DefaultValue = oDtDS_.Columns("ct").DefaultValue
        oDtTD_.Columns("makcb").DefaultValue = LrMaKcb
        oDtTD_.Columns("makhambenh").DefaultValue = ValNull(LrMaKhamBenh)
        oDtTD_.Columns("madieutri").DefaultValue = ValNull(LrMaDieuTri)
        DinhDangLuoi(dgvTD, oDtTD_, sDinhDangTD_, 0UI, "dgvc", False, False, False)
        ' Binding through DefaultView means any RowFilter or Sort later set on the view changes
        ' what dgvTD shows.
        dgvTD.DataSource = oDtTD_.DefaultView

        oDtHD_.Columns("ct").DefaultValue = oDtDS_.Columns("ct").DefaultValue
        oDtHD_.Columns("makcb").DefaultValue = LrMaKcb
        oDtHD_.Columns("makhambenh").DefaultValue = ValNull(LrMaKhamBenh)
        oDtHD_.Columns("madieutri").DefaultValue = ValNull(LrMaDieuTri)
        DinhDangLuoi(dgvHD, oDtHD_, sDinhDangHD_, 0UI, "dgvc", False, False, False)
        dgvHD.DataSource = oDtHD_.DefaultView

        ' Rows per page come from the selected print template, with 16 as the fallback when
        ' GetSoCot gives zero or less.
        Dim sot As Integer = GetSoCot(CInt(cboTLMauIn.SelectedValue))
        If sot <= 0 Then sot = 16
        ' iTrang_ is the last page index. With 33 grid rows and 16 per page, 32 \ 16 = 2, so the
        ' label reads "1/3". With no rows, -1 \ 16 truncates to 0 and the label reads "1/1".
        iTrang_ = (dgvDS.RowCount - 1) \ sot
        lblTrang.Text = "1/" & (iTrang_ + 1).ToString()
        bDangNap_ = False
        ' Simulates entering row 0, column 0, so the detail controls load for the newest entry.
        dgvDS_RowEnter(dgvDS, New DataGridViewCellEventArgs(0, 0))
    End Sub
    ''' <summary>
    ''' Re-runs the main query only to refresh oDtC_ from table 1; table 0 and the error text are
    ''' not used.
    ''' </summary>
    Private Sub NapLaiThongTinThem()
        Dim sLoi As String = ""
        Cursor = Cursors.WaitCursor
        Dim oDs As DataSet = duLieuLamViec_.StoredToDataset( _
                                                      "spgettheodoicns", sLoi, _
                                                      "makcb", SqlDbType.NVarChar, LrMaKcb, _
                                                      "tungay", SqlDbType.SmallDateTime, ValNull(txtTuNgay.Value), _
                                                      "denngay", SqlDbType.SmallDateTime, ValNull(txtDenNgay.Value), _
                                                      "makhambenh", SqlDbType.BigInt, ValNull(LrMaKhamBenh), _
                                                      "madieutri", SqlDbType.BigInt, ValNull(LrMaDieuTri), _
                                                      "madieutridn", SqlDbType.BigInt, ValNull(LrMaDieuTriDN))

        oDtC_ = oDs.Tables(1)
        Cursor = Cursors.Default
    End Sub
    ''' <summary>
    ''' Fetches for printing through the ByRef parameters and leaves the form's fields and grids
    ''' untouched. It returns False after showing 52520 or 53055, and True when both tables loaded.
    ''' </summary>
    Private Function LayTheoDoiDeIn(ByRef oDtDS As DataTable, ByRef oDtTD As DataTable) As Boolean
        Dim sLoi As String = ""
        Cursor = Cursors.WaitCursor
        ' makhambenh and madieutri are passed as DBNull and madieutridn is not passed, so this
        ' load uses the date range and makcb without the current episode's keys.
        Dim oDs As DataSet = duLieuLamViec_.StoredToDataset( _
                                            "spgettheodoicns", sLoi, _
                                            "makcb", SqlDbType.NVarChar, LrMaKcb, _
                                            "tungay", SqlDbType.SmallDateTime, ValNull(txtTuNgay.Value), _
                                            "denngay", SqlDbType.SmallDateTime, ValNull(txtDenNgay.Value), _
                                            "makhambenh", SqlDbType.BigInt, DBNull.Value, _
                                            "madieutri", SqlDbType.BigInt, DBNull.Value)

        oDtDS = oDs.Tables(0)
        Cursor = Cursors.Default
        If oDtDS Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52520, sLoi)
            Return False
        End If

        Cursor = Cursors.WaitCursor
        ' Follow-up rows here are filtered by makcb alone, because both episode keys are DBNull.
        oDtTD = duLieuLamViec_.StoredToDatatable( _
                                            "spgettheodoicnstheodoi", sLoi, _
                                            "makcb", SqlDbType.NVarChar, LrMaKcb, _
                                            "makhambenh", SqlDbType.BigInt, DBNull.Value, _
                                            "madieutri", SqlDbType.BigInt, DBNull.Value)
        Cursor = Cursors.Default
        If oDtTD Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(53055, sLoi)
            Return False
        End If
        Return True
    End Function
#End Region
End Class
