' Routes keyboard shortcuts and the form's control events for a screen built on several bound
' grids: dgvXP, dgvTL, dgvCP and dgvKhoa. Entering a dgvKhoa cell makes that cell's record the
' shared row oKP_ and fills cboNgayLapPhieu with the dates found in oDtCP_. Changing the date then
' filters dgvCP and recomputes every group-header total and txtCongPhieu. F7 deletes the current
' dgvTL or dgvCP row and repeats the same total update for that row's group. The flag bDangNap_ is
' raised around programmatic changes so that the change handlers they trigger return early.
Imports LrEnums.EControlAction
Imports LrSystemCore
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ThongBao
Imports LrThietLap
Imports LrHelperCore

Partial Public Class frmTinhGiuongTuDong
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A TextBox whose Tag holds a uc_NhapNhieuDong gets the key first, and a True result consumes
    ''' the key before any form shortcut is checked.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        If TypeOf Me.ActiveControl Is TextBox Then
            If Me.ActiveControl.Tag IsNot Nothing AndAlso TypeOf (Me.ActiveControl.Tag) Is uc_NhapNhieuDong Then
                Dim UcTextbox As uc_NhapNhieuDong = CType(Me.ActiveControl.Tag, uc_NhapNhieuDong)

                If UcTextbox.ControlProcessCmdKey(msg, keyData) Then
                    Return True
                End If
            End If
        End If

        ' ******************************************************************************************************
        Dim WParam As Integer = msg.WParam.ToInt32
        ' Masking WParam to its low 16 bits gives the bare key code, so F2, F5, F6 and F7 fire
        ' whatever modifier is held; only F12 tests ModifierKeys itself.
        Dim KeyCode As Keys = CType(WParam And &HFFFF, Keys)

        Select Case KeyCode
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F5
                btnTaiLai.PerformClick()
                Return True
            Case Keys.F6
                btnTinhToan.PerformClick()
                Return True
            Case Keys.F7
                ' The dgvTL branch needs the settings panel shown and the focused grid to be
                ' dgvTL; otherwise F7 acts on the current dgvCP row, if there is one.
                If pnThietLap.Visible AndAlso ModHieuCom.LayDieuKhienLuoi(Me.ActiveControl) Is dgvTL AndAlso dgvTL.CurrentRow IsNot Nothing AndAlso dgvTL.CurrentRow.DataBoundItem IsNot Nothing Then
                    Dim drDong As DataRow = CType(dgvTL.CurrentRow.DataBoundItem, DataRowView).Row

                    ' Rows whose mathietlap is 1 or less cannot be deleted, and the key is
                    ' consumed with message 53008.
                    If drDong("mathietlap") <= 1 Then
                        ThongBao.Hien(53008)
                        Return True
                    End If

                    ' Choosing Cancel leaves the row in place but still swallows F7.
                    If ThongBao.Hien(53009, drDong("tenkhoan").ToString & "-" & drDong("tenhh").ToString) = MsgBoxResult.Cancel Then Return True

                    drDong.Delete()
                    bThemTL_ = False : bSuaTL_ = False
                ElseIf dgvCP.CurrentRow IsNot Nothing AndAlso dgvCP.CurrentRow.DataBoundItem IsNot Nothing Then
                    Dim drDong As DataRow = CType(dgvCP.CurrentRow.DataBoundItem, DataRowView).Row

                    If ThongBao.Hien(52246, drDong("mahh").ToString & "-" & drDong("tenhh").ToString) = MsgBoxResult.Cancel Then Return True

                    ' The group number is read before Delete, because a deleted DataRow's current
                    ' values can no longer be read.
                    Dim iThuTuMaKhoan As Integer = drDong("thutumakhoan").ToString
                    drDong.Delete()
                    bThem_ = False : bSua_ = False

                    ' When no date is selected, this fixed string is put into the date clause of
                    ' the filters below.
                    Dim sNgay_GR As String = "99/99/9999 99:99"

                    If cboNgayLapPhieu.SelectedValue IsNot Nothing Then sNgay_GR = cboNgayLapPhieu.SelectedValue

                    oGridGrouper.IgnoreSourceChanging = True

                    ' With chkKhongThemChiPhi checked, the date clause becomes '{2}' = '{2}',
                    ' which is always true, so the date is ignored while the placeholders keep
                    ' their positions; unchecked, madieutri 7 and group 3 give "mathanhtoan = 7
                    ' AND thutumakhoan = 3 AND <header column> = 0 AND ngay = '<date>'".
                    Dim sFilter_CP As String = "mathanhtoan = {0} AND thutumakhoan = {1} AND " & ColGrNames.IsGroupHeader & " = 0 AND " & If(chkKhongThemChiPhi.Checked, "'{2}' = '{2}'", "ngay = '{2}'")
                    Dim sFilterGroup2_CP As String = "mathanhtoan = {0} AND " & ColGrNames.IsGroupHeader & " = 0 AND " & If(chkKhongThemChiPhi.Checked, "'{1}' = '{1}'", "ngay = '{1}'")

                    ' Only the header row of the deleted row's group is refreshed; its thanhtien
                    ' becomes the sum of that group's non-header rows, and the row just deleted is
                    ' no longer counted.
                    Dim drsGroup As DataRow() = oDtCP_.Select(ColGrNames.IsGroupHeader & " = 1 AND thutumakhoan = " & CStr(iThuTuMaKhoan))

                    If drsGroup.Length <> 0 Then
                        drsGroup(0).Item("thanhtien") = oDtCP_.Compute("SUM(thanhtien)", String.Format(sFilter_CP, oKP_("madieutri"), iThuTuMaKhoan, sNgay_GR))
                    End If

                    oGridGrouper.IgnoreSourceChanging = False

                    ' The form total adds up every non-header row of the current treatment under
                    ' the same date rule, across all groups.
                    txtCongPhieu.Text = ModHieuSys.FormatNumber(oDtCP_.Compute("SUM(thanhtien)", String.Format(sFilterGroup2_CP, oKP_("madieutri"), sNgay_GR)), iDinhDangThanhTien_)
                End If

                Return True
            Case Keys.F11
                ' The translation dialog is disposed after it closes, and the form's texts are
                ' reapplied only when it returns OK.
                Dim frm As frmDichThuat = New frmDichThuat(Me)

                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me)
                End If
                frm.Dispose()

                Return True
            Case Keys.F12
                ' Ctrl+F12 saves the layout of whichever grid holds focus, with dgvCP as the
                ' fallback; F12 without Ctrl falls through to the base handling.
                If ModifierKeys = Keys.Control Then
                    If ModHieuCom.LayDieuKhienLuoi(Me.ActiveControl) Is dgvXP Then
                        ModHieuCom.CapNhatDinhDang(dgvXP, oDtXP_, Me.Name & "_" & dgvXP.Name, sDinhDangXP_)

                    ElseIf ModHieuCom.LayDieuKhienLuoi(Me.ActiveControl) Is dgvTL Then
                        ModHieuCom.CapNhatDinhDang(dgvTL, oDtTL_, Me.Name & "_" & dgvTL.Name, sDinhDangTL_)

                    Else
                        ModHieuCom.CapNhatDinhDang(dgvCP, oDtCP_, Me.Name & "_" & dgvCP.Name, sDinhDangCP_)
                    End If
                    Return True
                End If
            Case Keys.Escape
                ' When Huy() returns True the form stays open; otherwise DialogResult Cancel
                ' closes the modal form.
                If Huy() Then Return True

                Me.DialogResult = Windows.Forms.DialogResult.Cancel

                Return True
        End Select
        ' ******************************************************************************************************
        If ModifierKeys = Keys.None Then
            ' Enter moves focus like Tab on every control except buttons, so buttons still click
            ' on Enter.
            If KeyCode = Keys.Enter AndAlso Not (TypeOf Me.ActiveControl Is Button) Then
                ' Cho phep phim enter thay the phim tab
                Me.ProcessDialogKey(Keys.Tab)

                Return True
            End If

            ' Right and Left only move the caret in a plain TextBox or LrTextBox, matched by exact
            ' type; in any other focused control they move focus forward or back.
            If KeyCode = Keys.Right Then
                ' Typed as Object so that SelectionStart and SelectionLength are reached by late
                ' binding on either textbox type.
                Dim txtBoxKeys As Object = Me.ActiveControl

                If txtBoxKeys.GetType Is GetType(TextBox) OrElse txtBoxKeys.GetType Is GetType(LrTextBox) Then
                    ' At the end of the text with nothing selected, Right leaves the box, just as
                    ' Tab would.
                    If txtBoxKeys.SelectionStart = txtBoxKeys.Text.Length AndAlso txtBoxKeys.SelectionLength = 0 Then
                        Me.ProcessDialogKey(Keys.Tab)
                    ElseIf txtBoxKeys.SelectionLength <> 0 Then
                        ' With a selection, the caret moves to its end; for example start 2,
                        ' length 3 puts it at 5.
                        txtBoxKeys.SelectionStart = txtBoxKeys.SelectionStart + txtBoxKeys.SelectionLength
                        txtBoxKeys.SelectionLength = 0
                    Else
                        txtBoxKeys.SelectionStart += 1
                    End If

                Else
                    Me.ProcessDialogKey(Keys.Tab)
                End If

                Return True
            ElseIf KeyCode = Keys.Left Then
                Dim txtBoxKeys As Object = Me.ActiveControl

                If txtBoxKeys.GetType Is GetType(TextBox) OrElse txtBoxKeys.GetType Is GetType(LrTextBox) Then
                    If txtBoxKeys.SelectionStart = 0 AndAlso txtBoxKeys.SelectionLength = 0 Then
                        ' Keys.Tab is 9 and Keys.Back is 8, so Tab Or Back is still 9, and the
                        ' value sent is Shift+Tab, which moves focus to the previous control.
                        Me.ProcessDialogKey(Keys.Tab Or Keys.Back Or Keys.Shift)
                    ElseIf txtBoxKeys.SelectionLength <> 0 Then
                        ' With a selection, Left clears it and puts the caret one place before its
                        ' start; start 2 and length 3 give 1, and start 0 stays at 0.
                        txtBoxKeys.SelectionStart = Math.Max(0, txtBoxKeys.SelectionStart - 1)
                        txtBoxKeys.SelectionLength = 0
                    Else
                        txtBoxKeys.SelectionStart = Math.Max(0, txtBoxKeys.SelectionStart - 1)
                    End If

                Else
                    Me.ProcessDialogKey(Keys.Tab Or Keys.Back Or Keys.Shift)
                End If

                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub frmTinhGiuongTuDong_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Nothing is loaded in the designer.
        If ModSystem.CheDoThietKe() Then Exit Sub

        Me.Icon = PhienBan.IcoLogo(PhienBan.iDoiTac)
        pnTieuDe1.BackColor = cColorTitle_ : lblTieuDe1.ForeColor = cColorTextTitle_
        pnTieuDe2.BackColor = cColorTitle_ : lblTieuDe2.ForeColor = cColorTextTitle_

        ModChung.GetDefChecked(chkTatCa)

        ' Each grid's saved layout is read under the key "<form name>_<grid name>", the same key
        ' that Ctrl+F12 writes.
        ModHieuCom.LayDinhDangLuoi(Me.Name & "_" & dgvXP.Name, sDinhDangXP_)
        ModHieuCom.LayDinhDangLuoi(Me.Name & "_" & dgvCP.Name, sDinhDangCP_)
        ModHieuCom.LayDinhDangLuoi(Me.Name & "_" & dgvTL.Name, sDinhDangTL_)

        ' The checkbox handler is run once so the checkbox's starting state takes effect before
        ' any data is shown.
        chkKhongThemChiPhi_CheckedChanged(chkKhongThemChiPhi, New EventArgs)

        CuaSo.Dich(Me)

        NutBam("1113")

        ' The table is keyed on makcb, so txtMaKCB_Validating can use Rows.Find to skip codes
        ' already added; it is the data list of txtMaKCB.
        oDtBN_ = New DataTable
        oDtBN_.Columns.Add("ct", GetType(Int32))
        oDtBN_.Columns.Add("makcb", GetType(String))
        oDtBN_.Columns.Add("hoten", GetType(String))
        oDtBN_.Columns.Add("tenphai", GetType(String))
        oDtBN_.Columns.Add("matuyendangky", GetType(Int32))
        oDtBN_.Columns.Add("ngaydk", GetType(DateTime))
        oDtBN_.Columns.Add("kegia0", GetType(Boolean))
        oDtBN_.Columns.Add("cothe", GetType(Boolean))
        oDtBN_.PrimaryKey = New DataColumn() {oDtBN_.Columns("makcb")}
        txtMaKCB.LrDuLieu = oDtBN_

        ' bDangNap_ is cleared here, before the first lookup and reload, so those calls run their
        ' handlers in full.
        bDangNap_ = False

        txtNgayRaVien.Value = ModLinhHel.Now

        ' Passing Cancel already True skips the "text unchanged" shortcut, so a non-empty code is
        ' always looked up here.
        txtMaKCB_Validating(txtMaKCB, New System.ComponentModel.CancelEventArgs(True))
        btnTaiLai.PerformClick()
    End Sub

    Private Sub txtMaNV_ValueChanged(ByVal sender As System.Object, ByVal e As LrTextBoxValueChangedEventArgs) Handles txtMaNV.ValueChanged
        ' The values go into the shared row oKP_, so nothing is written while loading or before a
        ' dgvKhoa cell has set oKP_.
        If bDangNap_ OrElse oKP_ Is Nothing Then Exit Sub
        oKP_("manv") = txtMaNV.Tag
        oKP_("tennv") = txtMaNV.Text
    End Sub

    Private Sub txtMaNV_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMaNV.Validating
        ' A DBNull Tag means no valid entry, and focus is kept on the box after message 51004.
        If ModGiapSys.IsDBNull(txtMaNV.Tag) Then
            ModHieuCom.DuaRaThongBao(Me, txtMaNV, ThongBao.NoiDung(51004, LayNhan(lblMaNv)))
            e.Cancel = True
        End If
    End Sub

    Private Sub chkTatCa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTatCa.CheckedChanged
        If bDangNap_ Then Exit Sub

        ModChung.SetDefChecked(sender)
    End Sub

    Private Sub dgvXP_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvXP.CellDoubleClick
        ' A double-click on the dgvcchon header sets every row, including rows filtered out of the
        ' view, to the opposite of the first visible row's value; if the view is empty, all rows
        ' become False.
        If e.ColumnIndex <> -1 AndAlso dgvXP.Columns(e.ColumnIndex).Name = "dgvcchon" AndAlso e.RowIndex = -1 Then

            Dim bChon_ As Boolean = False

            If oDtXP_.DefaultView.Count <> 0 Then
                bChon_ = Not ValBoolean(oDtXP_.DefaultView.Item(0)("chon"))
            End If

            For Each dr As DataRow In oDtXP_.Rows
                dr("chon") = bChon_
            Next
        End If
    End Sub

    Private Sub dgvXP_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvXP.CellClick
        If e.ColumnIndex <> -1 AndAlso dgvXP.Columns(e.ColumnIndex).Name = "dgvcchon" AndAlso e.RowIndex <> -1 Then
            Dim drDong As DataRow = CType(dgvXP.CurrentRow.DataBoundItem, DataRowView).Row
            drDong("chon") = Not drDong("chon")
        End If
    End Sub

#Region "Txt * Btt Xu ly "
    Private Sub txtMaKCB_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtMaKCB.Validating
        ' Empty text, or unchanged text on a normal validation, puts sMakcbLink back in the box;
        ' the lookup then goes ahead only if sMakcbLink is non-empty and no name is shown yet.
        If txtMaKCB.Text = "" OrElse (Not e.Cancel AndAlso txtMaKCB.Text.Equals(txtMaKCB.Tag)) Then
            txtMaKCB.LrDangNap = True
            txtMaKCB.Text = sMakcbLink
            txtMaKCB.Tag = sMakcbLink
            txtMaKCB.LrDangNap = False

            If sMakcbLink = "" OrElse Not txtHoTen.Text.Trim = "" Then
                Exit Sub
            End If
        End If

        ' A Nothing result leaves the box and the fields unchanged.
        Dim drDong As DataRow = LayBenhNhan()

        If drDong Is Nothing Then Exit Sub

        ' The record is added to oDtBN_ only when its makcb is not there yet, so repeated lookups
        ' never add duplicates.
        Dim drBN As DataRow = oDtBN_.Rows.Find(drDong("makcb").ToString)
        If drBN Is Nothing Then
            drBN = oDtBN_.NewRow
            drBN("ct") = drDong("ct").ToString
            drBN("makcb") = drDong("makcb").ToString
            drBN("hoten") = drDong("hoten").ToString
            drBN("tenphai") = drDong("tenphai").ToString
            drBN("matuyendangky") = drDong("matuyendangky")
            drBN("ngaydk") = drDong("ngaydk").ToString
            drBN("kegia0") = ValBoolean(drDong("kegia0"))
            drBN("cothe") = ValBoolean(drDong("cothe"))

            oDtBN_.Rows.Add(drBN)
        End If

        ' sMakcbLink remembers the last code found and is restored when the box is later emptied.
        sMakcbLink = drDong("makcb").ToString

        ' The writes below are wrapped between LrDangNap True and False, the same way the restore
        ' above is wrapped.
        txtMaKCB.LrDangNap = True

        lblMaKcb.Tag = drDong("ct")
        txtMaKCB.Text = drDong("makcb").ToString
        txtMaKCB.Tag = drDong("makcb").ToString

        txtHoTen.Text = drDong("hoten").ToString
        txtTenPhai.Text = drDong("tenphai").ToString
        txtMaKCB.LrGiaTri(False) = txtMaKCB.Tag
        txtMaKCB.LrDangSua = False

        txtMaKCB.LrDangNap = False

        sMaKcb_ = txtMaKCB.Tag
    End Sub

    Private Sub txtMaKCB_ValueChanged(ByVal sender As System.Object, ByVal e As LrTextBoxValueChangedEventArgs) Handles txtMaKCB.ValueChanged
        ' Each new value forces a lookup by passing Cancel True, and then selects the text for the
        ' next entry.
        txtMaKCB_Validating(txtMaKCB, New System.ComponentModel.CancelEventArgs(True))

        txtMaKCB.SelectAll()
    End Sub

#End Region

    Private Sub dgvKhoa_CellEnter(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvKhoa.CellEnter
        If ModSystem.CheDoThietKe() OrElse bDangNap_ OrElse dgvKhoa.LrDangVaoO Then Exit Sub

        Dim Ct As DataGridViewLrTextBoxCell = CType(dgvKhoa.CurrentCell, DataGridViewLrTextBoxCell)
        Dim drDong As DataRow = Ct.LrBanGhiMR

        ' oKP_ is the record behind the entered cell, and later edits of txtMaNV, F7 and the date
        ' filter all work on it.
        oKP_ = drDong

        Me.Cursor = Cursors.WaitCursor
        ' With bDangNap_ raised, the txtMaNV, hsKhoa and date ValueChanged events caused by the
        ' assignments below return early; the single refresh is made by the explicit call at the
        ' end.
        bDangNap_ = True

        txtMaNV.LrGiaTri(False) = oKP_("manv").ToString
        hsKhoa.Value = dgvKhoa.CurrentCell.ColumnIndex

        ' Lấy danh sách ngày lập phiếu
        Dim dt As DataTable = oDtCP_.Copy
        ' A copy is filtered so that oDtCP_'s own DefaultView, which drives dgvCP, is not
        ' disturbed; non-bold rows of this treatment with a date are sorted by ngaysx.
        dt.DefaultView.RowFilter = "bold = 0 And mathanhtoan = " & oKP_("madieutri") & " And ngay <> ''"
        dt.DefaultView.Sort = "ngaysx"

        ' ToTable with distinct True keeps one row per date, so rows dated a, a and b give two
        ' entries in sort order.
        dt = dt.DefaultView.ToTable("ngaylapphieu", True, "ngay")
        cboNgayLapPhieu.DisplayMember = "ngay"
        cboNgayLapPhieu.ValueMember = "ngay"
        cboNgayLapPhieu.DataSource = dt

        ' With no dates, nothing is selected, and the refresh falls back to the fixed date string.
        If dt.Rows.Count <> 0 Then cboNgayLapPhieu.SelectedIndex = 0

        bDangNap_ = False
        Me.Cursor = Cursors.Default

        cboNgayLapPhieu_ValueChanged(cboNgayLapPhieu, New LrComboBoxValueChangedEventArgs(LrComboBoxChangedType.TextChanged))
    End Sub


    Private Sub hsKhoa_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsKhoa.ValueChanged
        If ModSystem.CheDoThietKe() OrElse bDangNap_ OrElse dgvKhoa.Columns.Count = 0 Then Exit Sub

        Me.ActiveControl = dgvKhoa
        ' The scrollbar value is used as the column index, and focus moves to row 0 of that
        ' column.
        dgvKhoa.CurrentCell = dgvKhoa.Item(hsKhoa.Value, 0)
    End Sub

    Private Sub cboNgayLapPhieu_ValueChanged(ByVal sender As Object, ByVal e As LrComboBoxValueChangedEventArgs) Handles cboNgayLapPhieu.ValueChanged
        If bDangNap_ Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        Dim sNgay_GR As String = "99/99/9999 99:99"

        If cboNgayLapPhieu.SelectedValue IsNot Nothing Then sNgay_GR = cboNgayLapPhieu.SelectedValue

        bDangNap_ = True

        ' Chi phi
        Dim sFilter_CP As String = "bold = 0 AND mathanhtoan = " & oKP_("madieutri")

        ' Checking chkKhongThemChiPhi drops the date condition, so dgvCP shows every date of the
        ' treatment.
        If Not chkKhongThemChiPhi.Checked Then
            sFilter_CP &= " AND ngay = '" & sNgay_GR & "'"
        End If

        oDtCP_.DefaultView.RowFilter = sFilter_CP

        dgvCP.DataSource = oDtCP_

        bDangNap_ = False

        sFilter_CP = "mathanhtoan = {0} AND " & ColGrNames.IsGroupHeader & " = 0 AND " & If(chkKhongThemChiPhi.Checked, "'{1}' = '{1}'", "ngay = '{1}'")

        oGridGrouper.IgnoreSourceChanging = True

        ' Every header row in the table is recomputed, and each sum is limited to the current
        ' treatment, the date rule and that header's thutumakhoan.
        For Each drGroup As DataRow In oDtCP_.Select(ColGrNames.IsGroupHeader & " = 1")
            drGroup.Item("thanhtien") = oDtCP_.Compute("SUM(thanhtien)",
                                                       String.Format(sFilter_CP & " AND thutumakhoan = {2}",
                                                                     oKP_("madieutri"), sNgay_GR, drGroup.Item("thutumakhoan")))
        Next

        oGridGrouper.IgnoreSourceChanging = False

        txtCongPhieu.Text = ModHieuSys.FormatNumber(oDtCP_.Compute("SUM(thanhtien)", String.Format(sFilter_CP, oKP_("madieutri"), sNgay_GR)), iDinhDangThanhTien_)

        Me.Cursor = Cursors.Default
    End Sub
End Class
