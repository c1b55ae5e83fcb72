' Routes keyboard shortcuts for the settlement form before normal key processing. It first finds
' the innermost focused control and gives the voucher-number box or the grid editing control a
' chance to handle the key. It then maps shortcut keys to button actions: Escape undoes row edits
' or closes the form, and Enter moves focus from the date control to the grid. Remaining keys go
' through numeric-input filtering and cursor movement, then the base handler.
Imports System.Windows.Forms.DataGridViewColumn
Imports LrHelperCore
Imports LrSystemCore
Imports System.Windows.Forms

Partial Public Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' Nested containers such as user controls or grids expose their own ActiveControl, so this
        ' walks down through late-bound calls until reaching a control without that property,
        ' which is the one that really has focus.
        Dim cntrl As Object = Me.ActiveControl
        While cntrl IsNot Nothing AndAlso cntrl.GetType().GetProperty("ActiveControl") IsNot Nothing
            cntrl = cntrl.ActiveControl
        End While

        '-------------------------------
        '     ********* CÁC PHÍM CƠ BẢN - PHÍM TẮT -------------------
        '-------------------------------

        If keyData = (Keys.Control Or Keys.Shift Or Keys.R) Then
            ReLoad()
            Return True
        ElseIf keyData = Keys.F11 Then
            Using frm As New frmDichThuat(Me, "")
                If frm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
            End Using
            Return True
        End If

        ' The KeyDown handlers run first, and a key they mark as Handled is consumed here, so none
        ' of the shortcuts below react to it.
        If New Object() {txtSoPhieu, _ctEditing}.Contains(cntrl) Then
            Dim r As New KeyEventArgs(keyData)
            If cntrl Is txtSoPhieu Then
                txtSoPhieu_KeyDown(txtSoPhieu, r)
            ElseIf cntrl Is _ctEditing Then
                _ctEditing_KeyDown(_ctEditing, r)
            End If
            If r.Handled Then Return True
        End If

        '--- 01/06/2015  Bat phim Ctrl+Shift+P de In dau phieu (hanh dong tren tai khoan phan mem)
        If (keyData = (Keys.Control Or Keys.Shift Or Keys.P)) AndAlso bTaiKhoanPhanMem_ Then
            ' This branch does not return, so the key still goes through the numeric and cursor
            ' handling below.
            SetPropertySameValue("Enabled", True, btnInPhieu)
        ElseIf keyData = Keys.Escape Then

            ' The grid's row index is mapped through DefaultViewCt, so the underlying DataRow is
            ' found correctly when the view is sorted or filtered.
            Dim row = If(dtgChiTiet.CurrentRow Is Nothing, Nothing, DefaultViewCt(dtgChiTiet.CurrentRow.Index).Row)
            If Not row Is Nothing AndAlso row.RowState <> DataRowState.Unchanged Then
                ' The previous value is saved so the flag is cleared only if this call set it.
                ' This leaves a flag raised by an outer caller untouched while RejectChanges fires
                ' change events.
                Dim flag = _bFlgIgnore
                If Not flag Then _bFlgIgnore = True
                DefaultViewCt(dtgChiTiet.CurrentRow.Index).Row.RejectChanges()
                If Not flag Then _bFlgIgnore = False
            Else
                '--- Ngay 18/04/2016 --- Xac nhan neu dang THEM
                If AccessFlag = LrHelperCore.AccessFlags.Them AndAlso MaThanhToanXa <> Integer.MinValue Then
                    If ModMsgBox.MsgBox("Bạn có chắc chắn muốn hủy bỏ phiếu đang thêm?", "Thanh toán xã", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = Windows.Forms.DialogResult.Yes Then btnThoat.PerformClick()
                Else
                    btnThoat.PerformClick()
                End If
            End If

            Return True
        ElseIf keyData = Keys.Enter AndAlso uctNgayTT.ContainsFocus Then
            dtgChiTiet.Focus()
            Return True
        Else
            Select Case keyData

                Case Keys.F2, Keys.Control Or Keys.S
                    btnLuu.PerformClick()
                    Return True
                Case Keys.F3, Keys.Control Or Keys.N
                    btnThem.PerformClick()
                    Return True
                Case Keys.F4, Keys.Control Or Keys.M
                    btnSua.PerformClick()
                    Return True
                Case Keys.F7
                    ' The click handler is called directly rather than through PerformClick, so it
                    ' runs even if the button cannot be selected.
                    btnXoaDong_Click(btnXoaDong, New EventArgs)
                    Return True
                Case Keys.F8, Keys.Control Or Keys.Delete
                    btnXoa.PerformClick()
                    Return True
                Case Keys.F9, Keys.Control Or Keys.P
                    btnInPhieu.PerformClick()
                    Return True
                Case Keys.F12
                    btnThanhToan.PerformClick()
                    Return True

            End Select
        End If
        '--- Xu ly phim tat chung
        If (ModKeyEvent.NhapSo(True, False, False, keyData, cntrl, txtSoLuot)) Then
            Return True
        End If

        If (ModKeyEvent.NhapSo(True, False, False, keyData, cntrl, dtcDonGia, dtcSoLuong, dtcTyLe)) Then
            Return True
        End If

        ' This uses the same save-and-restore pattern as _bFlgIgnore, so the flag stays raised
        ' throughout cursor movement and is restored on both exit paths.
        Dim bFlgCmdKey = _bFlgCmdKey
        If Not bFlgCmdKey Then _bFlgCmdKey = True

        ' The voucher-list grid is excluded from custom cursor movement. When movement happens, a
        ' pending _cellRestore position is reapplied to dtgChiTiet and then cleared.
        If (cntrl IsNot dtgDsPhieu AndAlso ModDiChuyenConTro.DiChuyenConTro(keyData, cntrl, False, If(_colKeChiPhi Is Nothing, Nothing, _colKeChiPhi.Name), dtcTyLe.Name, Nothing, False, True)) Then
            If _cellRestore IsNot Nothing Then dtgChiTiet.CurrentCell = dtgChiTiet.Rows(_cellRestore.RowIndex).Cells(_cellRestore.ColumnIndex) : _cellRestore = Nothing
            If Not bFlgCmdKey Then _bFlgCmdKey = False
            Return True
        End If

        If Not bFlgCmdKey Then _bFlgCmdKey = False

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
