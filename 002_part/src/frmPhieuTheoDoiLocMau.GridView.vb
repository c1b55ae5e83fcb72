' Checks and saves rows of the dtgTheoDoi grid. RowValidating rejects an edited row whose date
' text is not valid. Once a row passes, RowValidated clears the edit flag, fills in the parent
' code and writes changed rows.
Imports LrSystemCore

Partial Public Class frmPhieuTheoDoiLocMau
    Inherits System.Windows.Forms.Form

#Region "GridView"

    Private Sub dtgTheoDoi_RowValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgTheoDoi.RowValidated
        ' Clearing the flag here means later row changes skip the date check until the flag is set
        ' again.
        bDangSuaLuoi = False
        Dim sTB As String = ""
        Dim datarow = GetCurrentRow(dtgTheoDoi, -1)
        If datarow Is Nothing = False Then
            ' Rows with no code get _iMaLocMau, so they are saved under the current record.
            If IsNullOrEmpty(datarow("malocmau")) = True Then
                datarow("malocmau") = _iMaLocMau
            End If
            ' Unchanged rows are skipped, so just leaving a row writes nothing. sTB receives any
            ' message from the save.
            If datarow.RowState <> DataRowState.Unchanged Then
                duLieuLamViec_.CNDatarow(datarow, "theodoilocmauct", sTB, "", -1, True)
                If sTB <> "" Then
                    ModMsgBox.MsgBox(sTB, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                End If
            End If
        End If
    End Sub
    Private Sub dtgTheoDoi_RowValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dtgTheoDoi.RowValidating
        If bDangSuaLuoi = True Then
            Dim ngay As String = dtgTheoDoi.Rows(e.RowIndex).Cells("ngay").EditedFormattedValue
            ' Besides IsDate, at least 12 characters are needed, so a ten-character date with no
            ' time is rejected.
            If IsNullOrEmpty(ngay) = False AndAlso IsDate(ngay) = True AndAlso ngay.Length >= 12 Then
            Else
                ModMsgBox.MsgBox("Chưa nhập đúng định dạng ngày!", MsgBoxStyle.Critical, "Thông báo", Nothing, 0)
                Dim iDong As Integer = e.RowIndex
                ' The focus move is queued with BeginInvoke so it runs after this event returns,
                ' while e.Cancel keeps the user on the row.
                Me.BeginInvoke(New System.Windows.Forms.MethodInvoker(Sub() dtgTheoDoi.CurrentCell = dtgTheoDoi.Rows(iDong).Cells("ngay")))
                e.Cancel = True
                Exit Sub
            End If
        End If
    End Sub

#End Region

End Class
