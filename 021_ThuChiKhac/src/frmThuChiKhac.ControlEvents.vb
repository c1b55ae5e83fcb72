' Event handlers for a form that records other receipts and payments and their detail rows.
' Editing the detail grid saves each changed row when it is validated, and picking an item in the
' content combo copies its code, name and unit price into the bound row. The amount boxes keep
' TienPhieu, the change or debt label and, in view mode for pharmacy receipts, the stored amount
' handed over in step with each other. Print handlers check rights, confirm reprints and flag
' paper reprints made without the reprint right. Most handlers return at once while _flgIgnore is
' set, so code that fills controls itself can set it to stop these reactions.
Option Explicit On
Option Infer Off

Imports LrHelperCore.ModJalnolioHel
Imports LrHelperCore.ModTagHel
Imports LrSystemCore.ModPrirenorSys
Imports System.ComponentModel
Imports LrSystemCore
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModBitSys
Imports LrSystemCore.ModDocSo
Imports LrHelperCore.ModControlHel
Imports LrSystemCore.ModJalnolioSys
Imports LrSystemCore.clsNganHang
Imports LrHelperCore
Imports System.Math
Imports System.Linq.Expressions
Imports LrHelperCore.LrForms
Imports LrSystemCore.Soldaren_ModPhanQuyen

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

