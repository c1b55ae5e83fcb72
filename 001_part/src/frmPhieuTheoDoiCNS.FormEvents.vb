' Event handlers for the vital-signs tracking form: keyboard dispatch, loading, reacting to
' patient, department and date changes, and owner-drawn colour lists. ProcessCmdKey maps function
' keys to the form's buttons and to grid actions, and turns Enter and the arrow keys into focus
' moves. Load restores settings, grid layouts and label captions, then loads the patient and the
' records. Patient, department and date changes all reload with LayTheoDoi and redraw the chart
' into oBitmap_ with VeBieuDo. The flag bDangNap_ is shared by these handlers: while it is set
' they skip their reloads. The flags bThem_ and bSua_ mark an add or edit in progress, which
' blocks row browsing and changes what Escape does.
Imports LrSystemCore
Imports LrHelperCore
Imports LrHelperCore.uc_HanhChinh

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Returning True consumes the key. Keys not handled in the Select fall through to the Alt and
    ''' no-modifier checks and then to base processing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' keyData includes Ctrl, Shift and Alt, so Ctrl+F2 does not save and Alt+F4 goes to base
        ' processing; the Ctrl shortcuts have cases of their own.
        Select Case keyData
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F3
                btnThem.PerformClick()
                Return True
            Case Keys.F4
                ' When the list grid has focus, focus moves to the date box with its text selected
                ' before the edit starts, so editing does not begin inside the list grid.
                If ActiveControl Is dgvDS Then
                    ActiveControl = txtNgay
                    txtNgay.SelectAll()
                End If
                btnSua.PerformClick()
                Return True
            Case Keys.F7
                ' The grid returned by LayDieuKhienLuoi for the focused control picks which detail
                ' table loses a row. If it is neither grid, nothing is deleted but the key is
                ' still consumed.
                If ModHieuCom.LayDieuKhienLuoi(ActiveControl) Is dgvTD Then
                    ptbXoaTD_Click(ptbXoaTD, New System.EventArgs())
                ElseIf ModHieuCom.LayDieuKhienLuoi(ActiveControl) Is dgvGC Then
                    ptbXoaGC_Click(ptbXoaGC, New System.EventArgs())
                End If
                Return True
            Case Keys.F8
                btnXoa.PerformClick()
                Return True
            Case Keys.F9
                btnInPhieu.PerformClick()
                Return True
            Case Keys.F11
                ' On OK the form text is reapplied with CuaSo.Dich and the buttons are reset with
                ' NutBam, the same two calls Load makes. The dialog is disposed on either result.
                Dim go As New frmDichThuat(Me, "")
                If go.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                    NutBam("1122223")
                End If
                go.Dispose()
                Return True
            Case Keys.Control Or Keys.F12
                ' ModifierKeys reads the live keyboard state. If it is not exactly Ctrl, no Return
                ' is reached and the key goes on to the later checks.
                If Control.ModifierKeys = Keys.Control Then
                    If ModHieuCom.LayDieuKhienLuoi(ActiveControl) Is dgvTD Then
                        ' Each grid is saved with its table, its stored format string and the key
                        ' form name plus "_" plus grid name, which is the key LayDinhDangLuoi
                        ' reads in Load. Only the two detail grids call HienDieuKhien afterwards.
                        ' Any other focused control saves the list grid dgvDS.
                        ModHieuCom.CapNhatDinhDang(dgvTD, oDtTD_, Name & "_" & dgvTD.Name, sDinhDangTD_, 0UI, "dgvc", True)
                        HienDieuKhien()
                    ElseIf ModHieuCom.LayDieuKhienLuoi(ActiveControl) Is dgvGC Then
                        ModHieuCom.CapNhatDinhDang(dgvGC, oDtGC_, Name & "_" & dgvGC.Name, sDinhDangGC_, 0UI, "dgvc", True)
                        HienDieuKhien()
                    ElseIf ModHieuCom.LayDieuKhienLuoi(ActiveControl) Is dgvKhaiBaoHD Then
                        ModHieuCom.CapNhatDinhDang(dgvKhaiBaoHD, oDtKBHD_, Name & "_" & dgvKhaiBaoHD.Name, sDinhDangKBHD_, 0UI, "dgvc", True)
                    ElseIf ModHieuCom.LayDieuKhienLuoi(ActiveControl) Is dgvHD Then
                        ModHieuCom.CapNhatDinhDang(dgvHD, oDtHD_, Name & "_" & dgvHD.Name, sDinhDangHD_, 0UI, "dgvc", True)
                    ElseIf ModHieuCom.LayDieuKhienLuoi(ActiveControl) Is dtgQuyUoc Then
                        ModHieuCom.CapNhatDinhDang(dtgQuyUoc, oDtDSQU_, Name & "_" & dtgQuyUoc.Name, sDinhDangQU_, 0UI, "dgvc", True)
                    Else
                        ModHieuCom.CapNhatDinhDang(dgvDS, oDtDS_, Name & "_" & dgvDS.Name, sDinhDangDS_, 0UI, "dgvc", True)
                    End If
                    Return True
                End If
            Case Keys.Escape
                ' Uncommitted cell edits in both detail grids are cancelled and their tables
                ' rolled back before stepping back one level: first detail add/edit mode, then
                ' record add/edit through Huy, and only when nothing is being edited does the form
                ' close.
                dgvGC.CancelEdit()
                dgvTD.CancelEdit()
                oDtGC_.RejectChanges()
                oDtTD_.RejectChanges()
                If bThemCT_ OrElse bSuaCT_ Then
                    ' bDangNap_ is held while the detail flags are reset, so handlers that check
                    ' it ignore any events raised in between.
                    bDangNap_ = True
                    bThemCT_ = False
                    bSuaCT_ = False
                    bDangNap_ = False
                ElseIf bThem_ OrElse bSua_ Then
                    Huy()
                Else
                    Close()
                End If
                Return True
            Case Keys.Control Or Keys.Oemplus
                If Control.ModifierKeys = Keys.Control Then
                    ' Ctrl+plus zooms in and Ctrl+minus zooms out. Without exactly Ctrl held, the
                    ' key falls through like the Ctrl+F12 case.
                    ZoomX(True)
                    Return True
                End If
            Case Keys.Control Or Keys.OemMinus
                If Control.ModifierKeys = Keys.Control Then
                    ZoomX(False)
                    Return True
                End If
        End Select
        If Control.ModifierKeys = Keys.Alt Then
            ' The low 16 bits of WParam hold the key code without modifiers. For example, 0x25
            ' masks to Keys.Left. Tab moves stop at the first and last page, but the key is
            ' consumed either way, and only when ViTriTrang is not -1.
            If CType(msg.WParam.ToInt32() And 65535, Keys) = Keys.Left AndAlso ViTriTrang() <> -1 Then
                If tabNhapLieu.SelectedIndex > 0 Then
                    tabNhapLieu.SelectedIndex -= 1
                End If
                Return True
            ElseIf CType(msg.WParam.ToInt32() And 65535, Keys) = Keys.Right AndAlso ViTriTrang() <> -1 Then
                If tabNhapLieu.SelectedIndex < tabNhapLieu.TabCount - 1 Then
                    tabNhapLieu.SelectedIndex += 1
                End If
                Return True
            End If
        End If
        If Control.ModifierKeys = Keys.None Then
            ' Enter acts as Tab except on a button, where base processing lets the button click.
            ' If the tab move lands on a TabControl, the page-change handler is called directly.
            If CType(msg.WParam.ToInt32() And 65535, Keys) = Keys.Enter Then
                If Not TypeOf ActiveControl Is Button Then
                    ProcessDialogKey(Keys.Tab)
                    If TypeOf ActiveControl Is TabControl Then
                        tabNhapLieu_SelectedIndexChanged(tabNhapLieu, New System.EventArgs())
                    End If
                    Return True
                End If
            ElseIf CType(msg.WParam.ToInt32() And 65535, Keys) = Keys.Right Then
                ' ActiveControl is late-bound through CObj. The exact-type test means only TextBox
                ' and LrTextBox get caret handling, while subclasses and other controls just move
                ' to the next control.
                With CObj(ActiveControl)
                    If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                        ' At the end of the text with nothing selected, Right leaves the box.
                        ' Otherwise it collapses a selection or moves one character.
                        If .SelectionStart = .Text.Length AndAlso .SelectionLength = 0 Then
                            ProcessDialogKey(Keys.Tab)
                        ElseIf .SelectionLength <> 0 Then
                            ' The caret goes to the end of the selection. With start 1 and
                            ' length 2 it lands at 3.
                            .SelectionStart = .SelectionStart + .SelectionLength
                            .SelectionLength = 0
                        Else
                            .SelectionStart += 1
                        End If
                    Else
                        ProcessDialogKey(Keys.Tab)
                    End If
                End With
                Return True
            ElseIf CType(msg.WParam.ToInt32() And 65535, Keys) = Keys.Left Then
                With CObj(ActiveControl)
                    If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                        ' Left mirrors Right. At position 0 with nothing selected it moves back
                        ' with Shift+Tab. With a selection the caret goes one left of the
                        ' selection start, so start 3 with length 2 lands at 2. Math.Max keeps it
                        ' at 0, so start 0 with length 4 stays at 0.
                        If .SelectionStart = 0 AndAlso .SelectionLength = 0 Then
                            ProcessDialogKey(Keys.Tab Or Keys.Shift)
                        ElseIf .SelectionLength <> 0 Then
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                            .SelectionLength = 0
                        Else
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                        End If
                    Else
                        ProcessDialogKey(Keys.Tab Or Keys.Shift)
                    End If
                End With
                Return True
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' Only outside add/edit mode: when the patient shown in ucHC differs from LrMaKcb, the patient
    ''' is reloaded and the chart redrawn, which keeps the header in step with a LrMaKcb changed
    ''' while the form was inactive.
    ''' </summary>
    Protected Overrides Sub OnActivated(e As System.EventArgs)
        MyBase.OnActivated(e)
        If bThem_ = False AndAlso bSua_ = False Then
            If ucHC.LrMaKCB <> LrMaKcb Then
                ucHC.NapBenhNhan(LrMaKcb, 0L, 0L)
                oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
            End If
        End If
    End Sub

    Private Sub frmPhieuTheoDoiChucNangSong_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' In the designer nothing is loaded.
        If CheDoThietKe() Then Exit Sub
        Icon = LrSystemCore.PhienBan.IcoLogo(LrSystemCore.PhienBan.iDoiTac)
        txtSCSoNgay.Text = LrSystemCore.ModThietLap.iSoNgaySaoChep_
        pnTieuDe.BackColor = LrHelperCore.ModDorrolioHel.cColorTitle
        lblTuNgay.ForeColor = LrHelperCore.ModDorrolioHel.cColorTextTitle
        lblDenNgay.ForeColor = LrHelperCore.ModDorrolioHel.cColorTextTitle
        ' The speciality codes come from the registry, defaulting to the current value. They are
        ' pasted verbatim into an IN clause, so the stored value must be a comma-separated list of
        ' codes.
        sCMDieuDuong_ = GetRegedit("MaChuyenMon", "DieuDuongCNS", sCMDieuDuong_)
        With txtMaNV
            .LrKhoaBoSung = sCMDieuDuong_
            .LrDieuKienLoc = "machuyenmon IN (" & sCMDieuDuong_ & ")"
        End With
        If LrSystemCore.ModThietLap.bPhieuTheoDoiTheoKhoa_ = False Then
            ucHC.LrHienKhoa = False
        End If
        iZoom = 1
        ' The facility code is wrapped in commas and searched in a comma-bounded list so only a
        ' whole code matches. For example, a code of 2700 becomes ",2700,", which is not found in
        ' ",27005,".
        If ",27005,".Contains(String.Format(",{0},", LrSystemCore.ModThietLap.sMaCoSoKCB)) Then
            btnQuariMex.Visible = True
        End If
        'ko cần dấu :
        If ",02240,".Contains(String.Format(",{0},", LrSystemCore.ModThietLap.sMaCoSoKCB)) Then
            lblMach.LrHienDauNhac = False
            lblNhietDo.LrHienDauNhac = False
        End If
        If ",40026,".Contains(String.Format(",{0},", LrSystemCore.ModThietLap.sMaCoSoKCB)) Then
            pnAnQY4.Visible = False
        End If
        ' Saved column layouts are read under the same keys Ctrl+F12 writes.
        ModHieuCom.LayDinhDangLuoi(Name & "_" & dgvDS.Name, sDinhDangDS_)
        ModHieuCom.LayDinhDangLuoi(Name & "_" & dgvTD.Name, sDinhDangTD_)
        ModHieuCom.LayDinhDangLuoi(Name & "_" & dgvGC.Name, sDinhDangGC_)
        ModHieuCom.LayDinhDangLuoi(Name & "_" & dgvKhaiBaoHD.Name, sDinhDangKBHD_)
        ModHieuCom.LayDinhDangLuoi(Name & "_" & dgvHD.Name, sDinhDangHD_)
        ModHieuCom.LayDinhDangLuoi(Name & "_" & dtgQuyUoc.Name, sDinhDangQU_)
        GetDefChecked(chkIPInGopMau, chkIPInTatCaTrang, chkIPInTatCaKhoa, chkIPInMaBenh, chkIPInDienGiaiBenh, chkIPXuatBenhAn)
        NapThietLap()
        ' Limits the setting to the range 2 to 16: 20 becomes 16 and 0 becomes 2.
        If txtTLSoDongThem.LrGiaTri < 2 Then
            txtTLSoDongThem.LrGiaTri = 2
        ElseIf txtTLSoDongThem.LrGiaTri > 16 Then
            txtTLSoDongThem.LrGiaTri = 16
        End If
        ' Each custom caption replaces its label only when it is not blank and its checkbox is
        ' ticked, with a colon appended. Otherwise the label keeps its designer text.
        If txtTLTenC4.Text.Trim <> "" AndAlso chkTLTenC4.Checked Then
            lblC4.Text = txtTLTenC4.Text & ":"
        End If
        If txtTLTenC5.Text.Trim <> "" AndAlso chkTLTenC5.Checked Then
            lblC5.Text = txtTLTenC5.Text & ":"
        End If
        If txtTLTenC6.Text.Trim <> "" AndAlso chkTLTenC6.Checked Then
            lblC6.Text = txtTLTenC6.Text & ":"
        End If
        If txtTLTenC7.Text.Trim <> "" AndAlso chkTLTenC7.Checked Then
            lblC7.Text = txtTLTenC7.Text & ":"
        End If
        If txtTLTenC8.Text.Trim <> "" AndAlso chkTLTenC8.Checked Then
            lblC8.Text = txtTLTenC8.Text & ":"
        End If
        If txtTLTenC9.Text.Trim <> "" AndAlso chkTLTenC9.Checked Then
            lblC9.Text = txtTLTenC9.Text & ":"
        End If
        If txtTLTenC10.Text.Trim <> "" AndAlso chkTLTenC10.Checked Then
            lblC10.Text = txtTLTenC10.Text & ":"
        End If
        If txtTLTenC11.Text.Trim <> "" AndAlso chkTLTenC11.Checked Then
            lblC11.Text = txtTLTenC11.Text & ":"
        End If
        If txtTLTenC12.Text.Trim <> "" AndAlso chkTLTenC12.Checked Then
            lblC12.Text = txtTLTenC12.Text & ":"
        End If
        If txtTLTenC13.Text.Trim <> "" AndAlso chkTLTenC13.Checked Then
            lblC13.Text = txtTLTenC13.Text & ":"
        End If
        If txtTLTenC14.Text.Trim <> "" AndAlso chkTLTenC14.Checked Then
            lblC14.Text = txtTLTenC14.Text & ":"
        End If
        If txtTLTenC15.Text.Trim <> "" AndAlso chkTLTenC15.Checked Then
            lblC15.Text = txtTLTenC15.Text & ":"
        End If
        If txtTLTenC16.Text.Trim <> "" AndAlso chkTLTenC16.Checked Then
            lblC16.Text = txtTLTenC16.Text & ":"
        End If
        If txtTLTenC17.Text.Trim <> "" AndAlso chkTLTenC17.Checked Then
            lblC17.Text = txtTLTenC17.Text & ":"
        End If
        If txtTLTenC18.Text.Trim <> "" AndAlso chkTLTenC18.Checked Then
            lblC18.Text = txtTLTenC18.Text & ":"
        End If
        If txtTLTenC19.Text.Trim <> "" AndAlso chkTLTenC19.Checked Then
            lblC19.Text = txtTLTenC19.Text & ":"
        End If
        LayThuongQuy()
        ucHC.NapBenhNhan(LrMaKcb, 0L, 0L)
        CuaSo.Dich(Me, "")
        NutBam("1122223")
        TrangThaiDieuKhien(True)
        ' bDangNap_ is cleared only after the patient is loaded, so change handlers that ran while
        ' it was set skipped their reloads. LayTheoDoi then loads the records once here. The chart
        ' is drawn later, in Shown.
        bDangNap_ = False
        LayTheoDoi()
        AddHandler pnHienThi.MouseWheel, AddressOf pnHienThi_MouseWheel
    End Sub

    Private Sub frmPhieuTheoDoiCNS_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        ' The chart is first drawn once the form is visible and the result is kept in oBitmap_.
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

    Private Sub ucHC_MaKcbChanged(sender As Object, e As uc_HanhChinh.MaKcbChangedEventArgs) Handles ucHC.MaKcbChanged
        ' LrMaKcb is updated even while loading; only the reload and redraw are skipped.
        LrMaKcb = e.BanGhi("makcb").ToString
        If bDangNap_ Then Exit Sub
        LayTheoDoi()
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

    Private Sub ucHC_KhoaChanged(sender As Object, e As KhoaChangedEventArgs) Handles ucHC.KhoaChanged
        ' The department fields are reset before the loading check, so they are current even
        ' during Load. For example, for the outpatient kind only LrMaKhamBenh gets "ma" and
        ' LrMaDieuTri becomes Nothing.
        btnSaoChep.HidePopup()

        LrMaKcb = ucHC.LrMaKCB
        LrMaKhamBenh = If(e.BanGhi("khoa") = KhoaDieuTri.KberNgoaiTru, e.BanGhi("ma"), Nothing)
        LrMaDieuTri = If(e.BanGhi("khoa") = KhoaDieuTri.KberNoiTru, e.BanGhi("ma"), Nothing)
        LrMaDieuTriDN = ValNothing(e.BanGhi("madieutridn"))
        sMaKK_ = e.BanGhi("makk").ToString
        ' The routine-entry list keeps shared rows plus this department's rows. For example, makk
        ' 12 gives "dungchung = 1 OR makk = 12". The selection is cleared so no entry from the old
        ' department stays chosen.
        oDtTQ_.DefaultView.RowFilter = "dungchung = 1 OR makk = " & sMaKK_
        cboThuongQuy.DataSource = oDtTQ_.DefaultView
        cboThuongQuy.SelectedIndex(LrComboBoxChangedType.Code) = -1
        If bDangNap_ Then Exit Sub
        ' This is only logged. The reload below still runs with both pelrimex empty.
        If LrSystemCore.ModThietLap.bPhieuTheoDoiTheoKhoa_ AndAlso ValNull(LrMaKhamBenh).ToString = "" AndAlso ValNull(LrMaDieuTri).ToString = "" Then
            ModQuavoVia.LuuVetNguoiDung(DuLieuLV.Loi, "PhieuTheoDoiCNS ucHC_KhoaChanged  lỗi null makhambenh và madieutri" & JsonSerializeObject(ucHC.LrBanGhi.Table), "CNSLAC", 0, "")
        End If

        LayTheoDoi()
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

    Private Sub LocNgay_ValueChanged(sender As System.Object, e As System.EventArgs) Handles txtTuNgay.ValueChanged, txtDenNgay.ValueChanged
        ' Both date pickers share this handler, so every change to either end of the range reloads
        ' and redraws.
        If bDangNap_ Then Exit Sub
        LayTheoDoi()
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

    Private Sub dgvDS_RowEnter(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDS.RowEnter
        If CheDoThietKe() Then Exit Sub
        ' Browsing is ignored while loading or editing, so moving through rows cannot overwrite
        ' fields being edited.
        If bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        ' An empty table or a row index past the grid (such as the new-row slot) clears the detail
        ' fields through HienThongTin(Nothing).
        If oDtDS_ IsNot Nothing AndAlso oDtDS_.Rows.Count <> 0 AndAlso e.RowIndex < dgvDS.RowCount Then
            HienThongTin(CType(dgvDS.Rows(e.RowIndex).DataBoundItem, DataRowView).Row)
        Else
            HienThongTin(Nothing)
        End If
    End Sub

    Private Sub dgvDS_RowValidating(sender As System.Object, e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvDS.RowValidating
        If CheDoThietKe() Then Exit Sub
        If bDangNap_ Then Exit Sub
        ' Add mode exits here, so the prompt below in practice runs only in edit mode.
        If bThem_ Then Exit Sub
        If dgvDS.CurrentRow Is Nothing Then Exit Sub
        If dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        If bThem_ OrElse bSua_ Then
            ' Yes keeps the grid on the row when Luu returns False. No discards the edit through
            ' Huy. Cancel keeps the grid on the current row.
            Select Case HoiKhiDangSua()
                Case MsgBoxResult.Yes
                    e.Cancel = Not Luu()
                Case MsgBoxResult.No
                    Huy()
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub chkIP_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkIPInTatCaKhoa.CheckedChanged, chkIPInTatCaTrang.CheckedChanged, chkIPInDienGiaiBenh.CheckedChanged, chkIPInMaBenh.CheckedChanged, chkIPInGopMau.CheckedChanged, chkIPXuatBenhAn.CheckedChanged
        ' Skipped while loading so the values restored by GetDefChecked in Load are not written
        ' straight back.
        If bDangNap_ Then Exit Sub
        SetDefChecked(sender, "")
    End Sub

    Private Sub lblAiLam_LinkClicked(sender As System.Object, e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' An empty Tag means there is nothing to show.
        If lblAiLam.Tag = "" Then Exit Sub
        ShowAiLam(lblAiLam.Tag)
    End Sub

    Private Sub lblMaNV_Click(sender As System.Object, e As System.EventArgs) Handles lblMaNV.Click, lblMaNV.DoubleClick
        ' Non-admins only get a message. For admins, the speciality picker opens only with Ctrl
        ' held; without it the click does nothing.
        If Not IsAdmin() Then
            ThongBao.Hien(51009, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        Else
            If Control.ModifierKeys = Keys.Control Then
                Dim sECMsg As String = ""
                Dim oDt As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmchuyenmon", sECMsg)
                ' Stops when the stored procedure gives no table or reports an error text.
                If oDt Is Nothing OrElse sECMsg <> "" Then
                    ThongBao.Hien(52511, sECMsg)
                    Exit Sub
                End If
                Dim ofrm As New frmNhapGiaTri("Thiết lập chuyên môn điều dưỡng",
                                                 NhapGiaTri.Danhsach,
                                                 "Chọn:",
                                                 sCMDieuDuong_, oDt,
                                                 "machuyenmon,tenchuyenmon,chon",
                                                 "", New Size(), False, True,
                                                 Name & sender.Name, "●", True)
                If ofrm.ShowDialog = DialogResult.OK Then
                    ' The choice is saved under the same registry key Load reads and applied to
                    ' txtMaNV the same way Load does, so the lookup filter changes right away.
                    sCMDieuDuong_ = ofrm.GiaTri.ToString
                    SetRegedit("MaChuyenMon", "DieuDuongCNS", sCMDieuDuong_)
                    With txtMaNV
                        .LrKhoaBoSung = sCMDieuDuong_
                        .LrDieuKienLoc = "machuyenmon IN (" & sCMDieuDuong_ & ")"
                    End With
                End If
            End If
        End If
    End Sub

    Private Sub cboTLMauMach_DrawItem(sender As System.Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cboTLMauMach.DrawItem, cboTLMauNhietDo.DrawItem, cboTLMauSPO2.DrawItem, cboTLMauHA.DrawItem
        ' Index -1 is raised when there is no item to draw.
        If e.Index = -1 Then Exit Sub
        e.DrawBackground()
        ' Each item text is a colour name. The swatch is a 30-pixel black-bordered box filled one
        ' pixel inside, and the name is drawn at x 35, to its right. The brush is disposed once
        ' the fill is done.
        Dim brush = New System.Drawing.SolidBrush(System.Drawing.Color.FromName(CType(sender, ComboBox).Items(e.Index)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brush, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brush.Dispose()
        e.Graphics.DrawString(CType(sender, ComboBox).Items(e.Index), CType(sender, ComboBox).Font, Brushes.Black, 35, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

End Class
