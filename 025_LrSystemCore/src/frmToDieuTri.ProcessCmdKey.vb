' Routes keyboard input for the treatment-sheet form, refreshes its state when it regains focus,
' and sets it up on load. ProcessCmdKey offers each key to handlers in a fixed order: the
' card-scan reader, the ucHC header control, any search or multi-line control stored in a
' TextBox's Tag, then function-key shortcuts, then Enter and arrow navigation, then date entry,
' and finally base processing. The first handler that claims the key ends the chain. OnActivated
' reapplies visibility and the permission name from shared module values. The Load handler reads
' saved settings, grid layouts and checkbox defaults.
Imports LrHelperCore
Imports LrSystemCore.modReport
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModThietLap
Partial Public Class frmToDieuTri
    Inherits Form

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        'quẹt thẻ
        Dim sMaBacSi As String = ModLinhHel.getMaKCBfromBarcode(keyData, sMakcbBarcode_)
        If sMaBacSi = "-1" Then
            Return True
        ElseIf sMaBacSi <> "" Then
            ' The scan buffer is emptied so the next card does not append to this code.
            sMakcbBarcode_ = ""
            Me.ActiveControl = ucHC
            ucHC.NapBenhNhan(sMaBacSi, 0, 0)
            Return True
        End If

        ' ucHC sees the key before any form shortcut, so its own keys take priority over the
        ' F-keys handled below.
        If ucHC.ControlProcessCmdKey(msg, keyData) Then
            Return True
        End If

        Dim t As Control = Me.ActiveControl
        ' A search combo is reached through its text box's Tag. It gets the key only while its
        ' search list is shown, so arrows and Enter act on that list instead of moving focus.
        If TypeOf t Is TextBox AndAlso TypeOf t.Tag Is LrComboBox Then
            With DirectCast(t.Tag, LrComboBox)
                If .LrHienTimKiem Then
                    If .ControlProcessCmdKey(msg, keyData) Then
                        Return True
                    End If
                End If
            End With

        End If

        ' Same routing for the multi-line entry control, but without a visibility check.
        If TypeOf t Is TextBox AndAlso TypeOf t.Tag Is uc_NhapNhieuDong Then
            With DirectCast(t.Tag, uc_NhapNhieuDong)
                If .ControlProcessCmdKey(msg, keyData) Then
                    Return True
                End If
            End With

        End If

        ' keyData includes Ctrl, Shift and Alt, so Alt+F4 matches no case and goes to base
        ' processing; only the Ctrl combinations listed below are handled.
        Dim keys0 As Keys = keyData
        Dim dr As DataRow
        Select Case keys0
            Case Keys.F1
                ' F1 converts the quantity typed in the quantity column by the catalog factor. For
                ' example, typed 30 with factor 10 gives soluong 3, rounded to iDinhDangSoLuong_
                ' decimals.
                If chkKeThuoc.Checked Then
                    dr = GetCurrentRow(dgvYLenh, -1)
                    If IsNothing(dr) = False AndAlso IsNothing(Me.ActiveControl) = False AndAlso IsNothing(dgvYLenh.CurrentCell) = False AndAlso dgvYLenh.CurrentCell.ReadOnly = False Then
                        If dgvYLenh.CurrentCell.RowIndex >= 0 AndAlso dgvYLenh.CurrentCell.ColumnIndex = dgvYLenh.Columns("dgvcsoluong").Index Then
                            Dim sSql As String = String.Format("Select IsNull(b1.soluongsudung,1)quydoi From dmthuocvattu b1 Where b1.mahh={0}", Val(dr("mahh").ToString))
                            Dim sErr As String = ""
                            Dim dtQuyDoi As DataTable = LayBangDL(sSql, 0, sErr)
                            If IsNothing(dtQuyDoi) = False AndAlso dtQuyDoi.Rows.Count > 0 Then
                                ' A missing, non-numeric or zero factor would make the division
                                ' meaningless, so it shows a message and returns False without
                                ' base processing.
                                If Not IsNumeric(dtQuyDoi.Rows(0)("quydoi")) OrElse IsDBNull(dtQuyDoi.Rows(0)("quydoi"), 0) = 0 Then
                                    MsgBox("Chưa khai báo số lượng quy đổi trong danh mục", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                                    Return False
                                ElseIf dtQuyDoi.Rows(0)("quydoi") <> 1 Then
                                    Dim dSoLuong As Decimal = CDec(LocBien(Me.ActiveControl.Text, Kieu.Txt_So, 0, "", False))
                                    dr("soluong") = Round(dSoLuong / IsDBNull(dtQuyDoi.Rows(0)("quydoi"), 1), iDinhDangSoLuong_)
                                    ' Both the row and the current cell are set, and RefreshEdit
                                    ' redraws the cell being edited so the converted number shows
                                    ' at once.
                                    dgvYLenh.CurrentCell.Value = dr("soluong")
                                    dgvYLenh.RefreshEdit()
                                End If
                            Else
                                MsgBox("Không lấy được số lượng quy đổi trong danh mục", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                            End If
                        End If
                    End If
                End If

            ' F2–F5, F7 and F8 run the same handlers as the toolbar buttons, so any checks in
            ' those handlers apply equally to the keys.
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F3
                btnThem.PerformClick()
                Return True
            Case Keys.F4
                btnSua.PerformClick()
                Return True
            Case Keys.F5
                btnXepLichVLTL_Click(btnXepLichVLTL, Nothing)
                Return True
            Case Keys.F6
                ' F6 is claimed only while the quick-order panel is visible; otherwise it falls
                ' through to later handlers.
                If pnKeNhanh.Visible Then
                    KeNhanhThucHien(ptbNhanhSua.Tag Is Nothing)
                    Return True
                End If

            Case Keys.F7
                ptbXoaChiTiet_Click(ptbXoaChiTiet, New System.EventArgs)
                Return True

            Case Keys.F8
                btnXoa.PerformClick()
                Return True

            Case Keys.F9
                If chkKeThuoc.Checked Then
                    btnNVInDonThuoc.PerformClick()
                Else
                    btnNVInChiDinh.PerformClick()
                End If
                Return True


            Case Keys.F11
                ' After the dialog returns OK, the form's texts and key labels are reapplied with
                ' the same calls Load uses.
                Using f As New frmDichThuat(Me, "")
                    If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        CuaSo.Dich(Me, "")
                        NutBam("122211113")
                    End If
                End Using
                Return True

            Case Keys.F12, Keys.Control Or Keys.F12
                ' Plain F12 and Ctrl+F12 both reach this case; ModifierKeys separates them. Ctrl
                ' saves the grid layout for the current mode and refreshes sCotLuuVet_. Plain F12
                ' first opens the copy popup, and a second press runs the copy.
                If Control.ModifierKeys = Keys.Control Then
                    If chkKeThuoc.Checked Then
                        CapNhatDinhDang(dgvYLenh, oDtChiTiet_, sTenDinhDanh_ & chkKeThuoc.Tag, sDDThuoc_, 0UI, "dgvc", True)
                        sCotLuuVet_ = LayCotTrenLuoi(sDDThuoc_(0))
                    Else
                        CapNhatDinhDang(dgvYLenh, oDtChiTiet_, sTenDinhDanh_ & chkKeDichVu.Tag, sDDDichVu_, 0UI, "dgvc", True)
                        sCotLuuVet_ = LayCotTrenLuoi(sDDDichVu_(0))
                    End If
                    HienDieuKhien()
                    Return True
                Else
                    If btnSaoChep.IsPopupVisible = False Then
                        btnSaoChep.ShowPopup()
                        Return True
                    ElseIf btnSaoChep.IsPopupVisible = True Then
                        btnSCSaoChep.PerformClick()
                        Return True
                    End If
                End If
            Case Keys.Escape
                ' Escape works in stages. It first closes any open popup, then cancels a pending
                ' detail add or edit. Otherwise it rejects header changes and closes the form.
                If btnTraCuu.IsPopupVisible OrElse btnInChiPhi.IsPopupVisible OrElse btnInTDDT.IsPopupVisible OrElse btnInTDT.IsPopupVisible OrElse btnInPhoiTT.IsPopupVisible Then
                    btnTraCuu.HidePopup()
                    btnInChiPhi.HidePopup()
                    btnInTDDT.HidePopup()
                    btnInTDT.HidePopup()
                    btnInPhoiTT.HidePopup()
                    Return True
                ElseIf bThemCT_ OrElse bSuaCT_ Then
                    ' bDangNap_ stays set while CancelEdit and RejectChanges run, so grid events
                    ' raised by them can see it.
                    bDangNap_ = True
                    bThemCT_ = False
                    bSuaCT_ = False
                    Dim dr6 As DataRow = CType(Me.dgvYLenh.CurrentRow.DataBoundItem, DataRowView).Row
                    dgvYLenh.CancelEdit()
                    dr6.RejectChanges()
                    bDangNap_ = False
                    Return True
                ElseIf (bThem_ OrElse bSua_) AndAlso oDrDortalor_ IsNot Nothing Then
                    ' Errors from rejecting changes are ignored so Escape still reaches btnThoat.
                    Try
                        oDrDortalor_.RejectChanges()
                        oDtDortalor_.RejectChanges()
                    Catch ex As Exception

                    End Try
                End If
                btnThoat.PerformClick()
                Return True
            Case Keys.Control Or Keys.T
                ' Ctrl+T and Ctrl+D act only when their picture button is visible; otherwise the
                ' key falls through.
                If Control.ModifierKeys = Keys.Control Then
                    If ptbToTrinh.Visible Then
                        ptbToTrinh_Click(ptbToTrinh, Nothing)
                        Return True
                    End If

                End If
            Case Keys.Control Or Keys.D
                If Control.ModifierKeys = Keys.Control Then
                    If ptbChuyenMo.Visible Then
                        ptbChuyenMo_Click(ptbChuyenMo, Nothing)
                        Return True
                    End If
                End If
        End Select

        ' Navigation keys are handled only when no modifier is held.
        If Control.ModifierKeys = Keys.None Then
            If keys0 = Keys.Enter Then
                ' Enter in the last usage box submits the quick order; with shared usage checked,
                ' txtNhanhToi is treated as the last box. Elsewhere Enter acts as Tab, except on
                ' buttons, so buttons still respond to Enter.
                If Me.ActiveControl Is txtNhanhCachDungToi OrElse (chkCachDungChung.Checked AndAlso Me.ActiveControl Is txtNhanhToi) Then
                    KeNhanhThucHien(ptbNhanhSua.Tag Is Nothing)
                    Return True
                Else
                    If (TypeOf Me.ActiveControl Is Button) = False Then
                        Me.ProcessDialogKey(Keys.Tab)
                        Return True
                    End If
                End If
            ElseIf keys0 = Keys.Right Then

                ' Late binding through Object lets one block serve both text box types. The
                ' exact-type test sends any other subclass to the Tab branch.
                Dim c As Object = Me.ActiveControl
                If c.GetType Is GetType(TextBox) OrElse c.GetType Is GetType(LrTextBox) Then
                    ' Right at the end of the text with no selection moves to the next control;
                    ' otherwise the caret moves within the text. Every path returns True, so base
                    ' processing never sees Right here.
                    If c.SelectionStart = c.Text.Length AndAlso c.SelectionLength = 0 Then
                        Me.ProcessDialogKey(Keys.Tab)
                    ElseIf c.SelectionLength <> 0 Then
                        ' With a selection, the caret lands at its end. For example, start 2
                        ' and length 3 puts the caret at 5.
                        c.SelectionStart = c.SelectionStart + c.SelectionLength
                        c.SelectionLength = 0
                    Else
                        With c
                            .SelectionStart += 1
                        End With
                    End If

                Else
                    Me.ProcessDialogKey(Keys.Tab)
                End If
                Return True

            ElseIf keys0 = Keys.Left Then
                Dim c As Object = Me.ActiveControl
                If c.GetType Is GetType(TextBox) OrElse c.GetType Is GetType(LrTextBox) Then
                    ' Mirror of Right. At the start of the text it moves to the previous control.
                    ' With a selection at start 2, the caret goes to 1, clamped at 0.
                    If c.SelectionStart = 0 AndAlso c.SelectionLength = 0 Then
                        Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)
                    ElseIf c.SelectionLength <> 0 Then

                        c.SelectionStart = Math.Max(0, c.SelectionStart - 1)
                        c.SelectionLength = 0
                    Else
                        c.SelectionStart = Math.Max(0, c.SelectionStart - 1)
                    End If

                Else
                    Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)
                End If
                Return True
            End If
        End If

        ' NhapNgay gets remaining keys, with the active control and the two date columns, and may
        ' claim keys no earlier branch handled.
        If NhapNgay(keyData, Me.ActiveControl, dgvcSCNgayYL, dgvcSCNgayTH) Then
            Return True
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)
        ' The checkbox and the combo are never shown together: values below 3 show the checkbox,
        ' values above 2 show the combo, and cboQuariMexSC follows the combo.
        chkKhongInQuariMex.Visible = iGopYLenhTheoQuariMex_ < 3
        cboQuariMex.Visible = iGopYLenhTheoQuariMex_ > 2 'khó ưa nhưng phải chiều
        cboQuariMexSC.Enabled = cboQuariMex.Visible
        ' The permission name depends on the warehouse type, so it is recomputed on each
        ' activation.
        If iLoaiKhoXuat_ = LoaiKhoXuat.TuTruc Then
            sTenQuyen_ = "XuatTuTruc"
        Else
            sTenQuyen_ = "ToDieuTri"
        End If
        ' When the working department changes, the lookup control takes the new code and
        ' btnTraCuu.Tag is reset to 0. Settings reload immediately only if the popup is open.
        If sMakkWorking <> "" AndAlso sMakkWorking <> ucTraCuu.LrMaKK Then
            ucTraCuu.LrMaKK = sMakkWorking
            btnTraCuu.Tag = 0
            If btnTraCuu.IsPopupVisible Then
                ucTraCuu.NapThietLap(btnTraCuu)
            End If
        End If

        ' Leaving during add or edit keeps activation from discarding unsaved input. An unchanged
        ' payment id avoids reloading the same data. Both exits also skip ucHC.Select.
        If (bThem_ OrElse bSua_) OrElse iMaThanhToan_ = iMaThanhToanCu_ Then '2 dòng này cuối luôn
            Exit Sub
        End If
        If bDaHien_ Then
            ' Payment id 0 loads by the patient codes; any other value opens that voucher.
            If iMaThanhToan_ = 0 Then
                ucHC.NapBenhNhan(LrMaKcb, LrMaKhamBenh, LrMaDieuTri)
            Else
                ChonDenPhieu(LrMaKcb, LrMaKhamBenh, LrMaDieuTri, iMaThanhToan_, LrThuoc)
            End If
        End If
        ucHC.Select()

    End Sub
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' The window parameters are passed through SetDoubleBuffered so the form uses
            ' double-buffered painting.
            Return SetDoubleBuffered(MyBase.CreateParams)
        End Get
    End Property

    Private Sub frmToDieuTri_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Skipped in the designer, where the settings sources below are not used.
        If CheDoThietKe() Then Exit Sub
        ' The saved day count is clamped. For example, saved 10 with iSoNgaySaoChep_ 7 becomes 7;
        ' a non-numeric value also becomes the limit.
        txtSCSoNgay.Text = mIni.ReadString(txtSCSoNgay.Name, iSoNgaySaoChep_, Me.Name, Nothing)
        If IsNumeric(txtSCSoNgay.Text) = False OrElse Val(txtSCSoNgay.Text) > iSoNgaySaoChep_ Then
            txtSCSoNgay.Text = iSoNgaySaoChep_
        End If
        bKeNhanh_ = GetRegedit("KeSieuNhanh", Me.Name, "0")
        pnKeNhanh.Visible = bKeNhanh_
        sCMBacSy_ = GetRegedit("MaChuyenMon", "BacSyDT", sCMBacSy_)
        sCMDieuDuong_ = GetRegedit("MaChuyenMon", "DieuDuongDT", sCMDieuDuong_)
        sDVBoQuaGC_ = GetRegedit("DMLoaiDichVu", "BoQuaGhiChu", sDVBoQuaGC_)

        DatDieuKienLoc()
        ' Layout keys combine the form name, the grid name and the checkbox Tag, so drug and
        ' service modes keep separate layouts. The Ctrl+F12 save uses the same keys.
        sTenDinhDanh_ = Me.Name & "_" & dgvYLenh.Name
        LayDinhDangLuoi(sTenDinhDanh_ & chkKeThuoc.Tag, sDDThuoc_)
        LayDinhDangLuoi(sTenDinhDanh_ & chkKeDichVu.Tag, sDDDichVu_)
        LayDinhDangLuoi(Me.Name & "_" & dgvSCDanhSach.Name, sDDSaoChep_)
        ' Wrapping the code in commas makes the test match only a whole code in the list, never
        ' part of a longer one.
        chkTLBacSyTheoKhoa.Checked = ",86001,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB))
        chkTLDieuDuongTheoKhoa.Checked = ",86001,".Contains(String.Format(",{0},", ModThietLap.sMaCoSoKCB))
        GetDefChecked(chkTLBoSung, chkSCBoSung, chkSCToTrinh, chkKhongSCTieuHao, chkSaoChepAnhLuocDo, chkSCT7, chkSCCN, chkFocus, chkCachDungChung, chkCoDuongDung, chkTLTimHoatChatDongThoi, chkTLBacSyTheoKhoa, chkTLDieuDuongTheoKhoa, chkTLNgayTDDTTheoNgayYL, chkTLTyLeThuocTheoBenh, chkKhongYLKhac)
        ' With shared usage on, the noon, afternoon and evening boxes leave the tab order,
        ' consistent with Enter submitting from txtNhanhToi.
        txtNhanhCachDungTrua.TabStop = Not chkCachDungChung.Checked
        txtNhanhCachDungChieu.TabStop = Not chkCachDungChung.Checked
        txtNhanhCachDungToi.TabStop = Not chkCachDungChung.Checked
        ' The form starts with the drug layout's column list; Ctrl+F12 refreshes it per mode.
        sCotLuuVet_ = LayCotTrenLuoi(sDDThuoc_(0))

        pnTieuDe.BackColor = cColorTitle_
        lblTieuDe.ForeColor = cColorTextTitle_
        lblTuTruc.BackColor = cColorTitle_
        lblTuTruc.ForeColor = cColorTextTitle_
        lblPhauThuat.BackColor = cColorTitle_
        lblPhauThuat.ForeColor = cColorTextTitle_

        CuaSo.Dich(Me, "")
        Dim sKQPhim As String = "122211113"
        NutBam(sKQPhim)
        ' pnMaNVGop shows when either entry is needed, and ptbNghichDao only when both are.
        ' pnMaNVP takes precedence over pnMaDD.
        If bNhapBacSyPhu_ OrElse bNhapDieuDuongThucHien_ Then
            pnMaNVGop.Visible = True
            ptbNghichDao.Visible = bNhapBacSyPhu_ AndAlso bNhapDieuDuongThucHien_
            If bNhapBacSyPhu_ Then
                pnMaNVP.Visible = True
            Else
                pnMaDD.Visible = True
            End If
        End If
        ' The order mode decides which of the drug and service modes is offered and which
        ' package-export buttons stay enabled.
        Select Case iKieuKe_
            Case KeYLenh.ToCAnTTC, KeYLenh.ToCAnPhauThuatThuThuat
                chkKeDichVu.Visible = False
                btnNVXuatGoiDichVu.Enabled = False
            Case KeYLenh.ToPhauThuatThuThuat
                chkKeDichVu.Visible = bKeDichVuTieuHaoPTTT_
                btnNVXuatGoiDichVu.Enabled = bKeDichVuTieuHaoPTTT_
            Case KeYLenh.ToHoiSuc, KeYLenh.ToNoiTru, KeYLenh.ToNgoaiTru
                chkKeThuoc.Visible = False
                chkKeDichVu.Checked = True
                btnNVXuatGoiThuoc.Enabled = False
                btnNVXuatGoiDinhMuc.Enabled = False

        End Select

    End Sub
End Class