#Region "Sự kiện datagridivew chi tiết thu chi khác"

    ''' <summary>
    ''' Saves a detail row only after it has been edited. The new-row placeholder and rows whose
    ''' DataRow is still Unchanged are skipped. Invalidate then redraws the grid so the saved values
    ''' show.
    ''' </summary>
    Private Sub dtgChiTietTcKhac_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dtgChiTietTcKhac.RowValidated
        If IsViewMode OrElse _flgIgnore Then Exit Sub
        If e.RowIndex = dtgChiTietTcKhac.NewRowIndex Then Exit Sub
        Dim row As DataRow = dtgChiTietTcKhac.Rows(e.RowIndex).DataBoundItem.Row
        If row.RowState = DataRowState.Unchanged Then Exit Sub
        LuuChiTietTcKhac(row)
        dtgChiTietTcKhac.Invalidate(False)
    End Sub
    Private Sub dtgChiTietTcKhac_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgChiTietTcKhac.EditingControlShowing
        ' Only the content column's editor is kept in _ctrEditingNoiDungTc, which routes its
        ' SelectedValueChanged to the handler below. Its description column is shown right-aligned
        ' with two decimals.
        If dtgChiTietTcKhac.CurrentCell.ColumnIndex = dtcNoiDungTcKhac.Index Then
            _ctrEditingNoiDungTc = CType(e.Control, ExTextComboBox)
            _ctrEditingNoiDungTc.ColDescription.DefaultCellStyle.Alignment = DataGridViewContentAlignment.BottomRight
            _ctrEditingNoiDungTc.ColDescription.DefaultCellStyle.Format = "N2"
        End If
    End Sub
    Private Sub dtgChiTietTcKhac_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtgChiTietTcKhac.CellEndEdit
        ' Clearing the field unhooks the selection handler, so a combo that is no longer editing
        ' cannot write into a row.
        _ctrEditingNoiDungTc = Nothing
    End Sub


    Private Sub dtgChiTietTcKhac_SizeChanged(sender As Object, e As EventArgs) Handles dtgChiTietTcKhac.SizeChanged
        AdjustGridChildControl()
    End Sub
    Private Sub dtgChiTietTcKhac_ColumnWidthChanged(sender As Object, e As DataGridViewColumnEventArgs) Handles dtgChiTietTcKhac.ColumnWidthChanged
        ' Only a width change on the content column needs the child controls placed again.
        If e.Column Is dtcNoiDungTcKhac Then AdjustGridChildControl()
    End Sub

#End Region
    Private Sub _ctrEditingNoiDungTc_SelectedValueChanged(sender As Object, e As EventArgs) Handles _ctrEditingNoiDungTc.SelectedValueChanged
        ' Skipped on the new-row placeholder, as in RowValidated.
        If _flgIgnore OrElse dtgChiTietTcKhac.CurrentCell.RowIndex = dtgChiTietTcKhac.NewRowIndex Then Exit Sub

        Dim rChoose As DataRow = _ctrEditingNoiDungTc.SelectedRow
        Dim rGrid As DataRow = dtgChiTietTcKhac.CurrentRow.DataBoundItem.Row

        ' Clearing the selection blanks all three fields it would otherwise fill.
        If rChoose Is Nothing Then
            rGrid("manoidungtc") = DBNull.Value
            rGrid("noidungtc") = DBNull.Value
            rGrid("dongia") = DBNull.Value
            Exit Sub
        End If
        rGrid("manoidungtc") = rChoose("manoidungtc")
        rGrid("noidungtc") = rChoose("noidungtc")
        ' The unit price is passed through the IsDBNull helper with 0 as its second argument.
        rGrid("dongia") = IsDBNull(rChoose("dongia"), 0)

    End Sub
#Region "Sự kiện textbox và label"

    Private Sub txtSoPhieu_KeyDown(sender As Object, e As KeyEventArgs) Handles txtSoPhieu.KeyDown
        If _flgIgnore OrElse sender.ReadOnly Then Exit Sub
        ' Enter parses the typed number. If the text still equals SoPhieu, nothing is done and the
        ' key is not marked handled.
        If e.KeyCode = Keys.Enter OrElse e.KeyCode = (Keys.Enter Or Keys.Shift) Then
            If txtSoPhieu.Text = SoPhieu Then Exit Sub
            Dim strError As String = ""
            TryParseSoPhieu(txtSoPhieu.Text, strError)
            If Not IsNullOrEmpty(strError) Then ErrorMessage(strError, , True)
            e.Handled = True
        ElseIf e.KeyCode = Keys.Escape Then
            ' Escape restores SoPhieu and consumes the key only when the text was changed.
            ' Otherwise the key passes on as usual.
            If txtSoPhieu.Text <> SoPhieu Then
                txtSoPhieu.Text = SoPhieu
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub txtSoPhieu_Validating(sender As Object, e As CancelEventArgs) Handles txtSoPhieu.Validating
        If _flgIgnore OrElse sender.ReadOnly Then Exit Sub
        Dim strError As String = ""
        ' Validation never cancels focus. Text that fails to parse is silently reverted to
        ' SoPhieu, because the error message is shown only on Enter.
        If Not TryParseSoPhieu(txtSoPhieu.Text, strError) Then txtSoPhieu.Text = SoPhieu
    End Sub
    Private Sub txtTienBangSo_TextChanged(sender As Object, e As EventArgs) Handles txtTienBangSo.TextChanged
        Dim strTienChu As String = DocSo(txtTienBangSo.Text, False)
        strTienChu = "(" & strTienChu & If(strTienChu.LastIndexOf(" ") = strTienChu.Length - 1, "", " ") & "đồng)"
        ' Empty text clears the words label, and the label's tooltip is set from its new text.
        lblTienBangChu.Text = If(Not String.IsNullOrEmpty(txtTienBangSo.Text), "(" & DocSo(txtTienBangSo.Text, False) & " đồng)", "")
        SetToolTipByText(ToolTip, lblTienBangChu)
    End Sub
    Private Sub txtTienBangSo_Validating(sender As Object, e As CancelEventArgs) Handles txtTienBangSo.Validating
        If IsViewMode OrElse _flgIgnore OrElse txtTienBangSo.ReadOnly Then Exit Sub
        ' If parsing fails, TryParse leaves sdTienPhieu at 0 and the box is reset to "0," plus one
        ' zero per decimal place. For example, with iDinhDangTienTcKhac = 2 the box shows "0,00"
        ' and the amount is 0.
        Dim sdTienPhieu As Decimal = Decimal.MinValue
        If Not Decimal.TryParse(txtTienBangSo.Text, sdTienPhieu) Then
            txtTienBangSo.Text = "0," & "".PadLeft(Max(0, iDinhDangTienTcKhac), "0"c)
            sdTienPhieu = Abs(sdTienPhieu)
        End If
        ' The amount is rounded to iDinhDangTienTcKhac decimals before it becomes TienPhieu. For
        ' example, 1234.567 with 2 decimals becomes 1234.57 and is shown with digit grouping.
        sdTienPhieu = ModPrirenorSys.Round(sdTienPhieu, iDinhDangTienTcKhac)
        TienPhieu = sdTienPhieu
        txtTienBangSo.Text = CStr(FormatNumber(sdTienPhieu, Max(0, iDinhDangTienTcKhac), 0, True))
        ' Recomputes the change display against the new TienPhieu.
        txtTienBnDua_TextChanged(txtTienBnDua, New EventArgs)
        'TH goi thai san
        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuGoiThaiSan, MaLoaiTcKhacs.ChiGoiThaiSan
                ' For maternity package vouchers whose detail tree is hidden, the voucher amount
                ' is copied to the first detail row that has no mathuchilink.
                If Not mtvChiTiet.Visible Then
                    If SrcChiTiet IsNot Nothing Then
                        Dim r As DataRow = SrcChiTiet.AsEnumerable.Where(Function(d) IsDBNull(d("mathuchilink"))).FirstOrDefault
                        If r IsNot Nothing Then
                            r("sotien") = TienPhieu
                        End If
                    End If
                End If
        End Select
    End Sub
    Private Sub txtTienBnDua_TextChanged(sender As Object, e As EventArgs) Handles txtTienBnDua.TextChanged
        If _flgIgnore OrElse _rDortalorPhieu Is Nothing Then Exit Sub
        Dim sdTienBnDua As Double = 0
        ' Shows "--,--" when the text is not a number, or when the amount handed over does not
        ' exceed TienPhieu and cpBnNoTienTcKhac is 0. For example, with TienPhieu 100, typing 150
        ' shows 50 as "Trả lại". With cpBnNoTienTcKhac nonzero, typing 80 shows 20 as "Bệnh nhân
        ' nợ".
        If Not Double.TryParse(txtTienBnDua.Text, sdTienBnDua) OrElse Not (sdTienBnDua > TienPhieu) AndAlso cpBnNoTienTcKhac = 0 Then
            txtTienTraLai.Text = "--,--"
            lblTienTraLai.Text = "Trả lại" 'không nhập số
            Exit Sub
        End If

        txtTienTraLai.Text = CStr(FormatNumber(Abs(sdTienBnDua - TienPhieu), 2, 0, True))
        ToolTip.SetToolTip(txtTienBnDua, DocSo(CStr(sdTienBnDua), True) & " đồng")
        ToolTip.SetToolTip(txtTienTraLai, DocSo(CStr(Abs(sdTienBnDua - TienPhieu)), True) & " đồng")
        If sdTienBnDua < TienPhieu Then
            lblTienTraLai.Text = "Bệnh nhân nợ" 'nếu bệnh nhân đưa không đủ
        Else
            lblTienTraLai.Text = "Trả lại"
        End If
    End Sub
    Private Sub txtTienBnDua_Validating(sender As Object, e As CancelEventArgs) Handles txtTienBnDua.Validating
        If _flgIgnore OrElse _rDortalorPhieu Is Nothing Then Exit Sub
        Dim strError As String = ""
        Dim tienDua As Double = 0
        ' When debt is not allowed, a positive amount below TienPhieu is multiplied by 10 until it
        ' reaches TienPhieu. For example, 5 against 120 becomes 50 and then 500.
        If Double.TryParse(txtTienBnDua.Text, tienDua) AndAlso tienDua > 0 AndAlso tienDua < TienPhieu AndAlso cpBnNoTienTcKhac = 0 Then
            Do While tienDua < TienPhieu
                tienDua *= 10
            Loop
            _tienBnDua = CDec(tienDua)
        End If
        ' Int32.MinValue marks "nothing entered" when the text is empty or does not parse, since
        ' tienDua stays 0.
        _tienBnDua = If(tienDua <> 0, CDec(tienDua), CDec(Int32.MinValue)) 'Khong nhap so tien trong toolstripitem clear 
        If Not IsNullOrEmpty(txtTienBnDua.Text) Then
            ' Rewrites the box with two decimals, so the saved value and the text agree.
            txtTienBnDua.Text = CStr(FormatNumber(tienDua, 2, 0, iAnSo0VoNghiaTienTrenCacCs = 0))
            If tienDua < TienPhieu Then
                lblTienTraLai.Text = "Bệnh nhân nợ" 'nếu bệnh nhân đưa không đủ
            Else
                lblTienTraLai.Text = "Trả lại"
            End If
        Else
            txtTienTraLai.Text = ""
            lblTienTraLai.Text = "Trả lại" 'không nhập số
        End If
        ' Runs only when viewing a saved pharmacy receipt with bLuuTienBnDuaThuNhThuoc on. The
        ' handed-over amount and the change are then written straight to that voucher's thuchikhac
        ' row.
        If IsViewMode AndAlso MaThuChi <> Integer.MinValue AndAlso MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc AndAlso bLuuTienBnDuaThuNhThuoc Then
            Dim _tbl As DataTable = Me.DB.LayBangTheoTen(TbNames.thuchikhac, strError, "mathuchi = " & MaThuChi, , True)
            If Not IsNullOrEmpty(strError) Then strError = "Lỗi khi nạp dữ liệu thu chi khác: " & strError : GoTo klb_error
            If _tbl.Rows.Count > 0 Then
                ' With the "nothing entered" marker, both fields become null. Otherwise change =
                ' handed over − sotien. The values go to _rDortalorPhieu first and are then copied
                ' into the loaded table row.
                If _tienBnDua <> Int32.MinValue Then _rDortalorPhieu.Item("tienbndua") = _tienBnDua : _rDortalorPhieu.Item("tientralai") = _tienBnDua - _rDortalorPhieu.Item("sotien") Else _rDortalorPhieu.Item("tienbndua") = DBNull.Value : _rDortalorPhieu.Item("tientralai") = DBNull.Value
                _tbl.Rows(0).Item("tienbndua") = _rDortalorPhieu.Item("tienbndua")
                _tbl.Rows(0).Item("tientralai") = _rDortalorPhieu.Item("tientralai")
                Me.DB.CNDatatable(_tbl, TbNames.thuchikhac, strError, True)
                If Not IsNullOrEmpty(strError) Then strError = "Lỗi khi lưu tiền bệnh nhân đưa: " & strError : GoTo klb_error
            End If
        End If
' Both load and save errors jump here, so only one message is shown.
klb_error:
        If Not IsNullOrEmpty(strError) Then ErrorMessage(strError, , True)
    End Sub

#End Region

#Region "Sự kiện in cứng"

    Private Sub btnInPhieu_PrePrintAll(sender As Object, e As PrePrintAllEventArgs) Handles btnInPhieu.PrePrintAll
        _bQuyenInLan2 = False
        ' The whole print is cancelled unless the user has both the add right and the print right
        ' for this function.
        If Not CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, [ChucNang].Them, "", True) OrElse Not CheckQuyen(LoaiQuyen.ThuChiKhac, QuyenCS, [ChucNang].In, "", True) Then e.Cancel = True : Exit Sub
        ' A second paper print is allowed when bSdCpInPhThuNhaThuocLan2 is off or the user holds
        ' CpInPhieuThuNhaThuocLan2. ReportShowing reads this result.
        _bQuyenInLan2 = Not bSdCpInPhThuNhaThuocLan2 OrElse CheckQuyen(LoaiQuyen.ThuChiKhac, Quyens.CpInPhieuThuNhaThuocLan2)
    End Sub
    Private Sub btnInPhieu_PrePrint(sender As Object, ByRef e As ObjPrePrintEventArgs) Handles btnInPhieu.PrePrint
        ' A voucher already printed on paper needs a Yes in this dialog before printing goes on.
        ' Answering No cancels.
        If e.SoLanDaInGiay > 0 Then
            If MsgBox("Phiếu " & DisplayedText(MaLoaiTcKhac) & " đã được in ra giấy " & e.SoLanDaInGiay & " trước đó (Lần cuối vào " & e.NgayInGiayCuoi.ToString("dd/MM/yyyy HH:mm") & ")." & vbCrLf & "Bạn có chắc chắn muốn tiếp tục in?", _
                                       "", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            Else
                e.Cancel = True
            End If
        End If
    End Sub
    Private Sub btnInPhieu_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        ' mathuchi is the only report parameter supplied.
        e.Params.TrySetValue("mathuchi", MaThuChi, True)
    End Sub
    Private Sub btnInPhieu_ReportShowing(sender As Object, ByRef lstClsPrint As PrintResultList, ByRef cancel As Boolean) Handles btnInPhieu.ReportShowing
        For Each r As PrintResult In lstClsPrint
            If r.ClsPrint IsNot Nothing Then
                ' For each result past its first paper print, without the reprint right, a message
                ' naming the required right is attached to the result. The handler itself cancels
                ' nothing.
                If Not _bQuyenInLan2 AndAlso r.LanInGiay > 1 Then
                    r.ClsPrint.Msg = "Phiếu " & DisplayedText(MaLoaiTcKhac) & " đã được in ra giấy " & _
                                     r.SoLanDaInGiay & " trước đó (Lần cuối vào " & r.NgayInGiayCuoi.ToString("dd/MM/yyyy HH:mm") & ")." & vbCrLf & _
                                     "Bạn cần có quyền " & GetMemberName(Of String)(Function() Quyens.CpInPhieuThuNhaThuocLan2) & " để có thể in lại phiếu ra giấy."
                End If
            End If
        Next
    End Sub

#End Region

    Private Sub mnuResetThietLapCot_Click(sender As Object, e As EventArgs) Handles mnuResetThietLapCot.Click
        ' Restores the default column layout of the detail grid.
        _colBakCt.ResetColumns()
        MessageBox.Show("Reset thành công!!!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub cmsActionsCtGoi_Opening(sender As Object, e As CancelEventArgs) Handles cmsActionsCtGoi.Opening
        mnuTaiSaoChonGoi.Enabled = dtgChiTietGoi.CurrentRow IsNot Nothing
    End Sub
    Private Sub mnuTaiSaoChonGoi_Click(sender As Object, e As EventArgs) Handles mnuTaiSaoChonGoi.Click
        Dim strError As String = ""
        If dtgChiTietGoi.CurrentRow Is Nothing Then
            strError = "Không có dòng nào được chọn để xem"
        ElseIf ChkCoTheThaoTac(dtgChiTietGoi.CurrentRow.DataBoundItem.Row) Then
            MsgBox("Bạn có thể chọn gói này.", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        If Not IsNullOrEmpty(strError) Then ErrorMessage(strError, , True)
    End Sub

#Region "Frm NguonTien"

    Private Sub _frmNguonTien_FormClosed(sender As Object, e As FormClosedEventArgs) Handles _frmNguonTien.FormClosed
        ' Dropping the reference lets the next open create a new form. The moved flag is cleared
        ' so that form starts from default placement.
        _frmNguonTien = Nothing
        _frmNguonTienLocationChange = False
    End Sub
    Private Sub _frmNguonTien_Shown(sender As Object, e As EventArgs) Handles _frmNguonTien.Shown
        Dim strError As String = ""
        ' When adding, the child form gets -1 as its id, an empty number and trace key, and the
        ' current amount before Sua loads it.
        If AccessFlag = AcFlagThem Then
            _frmNguonTien._MaThuChi = -1
            _frmNguonTien.SoPhieu = ""
            _frmNguonTien._KeyLuuVet = ""
            _frmNguonTien.TienPhieu = TienPhieu
        End If

        _frmNguonTien.Sua(strError, False)
        SetCursor(Nothing)
        If Not IsNullOrEmpty(strError) Then ErrorMessage(strError, , True)

    End Sub
    Private Sub _frmNguonTien_SuaThietLap(sender As Object, e As CancelEventArgs) Handles _frmNguonTien.SuaThietLap
        Dim strError As String = ""
        ' Editing in the child form is refused unless this voucher may be edited. An error text of
        ' "$$$$" is not shown.
        e.Cancel = Not KiemTraTrangThaiSuaPhieu(strError, False)
        If Not e.Cancel Then _frmNguonTien.TienPhieu = TienPhieu
        If Not IsNullOrEmpty(strError) AndAlso strError <> "$$$$" Then ErrorMessage(strError, , True)
    End Sub
    Private Sub _frmNguonTien_LuuThietLap(sender As Object, e As CancelEventArgs) Handles _frmNguonTien.LuuThietLap
        ' While editing, the save is handed to this form's save button and the child's own save is
        ' cancelled. In view mode, the child saves only if the voucher may be saved.
        If Not IsViewMode Then
            Me.btnLuu.PerformClick()
            e.Cancel = True
        Else
            Dim strError As String = ""
            e.Cancel = Not KiemTraTrangThaiLuuPhieu(strError)
            If Not IsNullOrEmpty(strError) AndAlso strError <> "$$$$" Then ErrorMessage(strError, , True)
        End If
    End Sub
    Private Sub _frmNguonTien_LocationChanged(sender As Object, e As EventArgs) Handles _frmNguonTien.LocationChanged
        ' Only a user move, while the form is in normal state and away from its default bounds, is
        ' recorded as a location change.
        If _flgIgnore OrElse _frmNguonTien.WindowState <> FormWindowState.Normal OrElse _frmNguonTien.Bounds = _frmNguonTienDefRect Then Exit Sub
        _frmNguonTienLocationChange = True
    End Sub

#End Region

#Region "Cứng phiếu"

    Private Sub cmsDortalorPhieu_Opening(sender As Object, e As CancelEventArgs) Handles cmsDortalorPhieu.Opening
        'Xem lịch sử in giấy theo Công văn số: 3489/BHXH-GĐBHYT  Ngày: 05/01/2016 
        mnuXemLichSuInGiay.Visible = MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc AndAlso bLuuLsInGiayPhThuNhaThuoc
        ' These items are enabled only for a voucher that already has a MaThuChi.
        SetPropertySameValue("Enabled", MaThuChi <> Integer.MinValue, mnuXemAiLam, mnuXemLuuVet, mnuXemLichSuInGiay)
    End Sub

    Private Sub mnuXemAiLam_Click(sender As Object, e As EventArgs) Handles mnuXemAiLam.Click
        If _rDortalorPhieu Is Nothing Then Exit Sub
        ' When a tax employee name exists, both the voucher creator and the invoice issuer are
        ' shown. The issuer comes from aixuathd through LayAiLam, or falls back to tennvthue when
        ' aixuathd is null.
        If Not IsNullOrEmpty(_rDortalorPhieu("tennvthue")) Then
            Dim strAiLam As String = LayAiLam(CStr(If(_rDortalorPhieu Is Nothing, "", IsNullOrEmpty(_rDortalorPhieu("ailam").ToString, "Thông tin không tồn tại hoặc đã bị xóa."))))
            Dim strMsg As String = "*** Người lập phiếu:" & vbCrLf & strAiLam
            strMsg = strMsg & vbCrLf & "*** Người xuất hóa đơn lên thuế:" & vbCrLf & IsNullOrEmpty(If(IsDBNull(_rDortalorPhieu("aixuathd")), _rDortalorPhieu("tennvthue").ToString, LayAiLam(_rDortalorPhieu("aixuathd").ToString)), "Thông tin không tồn tại hoặc đã bị xóa.")
            MsgBox(strMsg, "Ai làm?", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            ShowAiLam(CStr(If(_rDortalorPhieu Is Nothing, "", IsNullOrEmpty(_rDortalorPhieu("ailam").ToString, "Thông tin không tồn tại hoặc đã bị xóa."))))
        End If
    End Sub
    Private Sub mnuXemLuuVet_Click(sender As Object, e As EventArgs) Handles mnuXemLuuVet.Click
        Dim frm As New LrHelperCore.frmLuuVetNguoiDung : frm.TenMenu_ = KeyLuuVet
        ' The wait cursor set here is reset by frmLuuVetNguoiDung_Shown. The form is disposed once
        ' the dialog closes.
        AddHandler frm.Shown, AddressOf frmLuuVetNguoiDung_Shown : SetCursor(Cursors.WaitCursor) : frm.ShowDialog(Me) : frm.Dispose()
    End Sub
    Private Sub mnuXemLichSuInGiay_Click(sender As Object, e As EventArgs) Handles mnuXemLichSuInGiay.Click
        btnInPhieu.HienLichSuInGiay()
    End Sub

#End Region

    Private Sub expCheck_RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs) Handles expCheck.RowCanCheckNeeded
        ' A row may be checked only if ChkCoTheThaoTac allows it.
        e.Actived = ChkCoTheThaoTac(e.DataRow)
    End Sub

    Private Sub expCheck_CheckStateChanged(sender As Object, column As DataGridViewCheckBoxColumn) Handles expCheck.CheckStateChanged
        If _flgIgnore Then Exit Sub
        If Not IsViewMode Then
            ' While editing, totals are recomputed, and for these four voucher types the voucher
            ' header is updated too.
            UpdateTongTien()
            Select Case MaLoaiTcKhac
                Case MaLoaiTcKhacs.ChiTamUngHoanUng, MaLoaiTcKhacs.QuyetToanChiTamUng, MaLoaiTcKhacs.ThuGoiThaiSan, _
                    MaLoaiTcKhacs.ChiGoiThaiSan
                    UpdateDortalorPhieu()
            End Select
        End If
        Dim arKCBs() As String = Nothing
        If SrcChiTiet Is Nothing OrElse Not SrcChiTiet.Columns.Contains("makcb") Then
            arKCBs = {}
        Else
            ' Takes the distinct makcb of checked rows that are Unchanged. _maKCB is set only if
            ' exactly one value remains: two rows with the same makcb give that code, and two
            ' different codes give "". Patient details are then reloaded.
            arKCBs = (From d As DataRow In SrcChiTiet Where d.RowState = DataRowState.Unchanged AndAlso CBool(d("chon")) Select CStr(d("makcb"))).Distinct.ToArray
        End If
        _maKCB = If(arKCBs.Count = 1, arKCBs(0), "")
        ReLoad(Datas.ThongTinHC, True)
    End Sub

    Private Sub expCheck_RowCheckChanged(sender As Object, e As RowCheckChangeEventArgs) Handles expCheck.RowCheckChanged
        If _flgIgnore Then Exit Sub
        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuGoiThaiSan, MaLoaiTcKhacs.ChiGoiThaiSan
                Dim drChange As DataRow = e.DataRow
                ' For maternity package vouchers, each row check change is passed on with the
                ' row's new chon value.
                UpdateChonGoiThaiSan(drChange, CBool(drChange("chon")))
        End Select
    End Sub

#Region "Sự kiện datatgridview thẻ"

    Private Sub dtgChiTietGoi_EditingControlShowing(sender As Object, e As DataGridViewEditingControlShowingEventArgs) Handles dtgChiTietGoi.EditingControlShowing
        ' Only the amount column's editor is kept. CellEndEdit releases it.
        If dtgChiTietGoi.CurrentCell.ColumnIndex = dtcSoTienGoi.Index Then _ctrEditingSoTien = CType(e.Control, TextBox)
    End Sub
    Private Sub dtgChiTietGoi_CellEndEdit(sender As Object, e As DataGridViewCellEventArgs) Handles dtgChiTietGoi.CellEndEdit
        _ctrEditingSoTien = Nothing
    End Sub

#End Region



    ''' <summary>The audit window is shown: the wait cursor set before opening it ends.</summary>
    Private Sub frmLuuVetNguoiDung_Shown(ByVal sender As Object, ByVal e As EventArgs)
        SetCursor(Cursors.Default)
    End Sub
End Class
