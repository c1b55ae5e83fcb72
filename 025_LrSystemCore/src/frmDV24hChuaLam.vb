''' <summary>
''' When shown with ShowDialog, returns OK on any grid cell double-click and Cancel from the exit
''' button.
''' </summary>
Public Class frmDV24hChuaLam

    Private Sub dtgDV_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgDV.CellDoubleClick
        ' Header double-clicks, with RowIndex -1, also return OK.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnThoat.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub
End Class
