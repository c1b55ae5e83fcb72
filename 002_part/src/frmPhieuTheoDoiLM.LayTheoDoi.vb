' Loads, edits and prints follow-up records for the current treatment case on a form. Rows come
' from the stored procedure spgettheodoilm, filtered by the case code and the date range.
' LayTheoDoi binds those rows to the grid, sets the page counter and then calls dgvDS_RowEnter for
' the first row. TrangThaiDieuKhien switches the input fields between view and edit. NutBam lays
' out the toolbar from a seven-character code. The print settings on the settings panel are
' written to the registry under sSection_, keyed by each control's name.
#Region "Imports"

Imports LrSystemCore


#End Region

Partial Class frmPhieuTheoDoiLM

    Inherits System.Windows.Forms.Form

#Region "Khai bao bien"

#End Region

#Region "Validating"
    ''' <summary>
    ''' Nothing is saved unless bTaiKhoanPhanMem_ is set. Each value is stored under its control's
    ''' Name, so renaming a control orphans its saved setting.
    ''' </summary>
    Private Sub btnTLLuu_Click(sender As System.Object, e As System.EventArgs) Handles btnTLLuu.Click
        If Not bTaiKhoanPhanMem_ Then
            ThongBao.Hien(51009)
            Return
        End If
        SetRegedit(sSection_, txtTLSoCot.Name, txtTLSoCot.Text)
        SetRegedit(sSection_, txtTLMach.Name, txtTLMach.Text)
        SetRegedit(sSection_, txtTLNhietDo.Name, txtTLNhietDo.Text)
        ' A font size of 0 is stored as 1, so a cleared box never saves a zero size.
        SetRegedit(sSection_, txtTLCoChu.Name, If(txtTLCoChu.LrGiaTri = 0, 1, txtTLCoChu.LrGiaTri))
        SetRegedit(sSection_, txtTLCaoDong.Name, txtTLCaoDong.Text)
        SetRegedit(sSection_, txtTLDongKyThem.Name, txtTLDongKyThem.Text)
        SetRegedit(sSection_, txtTLCaoAnh.Name, txtTLCaoAnh.Text)
        SetRegedit(sSection_, txtTLCachTren.Name, txtTLCachTren.Text)
        SetRegedit(sSection_, cboTLMauMach.Name, cboTLMauMach.SelectedIndex)

        ' These three checkboxes are saved with CheckedNumber, while the print-section boxes below
        ' are saved with their Boolean Checked value.
        SetRegedit(sSection_, chkTLCanDuoi.Name, chkTLCanDuoi.CheckedNumber)
        SetRegedit(sSection_, chkTLInTenDieuDuong.Name, chkTLInTenDieuDuong.CheckedNumber)
        SetRegedit(sSection_, chkTLDinhDangSo.Name, chkTLDinhDangSo.CheckedNumber)

        SetRegedit(sSection_, chkInMangLoc.Name, chkInMangLoc.Checked)
        SetRegedit(sSection_, chkInDichLoc.Name, chkInDichLoc.Checked)
        SetRegedit(sSection_, chkInHeparin.Name, chkInHeparin.Checked)
        SetRegedit(sSection_, chkInDuyTri.Name, chkInDuyTri.Checked)
        SetRegedit(sSection_, chkInTanCong.Name, chkInTanCong.Checked)
        SetRegedit(sSection_, chkInTocDo.Name, chkInTocDo.Checked)
        SetRegedit(sSection_, chkInBSTH.Name, chkInBSTH.Checked)
        SetRegedit(sSection_, chkInMoTa.Name, chkInMoTa.Checked)

        ThongBao.Hien(51035)
    End Sub

    ''' <summary>
    ''' sThietLap gives one character per button, from btnTaiLai (index 0) to btnThoat (index 6).
    ''' Any other length, or any character outside 0–4, leaves the layout unchanged. For the default
    ''' "1122223", btnThoat gets '3', btnInPhieu through btnSua get '2', and btnThem and btnTaiLai
    ''' get '1'.
    ''' </summary>
    Private Sub NutBam(Optional ByVal sThietLap As String = "1122223")
        Dim iSoNutThietLap As Integer = sThietLap.Length
        If iSoNutThietLap <> 7 Then
            Exit Sub
        End If

        ' Deleting every 0–4 digit must leave an empty string. For example, "1122225" leaves "5",
        ' so the method exits.
        If System.Text.RegularExpressions.Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then
            Exit Sub
        End If
        Dim _X As Integer = 0

        Dim _Y As Integer = btnThoat.Location.Y
        Dim _Space As Integer = 3

        'sắp xếp nút bấm trên thanh menu
        DinhViNutBam(sThietLap(6), btnThoat, _X, _Y, _Space, True)
        DinhViNutBam(sThietLap(5), btnInPhieu, _X, _Y, _Space, True)
        DinhViNutBam(sThietLap(4), btnXoa, _X, _Y, _Space, True)
        DinhViNutBam(sThietLap(3), btnLuu, _X, _Y, _Space, True)
        DinhViNutBam(sThietLap(2), btnSua, _X, _Y, _Space, True)
        DinhViNutBam(sThietLap(1), btnThem, _X, _Y, _Space, True)
        DinhViNutBam(sThietLap(0), btnTaiLai, _X, _Y, _Space, True)

        ' _X is reset to 5 for the second group, whose four buttons always get "1". The title and
        ' page labels are then placed from whatever _X holds afterwards, with the page label
        ' starting right after the title.
        _X = 5
        DinhViNutBam("1", btnThietLap, _X, _Y, _Space, False)
        DinhViNutBam("1", btnSaoChep, _X, _Y, _Space, False)
        DinhViNutBam("1", btnTruoc, _X, _Y, _Space, False)
        DinhViNutBam("1", btnSau, _X, _Y, _Space, False)

        lblTieuDe.Location = New System.Drawing.Point(_X, lblTieuDe.Location.Y)
        lblTrang.Location = New System.Drawing.Point(_X + lblTieuDe.Width, lblTieuDe.Location.Y)

    End Sub

    ''' <summary>
    ''' ucHC gets the opposite flag: it is editable exactly when the other inputs are read-only.
    ''' </summary>
    Private Sub TrangThaiDieuKhien(Optional ByVal bChiDoc As Boolean = True)
        ucHC.ReadOnly = Not bChiDoc
        txtMaBsDt.ReadOnly = bChiDoc
        txtMaBsTh.ReadOnly = bChiDoc
        txtMaDdTh.ReadOnly = bChiDoc
        cboMau.ReadOnly = bChiDoc

        If bChiDoc Then
            txtNgay.ReadOnly = True
        Else
            ' When default-date editing is restricted, the date stays editable only if CheckQuyen
            ' grants the permission for this form's name and sMaKK_.
            If bCamSuaNgayMacDinh_ Then
                txtNgay.ReadOnly = Not Soldaren_ModPhanQuyen.CheckQuyen(LoaiQuyen.ChucNang, Quyens.QCamSuaNgayMacDinh & Me.Name, ChucNang.Them, "", False, sMaKK_, "", True)
            Else
                txtNgay.ReadOnly = False
            End If
        End If

        txtMachT.ReadOnly = bChiDoc
        txtMachTr.ReadOnly = bChiDoc
        txtMachS.ReadOnly = bChiDoc

        txtNhietDoT.ReadOnly = bChiDoc
        txtNhietDoTr.ReadOnly = bChiDoc
        txtNhietDoS.ReadOnly = bChiDoc

        txtHuyetApTDT.ReadOnly = bChiDoc
        txtHuyetApTDTr.ReadOnly = bChiDoc
        txtHuyetApTDS.ReadOnly = bChiDoc

        txtHuyetApTTT.ReadOnly = bChiDoc
        txtHuyetApTTTr.ReadOnly = bChiDoc
        txtHuyetApTTS.ReadOnly = bChiDoc

        txtNhipThoT.ReadOnly = bChiDoc
        txtNhipThoTr.ReadOnly = bChiDoc
        txtNhipThoS.ReadOnly = bChiDoc

        txtGhiChu.ReadOnly = bChiDoc

        txtMangLoc.ReadOnly = bChiDoc
        txtTocDo.ReadOnly = bChiDoc
        txtDichLoc.ReadOnly = bChiDoc
        txtHeparin.ReadOnly = bChiDoc
        txtTanCong.ReadOnly = bChiDoc
        txtDuyTri.ReadOnly = bChiDoc
        txtCanKho.ReadOnly = bChiDoc
        txtCanTruocLoc.ReadOnly = bChiDoc
        txtSieuLoc.ReadOnly = bChiDoc

    End Sub

    ''' <summary>
    ''' The list in sCMBacSy_ or sCMDieuDuong_ is inserted verbatim, so it must already be valid
    ''' inside IN (...). For example, "1,2" gives "machuyenmon IN (1,2)".
    ''' </summary>
    Private Sub XuLyDieuKienLoc()
        txtMaBsDt.LrKhoaBoSung = sCMBacSy_
        txtMaBsDt.LrDieuKienLoc = "machuyenmon IN (" & sCMBacSy_ & ")"
        txtMaBsTh.LrKhoaBoSung = sCMBacSy_
        txtMaBsTh.LrDieuKienLoc = "machuyenmon IN (" & sCMBacSy_ & ")"

        txtMaDdTh.LrKhoaBoSung = sCMDieuDuong_
        txtMaDdTh.LrDieuKienLoc = "machuyenmon IN (" & sCMDieuDuong_ & ")"
    End Sub

#End Region

#Region "Lay theo doi"
    Private Sub LayTheoDoi()
        Dim sLoi As String = ""
        Me.Cursor = Cursors.WaitCursor
        oDtDS_ = duLieuLamViec_.StoredToDatatable("spgettheodoilm", sLoi _
                                     , "makcb", SqlDbType.NVarChar, LrMaKcb _
                                     , "tungay", SqlDbType.SmallDateTime, ValNull(txtTuNgay.Value) _
                                     , "denngay", SqlDbType.SmallDateTime, ValNull(txtDenNgay.Value) _
                                     , "makhambenh", SqlDbType.BigInt, ValNull(LrMaKhamBenh) _
                                     , "madieutri", SqlDbType.BigInt, ValNull(LrMaDieuTri) _
                                     , "madieutridn", SqlDbType.BigInt, ValNull(LrMaDieuTriDN))
        ' The cursor is restored before the error check, so a failed load does not leave the wait
        ' cursor showing.
        Me.Cursor = Cursors.Default

        ' On failure, oDtDS_ is whatever the call returned, and the grid is not rebound.
        If oDtDS_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(53182, sLoi)
            Exit Sub
        End If

        ' bDangNap_ stays set while the grid is rebound. It is cleared before the manual row-enter
        ' call at the end.
        bDangNap_ = True

        ' With matheodoi as the key, a duplicate key in the result raises an error here, and rows
        ' can be looked up by that key.
        oDtDS_.PrimaryKey = New DataColumn() {oDtDS_.Columns("matheodoi")}

        ' New rows take the current case's identifiers by default.
        oDtDS_.Columns("ct").DefaultValue = ucHC.LrCT
        oDtDS_.Columns("makcb").DefaultValue = LrMaKcb
        oDtDS_.Columns("makhambenh").DefaultValue = ValNull(LrMaKhamBenh)
        oDtDS_.Columns("madieutri").DefaultValue = ValNull(LrMaDieuTri)
        oDtDS_.Columns("madieutridn").DefaultValue = ValNull(LrMaDieuTriDN)

        DinhDangLuoi(dgvDS, oDtDS_, sDinhDangDS_, 0UI, "dgvc", False, False, False)
        dgvDS.DataSource = oDtDS_

        ' An empty or non-positive column count falls back to 8.
        Dim iSoCot As Integer = LocBien(txtTLSoCot.Text, Kieu.Evrofen, 8)
        If iSoCot <= 0 Then
            iSoCot = 8
        End If
        ' Integer division gives the zero-based last page. With 17 rows and 8 columns, (17-1)\8 =
        ' 2, so the label shows "1/3". With 0 rows, (-1)\8 = 0, so it shows "1/1".
        iTrang_ = (dgvDS.RowCount - 1) \ iSoCot
        lblTrang.Text = "1/" & (iTrang_ + 1).ToString
        bDangNap_ = False

        ' The first row is pushed into the edit fields as if the user had entered it. This happens
        ' even when the grid has no rows.
        dgvDS_RowEnter(dgvDS, New DataGridViewCellEventArgs(0, 0))
    End Sub

    ''' <summary>
    ''' Uses the same procedure as LayTheoDoi but passes null visit and treatment ids and no
    ''' madieutridn, so rows are filtered only by case code and dates. The result goes to the caller
    ''' through oDtDS, leaving oDtDS_ and the grid untouched.
    ''' </summary>
    Private Function LayTheoDoiDeIn(ByRef oDtDS As DataTable) As Boolean

        Dim sLoi As String = ""
        Me.Cursor = Cursors.WaitCursor
        oDtDS = duLieuLamViec_.StoredToDatatable("spgettheodoilm", sLoi _
                                     , "makcb", SqlDbType.NVarChar, LrMaKcb _
                                     , "tungay", SqlDbType.SmallDateTime, ValNull(txtTuNgay.Value) _
                                     , "denngay", SqlDbType.SmallDateTime, ValNull(txtDenNgay.Value) _
                                     , "makhambenh", SqlDbType.BigInt, DBNull.Value _
                                     , "madieutri", SqlDbType.BigInt, DBNull.Value)
        Me.Cursor = Cursors.Default
        ' Returns False after showing the error message, so callers should skip printing on False.
        If oDtDS Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(53182, sLoi)
            Return False
        End If
        Return True
    End Function

#End Region

End Class 'frmPhieuTheoDoiLM
