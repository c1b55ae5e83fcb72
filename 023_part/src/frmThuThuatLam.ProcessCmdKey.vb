' Intercepts keys before normal form dispatch. A multi-line input helper hung on the focused
' TextBox's Tag gets the first chance at each key. Then function keys click buttons, set a default
' template, open translation or save grid formats, and Escape either rolls back a detail row being
' added or edited or closes the form. With no modifier held, Enter, Right and Left move the caret
' or focus. Returning True marks a key as handled, and anything unmatched falls through to the
' base handler.
Imports LrSystemCore
Imports LrSystemCore.Soldaren_DienThoai
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.Window

Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

#Region "INPUTS"

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean
        ' If the helper reports the key as consumed, the form does nothing more with it.
        If TypeOf ActiveControl Is TextBox AndAlso TypeOf ActiveControl.Tag Is uc_NhapNhieuDong AndAlso DirectCast(ActiveControl.Tag, uc_NhapNhieuDong).ControlProcessCmdKey(msg, keyData) Then Return True
        ' keyData includes Ctrl, Shift and Alt, so a modified key such as Alt+F4 matches no case
        ' and goes to base processing; only Ctrl+Q has a case of its own.
        Select Case keyData
            Case Keys.F1 'Phím phụ
                ' F1 acts only when the template combo is shown and bound; otherwise it falls
                ' through to base processing.
                If cboMau.Visible AndAlso Not IsNothing(cboMau.DataSource) Then
                    Dim vv = GetRegedit(Name, cboMau.Name)
                    ' The stored default, keyed by form name and combo name, is offered as the
                    ' initial choice. An empty answer deletes the registry entry instead of
                    ' storing it.
                    vv = InputBox("Chọn mẫu mặc định", "Chọn mẫu", vv, , , , , cboMau.DataSource, cboMau.DisplayMember, cboMau.ValueMember)
                    If vv = "" Then
                        DelRegedit(Name, cboMau.Name)
                    Else
                        SetRegedit(Name, cboMau.Name, vv)
                    End If
                    Return True
                End If
            Case Keys.F2 : btnLuu.PerformClick() : Return True
            Case Keys.F3 : btnThem.PerformClick() : Return True
            Case Keys.F4 : btnSua.PerformClick() : Return True
            Case Keys.F5 : btnTaiLai.PerformClick() : Return True
            Case Keys.F6 : btnThuongQuy.PerformClick() : Return True
            Case Keys.F8 : btnXoa.PerformClick() : Return True
            Case Keys.F11 ''Dịch ngôn ngữ
                Dim frmDichThuat1 = New frmDichThuat(Me)
                ' The translation is applied only on OK. The dialog is disposed either way,
                ' because a form shown with ShowDialog is not disposed on close.
                If frmDichThuat1.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then CuaSo.Dich(Me)
                frmDichThuat1.Dispose()
                Return True
            Case Keys.F12, Keys.Control Or Keys.F12
                ' The name of the grid resolved from the focused control picks which grid format
                ' to save, under the key form name + "_" + grid name. Any other name saves dgvTT's
                ' format.
                Select Case LayDieuKhienLuoi(ActiveControl).Name
                    Case dgvCDTruocMo.Name
                        CapNhatDinhDang(dgvCDTruocMo, oDtTM_, Me.Name & "_" & dgvCDTruocMo.Name, sDinhDangTM_)
                    Case dgvCDSauMo.Name
                        CapNhatDinhDang(dgvCDSauMo, oDtSM_, Me.Name & "_" & dgvCDSauMo.Name, sDinhDangSM_)
                    Case dgvThucHien.Name
                        CapNhatDinhDang(dgvThucHien, oDtTH_, Me.Name & "_" & dgvThucHien.Name, sDinhDangTH_)
                        HienDieuKhien()
                    Case dgvBN.Name
                        CapNhatDinhDang(dgvBN, oDtBN_, Me.Name & "_" & dgvBN.Name, sDinhDangBN_)
                        LayCotLoc()
                    Case Else
                        CapNhatDinhDang(dgvTT, oDtTT_, Me.Name & "_" & dgvTT.Name, sDinhDangTT_)
                End Select
                Return True
            Case Keys.Escape
                ' The rollback runs only while a detail row is being added or edited. bDangNap_
                ' stays raised for its duration.
                If bThemCT_ OrElse bSuaCT_ Then
                    bDangNap_ = True
                    Select Case LayDieuKhienLuoi(ActiveControl).Name
                        Case dgvCDTruocMo.Name
                            ' The row is captured before CancelEdit. RejectChanges then restores
                            ' its original values, or detaches it if it was newly added.
                            With DirectCast(dgvCDTruocMo.CurrentRow.DataBoundItem, DataRowView).Row
                                dgvCDTruocMo.CancelEdit()
                                .RejectChanges()
                            End With
                        Case dgvCDSauMo.Name
                            With DirectCast(dgvCDSauMo.CurrentRow.DataBoundItem, DataRowView).Row
                                dgvCDSauMo.CancelEdit()
                                .RejectChanges()
                            End With
                        Case dgvThucHien.Name
                            With DirectCast(dgvThucHien.CurrentRow.DataBoundItem, DataRowView).Row
                                dgvThucHien.CancelEdit()
                                .RejectChanges()
                            End With
                    End Select
                    ' The flags are cleared even when focus is on a grid with no rollback case.
                    bDangNap_ = False
                    bThemCT_ = False
                    bSuaCT_ = False
                    Return True
                Else
                    btnThoat.PerformClick()
                    Return True
                End If
            Case Keys.Control Or Keys.Q
                ' Ctrl is checked again; if it is not down, no Return runs and the key goes on to
                ' base processing.
                If My.Computer.Keyboard.CtrlKeyDown Then btnHoanTat.PerformClick() : Return True
            ' F7, F9 and F10 skip the button mapping and end up in base processing.
            Case Keys.F7
            Case Keys.F9
            Case Keys.F10
        End Select

        If ModifierKeys = Keys.None Then
            ' The key code comes from msg.WParam masked with Keys.KeyCode.
            Select Case CType(msg.WParam.ToInt32() And Keys.KeyCode, Keys)
                Case Keys.Enter
                    If ActiveControl Is txtLocTim Then LocDuLieu() : Return True 'Trường hợp kiểm tra đã thuộc group button
                    ' Enter acts like Tab except on buttons, where it is left to base processing
                    ' so the button still clicks.
                    If Not TypeOf ActiveControl Is Button Then ProcessDialogKey(Keys.Tab) : Return True 'Tự động enter

                Case Keys.Right
                    With CObj(ActiveControl)
                        ' The type check is exact, so other TextBox subclasses just tab. Right at
                        ' the end of the text with no selection moves to the next control.
                        If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                            If .SelectionStart = .Text.Length AndAlso .SelectionLength = 0 Then
                                ProcessDialogKey(Keys.Tab)
                            ElseIf .SelectionLength <> 0 Then
                                ' Example: with the selection starting at 2 with length 3, the
                                ' caret goes to 5.
                                .SelectionStart += .SelectionLength : .SelectionLength = 0
                            Else
                                .SelectionStart += 1
                            End If
                        Else
                            ProcessDialogKey(Keys.Tab)
                        End If
                    End With
                    Return True

                Case Keys.Left
                    With CObj(ActiveControl)
                        If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                            ' Left at position 0 with no selection moves to the previous control.
                            If .SelectionStart = 0 AndAlso .SelectionLength = 0 Then
                                ProcessDialogKey(Keys.Shift + Keys.Tab)
                            ElseIf .SelectionLength <> 0 Then
                                ' With a selection, the caret lands one left of its start. For
                                ' example, start 2 with length 3 gives caret 1, and Math.Max keeps
                                ' it at 0 or more.
                                .SelectionStart = Math.Max(0, .SelectionStart - 1) : .SelectionLength = 0
                            Else
                                .SelectionStart = Math.Max(0, .SelectionStart - 1)
                            End If
                        Else
                            ProcessDialogKey(Keys.Shift + Keys.Tab)
                        End If
                    End With
                    Return True
            End Select
        End If
        ' Any key not returned above gets the default form handling.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

End Class
