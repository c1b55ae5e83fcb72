' Handles the toolbar buttons and grid events for the current phiếu (thanh toán xã): deleting,
' saving, marking paid or unpaid, refreshing, and editing its detail rows. Each button handler
' first checks rights with CheckQuyen. Most then reload the record with ReLoad so they act on the
' stored state, call LuuPhieu or a stored procedure, write an audit entry with LuuVetNguoiDung,
' and show any collected sErr through ErrorMessage. When a detail row in dtgChiTiet loses focus,
' it is validated, its amounts are recalculated and it is saved; after a failed save, _cellRestore
' moves selection back to the failing cell. The shared flag _bFlgIgnore tells the grid handlers to
' skip rows that code is changing.
Imports LrHelperCore
Imports LrSystemCore

Partial Public Class frmThanhToanXa
    Inherits System.Windows.Forms.Form
#Region "[Constants & Others]"

#End Region
#Region "Methods"
    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        ' Both view and delete rights on QuyenCS are required; because of OrElse, the delete right
        ' is not checked once the view check fails.
        If Not CheckQuyen(LoaiQuyen.Nhom, QuyenCS, ChucNang.Xem, "", True, "", "", True) OrElse Not CheckQuyen(LoaiQuyen.Nhom, QuyenCS, ChucNang.Xoa, "", True, "", "", True) Then
            Exit Sub
        End If

        Dim sErr As String = ""
        ' The Do ... Loop runs at most once and acts as a block that can be left early; every Exit
        ' Do jumps to the error reporting after the loop.
        Do
            ' Integer.MinValue means no phiếu is loaded, so the handler does nothing and shows no
            ' message.
            If MaThanhToanXa = Integer.MinValue Then
                Exit Do
            End If
            ' The header is reloaded before DaThanhToan is read, so a payment saved elsewhere
            ' after this form loaded still blocks the delete.
            If Not ReLoad(Datas.DortalorPhieu, True) Then
                Exit Do
            End If
            If DaThanhToan Then
                sErr = "Phiếu đã được thanh toán, bạn không thể xóa."
            ElseIf MsgBox("Bạn có chắc chắn muốn xóa phiếu thanh toán xã [" + SoPhieu + "]?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
                Dim sMsg As String = "Xóa phiếu thanh toán xã {" + SoPhieu + "}."
                ' Any failure from the procedure comes back in sErr, which the next lines read to
                ' build the audit text and the error message.
                duLieuLamViec_.StoredExec("spdelthanhtoanxa", sErr, "mathanhtoanxa", SqlDbType.Int, MaThanhToanXa)
                sMsg &= vbNewLine + If(IsNullOrEmpty(sErr), "thành công.", "Thất bại. Lỗi: " + sErr)
                ' The audit entry is written whether the delete succeeded or failed, with the
                ' outcome appended on a new line.
                LuuVetNguoiDung(DuLieuLV.ThanhToanXa, sMsg, KeyLuuVet, 0, "")
                If Not IsNullOrEmpty(sErr) Then
                    sErr = "Lỗi khi xóa phiếu: " + sErr
                Else
                    ReLoad()
                End If
            End If
            Exit Do
        Loop
        If Not IsNullOrEmpty(sErr) Then
            ' On error the interface is re-initialised before the message is shown.
            InitInterface()
            ErrorMessage(sErr, "", True, True)
        End If
    End Sub

    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        If Not CheckQuyen(LoaiQuyen.Nhom, QuyenCS, ChucNang.Xem, "", True, "", "", True) OrElse Not CheckQuyen(LoaiQuyen.Nhom, QuyenCS, ChucNang.Sua, "", True, "", "", True) Then
            Exit Sub
        End If

        ' Insert mode is captured before saving, because a successful LuuPhieu switches AccessFlag
        ' to Editing; the audit text needs the original mode to choose "Thêm" or "Sửa".
        Dim bByInsert = (AccessFlag = AccessFlags.InsertOrDelete)
        ' If a wait cursor was already showing, this handler neither sets it nor clears it, so an
        ' outer operation keeps control of the cursor.
        Dim bCursorSaved = IsWaitCursor()
        If Not bCursorSaved Then
            SetCursor(Cursors.WaitCursor)
        End If
        Dim sErr As String = ""
        If LuuPhieu(False, sErr) Then
            SetAccessFlag(AccessFlags.Editing)
        End If
        Dim bIgnore = _bFlgIgnore
        Do
            If Not IsNullOrEmpty(sErr) Then
                Exit Do
            End If
            ' Everything is reloaded after the save so the audit message shows the totals as
            ' stored rather than as typed.
            ReLoad(Datas.TatCaLapPhieu, True)

            Dim sMsg As String = String.Concat(If(bByInsert, "Thêm", "Sửa"), " phiếu thanh toán xã {", SoPhieu, "} ngày ", CDate(_rDortalorPhieu.Item("ngay")).ToString("dd/MM/yyyy HH:mm"), " thành công: Tổng chi phí: {tongchiphi}; Tiền trừ: {tientru}; Tiền BH100: {tienbh100}; Tiền BN100: {tienbn100}")
            sMsg &= "; Tiền BH%: {tienbhpt}; Tiền BN%: {tienbnpt}"
            ' Each placeholder is replaced with the ToString of a header column; for example, if
            ' tongtientru is 20000, "{tientru}" becomes "20000".
            sMsg = sMsg.Replace("{tongchiphi}", _rDortalorPhieu.Item("tongchiphi").ToString()).Replace("{tientru}", _rDortalorPhieu.Item("tongtientru").ToString()).Replace("{tienbh100}", _rDortalorPhieu.Item("tongtienbh100").ToString()).Replace("{tienbn100}", _rDortalorPhieu.Item("tongtienbn100").ToString()).Replace("{tienbhpt}", _rDortalorPhieu.Item("tongtienbhpt").ToString()).Replace("{tienbnpt}", _rDortalorPhieu.Item("tongtienbnpt").ToString())
            If bByInsert Then
                ' For inserts only, the audit entry also gets all header values inside <cp>. It
                ' also gets each detail row of the grid source inside <ct>, one per line, leaving
                ' out rows that IsContentRow rejects.
                sMsg &= vbNewLine + "<cp>" + ToValsString(_rDortalorPhieu, Nothing, False, False) + "</cp>"
                sMsg &= vbNewLine + "<ct>" + Join(grgChiTiet.DataSource.AsEnumerable.Where(Function(row) grgChiTiet.IsContentRow(row)).Select(Function(row) ToValsString(row)).ToArray, vbNewLine) + "</ct>"
            End If
            LuuVetNguoiDung(DuLieuLV.ThanhToanXa, sMsg, KeyLuuVet, 0, "")
            Exit Do
        Loop

        ' The cursor is reset only if this handler set it, matching the check at the start.
        If Not bCursorSaved Then
            SetCursor(Nothing)
        End If
        If Not IsNullOrEmpty(sErr) Then
            ErrorMessage(sErr, "", True, True)
        End If
    End Sub

    Private Sub btnThanhToan_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThanhToan.Click
        ' Paying requires view rights on QuyenCS and on Quyens.CpThanhToanXa; no separate edit
        ' right is checked.
        If Not CheckQuyen(LoaiQuyen.Nhom, QuyenCS, ChucNang.Xem, "", True, "", "", True) OrElse Not CheckQuyen(LoaiQuyen.Nhom, Quyens.CpThanhToanXa, ChucNang.Xem, "", True, "", "", True) Then
            Exit Sub
        End If

        Dim sErr As String = ""
        ' When the phiếu is still unpaid, an empty payer defaults to the current user and an empty
        ' payment date defaults to now.
        If Not DaThanhToan Then
            If IsNullOrEmpty(txtNguoiThanhToan.SelectedValue) Then
                txtNguoiThanhToan.SelectedValue = iNguoiDungID_
            End If
            If IsNullOrEmpty(uctNgayTT.Value) Then
                uctNgayTT.Value = Now(Nothing)
            End If
            ' The values are checked again after defaulting, because the assignments above may
            ' still leave the controls empty; GoTo Done skips the reload and the save.
            If txtNguoiThanhToan.SelectedValue Is Nothing OrElse DBNull.Value.Equals(txtNguoiThanhToan.SelectedValue) Then
                sErr = "Người thanh toán không được phép để trống."
                GoTo Done
            End If
            If IsNullOrEmpty(uctNgayTT.Value) Then
                sErr = "Ngày thanh toán không được phép để trống."
                GoTo Done
            End If
        End If
        ' The paid state and the user's entries are saved before ReLoad, which refreshes the
        ' controls from the database; the entries are put back right after it.
        Dim bDaThanhToan = DaThanhToan
        Dim iNguoiTT = txtNguoiThanhToan.SelectedValue
        Dim dateNgayTT = uctNgayTT.Value
        If Not ReLoad(Datas.DortalorPhieu, True) Then
            GoTo Done
        End If
        txtNguoiThanhToan.SelectedValue = iNguoiTT
        uctNgayTT.Value = dateNgayTT
        ' If the reloaded paid state differs from what the form showed, someone else has paid or
        ' cancelled this phiếu in the meantime, and the action is refused.
        If DaThanhToan <> bDaThanhToan Then
            If DaThanhToan Then
                sErr = "Phiếu đã được thanh toán trước đó, bạn không thể thanh toán, xin vui lòng kiểm tra lại"
            Else
                sErr = "Phiếu đã chưa được thanh toán trước đó, bạn không thể hủy thanh toán, xin vui lòng kiểm tra lại"
            End If
        Else
            ' The button toggles the state: an unpaid phiếu is paid and a paid one is cancelled,
            ' each after confirmation, by setting datt and saving with LuuPhieu(True, ...).
            If Not DaThanhToan AndAlso MsgBox("Bạn có chắc chắn muốn thanh toán cho phiếu " + SoPhieu + "?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
                _rDortalorPhieu("datt") = True
                LuuPhieu(True, sErr)
            ElseIf DaThanhToan AndAlso MsgBox("Bạn có chắc chắn muốn hủy thanh toán cho phiếu " + SoPhieu + "?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
                _rDortalorPhieu("datt") = False
                LuuPhieu(True, sErr)
            End If
            ' ReLoad runs whether the user confirmed, declined or the save failed, so the form
            ' always shows the stored state afterward.
            ReLoad()
        End If

' Done is reached either by GoTo from the checks above or by falling through.
Done:
        If Not IsNullOrEmpty(sErr) Then
            ErrorMessage(sErr, "", True, True)
        End If
    End Sub

    Private Sub btnXoaDong_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoaDong.Click
        Dim sErr As String = ""
        ' The grid's current row index is mapped through DefaultViewCt to the underlying DataRow;
        ' no current cell gives Nothing.
        Dim rCT = If(dtgChiTiet.CurrentCell Is Nothing, Nothing, DefaultViewCt(dtgChiTiet.CurrentRow.Index).Row)
        If rCT Is Nothing OrElse Not grgChiTiet.IsContentRow(rCT) Then
            sErr = "Không có chi phí nào được chọn để xóa."
        Else
            ' A row added but never saved is undone locally with RejectChanges, with no database
            ' call. _bFlgIgnore is held True meanwhile so the grid validation handlers skip it,
            ' then restored to its earlier value.
            If rCT.RowState = DataRowState.Added Then
                Dim bIgnore = _bFlgIgnore
                If Not bIgnore Then
                    _bFlgIgnore = True
                End If
                rCT.RejectChanges()
                If Not bIgnore Then
                    _bFlgIgnore = False
                End If
            ElseIf MsgBox("Bạn có chắc chắn muốn xóa chi phí [{tenhh}] (MaHH: {mahh}; MaView: {maview})?".Replace("{tenhh}", CStr(rCT("tenhh"))).Replace("{mahh}", CStr(rCT("mahh"))).Replace("{maview}", CStr(rCT("maview"))), "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
                ' The audit text shows a missing mathanhtoanxact as "@DbNull". "{{sophieu}}" keeps
                ' its outer braces after replacement, so sophieu "12" appears as "{12}", like the
                ' phiếu numbers in the other audit messages.
                Dim sMsg As String = "Xóa chi phí [{tenhh}] (MaHH: {mahh}; MaView: {maview}; MaThanhToanXa: {mathanhtoanxa}; MaThanhToanXaCt: {mathanhtoanxact}) trên phiếu thanh toán xã {{sophieu}} ngày {ngay}".Replace("{tenhh}", CStr(rCT("tenhh"))).Replace("{mahh}", CStr(rCT("mahh"))).Replace("{maview}", CStr(rCT("maview"))).Replace("{mathanhtoanxa}", CStr(rCT("mathanhtoanxa"))).Replace("{mathanhtoanxact}", CStr(IsDBNull(rCT("mathanhtoanxact"), "@DbNull"))).Replace("{sophieu}", CStr(_rDortalorPhieu("sophieu"))).Replace("{ngay}", CDate(rCT("ngay")).ToString("dd/MM/yyyy HH:mm"))
                Do
                    If Not IsNullOrEmpty(sErr) Then
                        Exit Do
                    End If
                    ' Rows with ladichvu set are deleted by their detail key. Other rows go
                    ' through spduocxuatxathanhtoanxa with state -1 and the row's full values; the
                    ' procedure returns two 4000-character NVarChar outputs, and a non-empty first
                    ' output counts as an error.
                    If CBool(rCT("ladichvu")) Then
                        duLieuLamViec_.StoredExec("spdelthanhtoanxact", sErr, "mathanhtoanxact", SqlDbType.NVarChar, rCT("mathanhtoanxact"))
                    Else
                        ' handung is passed unchanged when empty; otherwise it is sent as a
                        ' dd/MM/yyyy string.
                        Dim aryRes As Object() = duLieuLamViec_.StoredExecReturn("spduocxuatxathanhtoanxa", sErr, New String() {"sOut", "4000", "oOut", "4000"}, "mathanhtoanxa", SqlDbType.Int, MaThanhToanXa, "ngay", SqlDbType.DateTime, _rDortalorPhieu("ngay"), "mahh", SqlDbType.Int, rCT("mahh"), "makkx", SqlDbType.Int, _rDortalorPhieu("matuyenduoi"), "makhoan", SqlDbType.Int, rCT("makhoan"), "soluong", SqlDbType.Decimal, rCT("soluong"), "dongia", SqlDbType.Decimal, rCT("dongia"), "losx", SqlDbType.NVarChar, rCT("losx"), "handung", SqlDbType.NVarChar, If(IsNullOrEmpty(rCT("handung")), rCT("handung"), CDate(rCT("handung")).ToString("dd/MM/yyyy")), "ailam", SqlDbType.NVarChar, rCT("ailam"), "ghichu", SqlDbType.NVarChar, rCT("ghichu"), "state", SqlDbType.Int, -1, "sOut", SqlDbType.NVarChar, "", "oOut", SqlDbType.NVarChar, "")
                        ' These early exits leave the loop before the audit entry is written, so
                        ' rejected deletes of stock rows are not logged.
                        If Not IsNullOrEmpty(sErr) Then
                            sErr = "Lỗi khi xóa chi phí: " + sErr
                            Exit Do
                        ElseIf Not (aryRes Is Nothing OrElse IsNullOrEmpty(aryRes(0).ToString)) Then
                            sErr = "Lỗi khi xóa chi phí: " + aryRes(0).ToString
                            Exit Do
                        End If
                    End If

                    sMsg &= vbNewLine + If(IsNullOrEmpty(sErr), "thành công.", "thất bại. Lỗi: " + sErr)
                    LuuVetNguoiDung(DuLieuLV.ThanhToanXa, sMsg, KeyLuuVet, 0, "")
                    If Not IsNullOrEmpty(sErr) Then
                        sErr = "Lỗi khi xóa chi phí: " + sErr
                    Else
                        ' Only after a successful database delete is the row removed from the
                        ' local table and the header totals recalculated.
                        SrcChiTiet.Rows.Remove(rCT)
                        CapNhatTienPh(True)
                    End If
                    Exit Do
                Loop
            End If
        End If

        If Not IsNullOrEmpty(sErr) Then
            ErrorMessage(sErr, "", True, True)
        End If
    End Sub

    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        ReLoad()
    End Sub
#End Region
#Region "[Display & Edit Chi Tiet]"

    Private Sub dtgChiTiet_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dtgChiTiet.EditingControlShowing
        ' A text-combo editor is kept in _exTextEditingCtr and gets NapDuLieuTienIch when the row
        ' already has a maview or tenhh. Any other editor is kept in _ctEditing, whose KeyDown
        ' checks numeric input.
        If GetType(ExTextComboBoxDataGridViewEditingControl).IsAssignableFrom(e.Control.GetType()) Then
            _exTextEditingCtr = e.Control
            Dim rCT As DataRow = If(dtgChiTiet.CurrentCell Is Nothing, Nothing, DefaultViewCt(dtgChiTiet.CurrentCell.RowIndex).Row)
            If Not IsDBNull(rCT.Item("maview")) OrElse Not IsDBNull(rCT.Item("tenhh")) Then
                NapDuLieuTienIch()
            End If
        Else
            _ctEditing = e.Control
        End If
    End Sub

    Private Sub dtgChiTiet_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgChiTiet.CellEndEdit
        ' Clearing _ctEditing stops the key handler and the focus check in RowValidated from using
        ' an editor that has closed.
        _ctEditing = Nothing
    End Sub

    Private Sub dtgChiTiet_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtgChiTiet.CellValidating
    End Sub

    Private Sub dtgChiTiet_CellValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgChiTiet.CellValidated
        If IsViewMode OrElse _bFlgIgnore OrElse Not grgChiTiet.IsContentRow(e.RowIndex) Then
        Else

        End If
    End Sub

    Private Sub dtgChiTiet_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgChiTiet.SelectionChanged
        ' After a failed save, RowValidated sets _cellRestore; the next selection change puts the
        ' current cell back on the failing cell once, unless _bFlgCmdKey is set.
        If Not _cellRestore Is Nothing AndAlso Not _bFlgCmdKey Then
            dtgChiTiet.CurrentCell = dtgChiTiet.Rows(_cellRestore.RowIndex).Cells(_cellRestore.ColumnIndex)
            _cellRestore = Nothing
        End If
    End Sub

    Private Sub dtgChiTiet_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgChiTiet.SizeChanged
        ' Child controls over the grid are repositioned when the grid resizes or the dtcTenHH
        ' column changes width.
        AdjustGridChildControl()
    End Sub

    Private Sub dtgChiTiet_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dtgChiTiet.ColumnWidthChanged
        If e.Column Is dtcTenHH Then
            AdjustGridChildControl()
        End If
    End Sub

    Private Sub dtgChiTiet_UserAddedRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowEventArgs) Handles dtgChiTiet.UserAddedRow
        Dim row As DataRow = DirectCast(e.Row.DataBoundItem, DataRowView).Row
        ' A row the user adds starts with a quantity of 1.
        row("soluong") = 1
    End Sub

    Private Sub dtgChiTiet_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgChiTiet.RowValidating
        ' Validation is skipped in view mode, while _bFlgIgnore is set, and for non-content rows.
        ' Without view and edit rights, e.Cancel keeps the user on the row.
        If IsViewMode OrElse _bFlgIgnore OrElse Not grgChiTiet.IsContentRow(e.RowIndex) Then
        ElseIf Not CheckQuyen(LoaiQuyen.Nhom, QuyenCS, ChucNang.Xem, "", True, "", "", True) OrElse Not CheckQuyen(LoaiQuyen.Nhom, QuyenCS, ChucNang.Sua, "", True, "", "", True) Then
            e.Cancel = True
        Else
            Dim rCT As DataRow = DefaultViewCt(e.RowIndex).Row
            ' Rows left unchanged need no validation or save.
            If rCT.RowState = DataRowState.Unchanged Then
                Exit Sub
            End If
            Dim sErr As String = ""
            If Not ValidateDataRow(rCT, sErr) Then
            Else

            End If
            ' Any message from ValidateDataRow cancels leaving the row and is shown to the user.
            If Not IsNullOrEmpty(sErr) Then
                e.Cancel = True
                ErrorMessage(sErr, "", True, True)
            End If
        End If
    End Sub

    Private Sub dtgChiTiet_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgChiTiet.RowValidated
        If IsViewMode OrElse _bFlgIgnore OrElse Not grgChiTiet.IsContentRow(e.RowIndex) Then
        Else
            ' Unchanged rows are skipped, so simply moving through the grid writes nothing.
            Dim rCT As DataRow = DefaultViewCt(e.RowIndex).Row
            If rCT.RowState = DataRowState.Unchanged Then
                Exit Sub
            End If
            Dim sErr As String = ""
            ' The row's amounts are recalculated first, then the header totals, and only then is
            ' the row saved, so the save uses the updated figures.
            CapNhatTienCt(rCT, True)
            CapNhatTienPhieu()
            LuuChiPhi(rCT, sErr)
            If Not IsNullOrEmpty(sErr) Then
                ErrorMessage(sErr, "", True, True)
                ' Focus returns to the grid unless the grid or its open editor already has it. The
                ' failing cell is then queued for SelectionChanged to select again.
                If Not dtgChiTiet.Focused AndAlso Not (Not _ctEditing Is Nothing AndAlso _ctEditing.Focused) Then
                    dtgChiTiet.Focus()
                End If
                _cellRestore = New DataGridViewCellEventArgs(e.ColumnIndex, e.RowIndex)
            End If
        End If
    End Sub

    Private Sub dtgDsPhieu_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtgDsPhieu.SelectionChanged
        ' A different phiếu is loaded only when the selected list row is not a group header, no
        ' search is running, code is not suppressing events, and its key differs from the one
        ' already loaded.
        If Not _bFlgIgnore AndAlso Not grsTimPhieu.OnSearching AndAlso dtgDsPhieu.CurrentCell IsNot Nothing AndAlso Not grgDsPhieu.IsGroupHeader(dtgDsPhieu.CurrentCell.RowIndex) Then
            Dim row As DataRow = DefaultViewDs(dtgDsPhieu.CurrentCell.RowIndex).Row
            If Not row.Item("mathanhtoanxa").Equals(MaThanhToanXa) Then
                Me.NapPhieu(CInt(row.Item("mathanhtoanxa")), "")
            End If
        End If
    End Sub

    Private Sub _ctEditing_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles _ctEditing.KeyDown
        ' Only Tab and Enter, with or without Shift, are checked, and only in the quantity, unit
        ' price and rate columns.
        If Not _ctEditing Is Nothing AndAlso {Keys.Tab, Keys.Shift Or Keys.Tab, Keys.Enter, Keys.Shift Or Keys.Enter}.Contains(e.KeyData) Then
            Dim cell As DataGridViewCell = dtgChiTiet.CurrentCell
            If {dtcSoLuong.Index, dtcDonGia.Index, dtcTyLe.Index}.Contains(cell.ColumnIndex) Then
                If IsNullOrEmpty(_ctEditing.Text) Then
                    ' An empty rate becomes "100"; an empty quantity or unit price is left as it
                    ' is.
                    If dtcTyLe.Index = cell.ColumnIndex Then
                        _ctEditing.Text = "100"
                    End If
                Else
                    Dim d As Decimal = 0
                    If Not Decimal.TryParse(_ctEditing.Text, d) Then
                        ErrorMessage("Giá trị nhập phải là số >= 0.", "", True, True)
                        e.Handled = True
                    Else
                        ' Valid input is reformatted with the column's format, or "N2" if it has
                        ' none, before the range checks; for example, 1234.5 becomes "1,234.50"
                        ' under N2 in a culture that uses comma grouping.
                        _ctEditing.Text = d.ToString(IsNullOrEmpty(dtgChiTiet.Columns(cell.ColumnIndex).DefaultCellStyle.Format, "N2"))
                        ' Negative values and rates above 100 are reported and the key is marked
                        ' as handled.
                        If d < 0 Then
                            ErrorMessage("[" + Coalesce(dtgChiTiet.Columns(cell.ColumnIndex).ToolTipText, dtgChiTiet.Columns(cell.ColumnIndex).HeaderText) + "] không được phép âm.", "", True, True)
                            e.Handled = True
                        ElseIf cell.ColumnIndex = dtcTyLe.Index AndAlso (d < 0 OrElse d > 100) Then
                            ErrorMessage("Tỷ lệ phải nằm trong khoảng từ 0 đến 100.", "", True, True)
                            e.Handled = True
                        End If
                    End If
                End If
            End If
        End If
    End Sub
#End Region
End Class
