' Looks up stock figures for the selected item in the background and shows them on the stock
' lookup form, and also handles colour and warning-count settings saved with SetRegedit. Entering
' a detail row builds a {makk, mahh} pair and starts bgwTinhTon, or parks the pair in mTonChoXuLy
' if the worker is busy. DoWork calls the stored procedure. The completion handler either restarts
' the worker with the parked pair or fills the text boxes. The table kept in txtchuaduyet.Tag is
' what the click handler later shows in dtgchuaxuat.
Imports LrSystemCore

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds at most one pending {makk, mahh} request, so a newer row entry overwrites an older one
    ''' that has not run yet.
    ''' </summary>
    Private mTonChoXuLy As Integer() = Nothing

    Private Sub PicBlue_DoubleClick(sender As Object, e As EventArgs) Handles PicBlue.DoubleClick, Picred.DoubleClick, PicPurple.DoubleClick, PicOrange.DoubleClick, Picgreen.DoubleClick, Picgray.DoubleClick
        Dim Color As New ColorDialog
        Color.Color = sender.BackColor
        If Color.ShowDialog() = Windows.Forms.DialogResult.OK Then
            sender.BackColor = Color.Color
            ' The chosen colour is stored as an ARGB integer, keyed by the form name and the name
            ' of the clicked picture box.
            SetRegedit(Me.Name, sender.Name, sender.BackColor.ToArgb)
        End If
    End Sub

    Private Sub dgvchitietton_RowEnter(sender As Object, e As DataGridViewCellEventArgs) Handles dgvchitietton.RowEnter
        If Not chkxemchitiet.Checked Then Exit Sub
        If IsNothing(dgvDSKK.CurrentRow) Then Exit Sub
        Dim CR As DataRow = CType(dgvchitietton.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        ' When cboLoaikk is -1, makk comes from the detail row itself, so rows without a makk
        ' value are skipped.
        If cboLoaikk.SelectedValue = -1 Then
            'Phiếu nhập
            If CR.Table.Columns.Contains("makk") = False OrElse IsDBNull(CR("makk")) Then Exit Sub
        End If

        Dim mahh As Integer = LocBien(CR("mahh"), Kieu.SoEvrofen, 0, "", False)
        Dim makk As Integer = If(cboLoaikk.SelectedValue = -1, CR("makk"), dgvDSKK.CurrentRow.Cells(dgvcDSKKmakk.Name).Value)
        ' A row change while the worker is still busy is kept and run once the worker completes.
        If Not bgwTinhTon.IsBusy Then
            bgwTinhTon.RunWorkerAsync(New Integer() {makk, mahh})
        Else
            mTonChoXuLy = New Integer() {makk, mahh}
        End If
    End Sub

    Private Sub bgwTinhTon_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles bgwTinhTon.DoWork
        Dim mess As String = ""
        ' malohandung is always sent as NULL, so results are not narrowed to a lot.
        Dim DS As DataSet = cLayDLTon.StoredToDataset("[spLaySoLieuThuc]", mess, New Object() {"makk", SqlDbType.Int, e.Argument(0), "mahh", SqlDbType.Int, e.Argument(1), "malohandung", SqlDbType.Int, DBNull.Value})
        e.Result = New Object() {mess, DS}
    End Sub

    Private Sub bgwTinhTon_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwTinhTon.RunWorkerCompleted
        ' A parked request takes priority, so this run's result is discarded and the newer pair is
        ' computed instead.
        If mTonChoXuLy IsNot Nothing Then
            Dim args As Integer() = mTonChoXuLy
            mTonChoXuLy = Nothing
            bgwTinhTon.RunWorkerAsync(args)
            Exit Sub
        End If
        If e.Result(0) <> "" Then
            txtchuaduyet.Text = e.Result(0).ToString
        Else
            Dim DS As DataSet = e.Result(1)
            If DS.Tables(0).Rows.Count > 0 Then
                txttonthuc.Text = FormatNumber(DS.Tables(0).Rows(0)("soluong"), iDinhDangSoLuong_, 0, False)
                txtchuaduyet.Text = FormatNumber(DS.Tables(1).Rows(0)("soluong"), iDinhDangSoLuong_, 0, False)
                ' A copy of the third table is kept as the detail source for the txtchuaduyet
                ' click.
                txtchuaduyet.Tag = DS.Tables(2).Copy
            Else
                txttonthuc.Text = ""
                txtchuaduyet.Text = ""
                txtchuaduyet.Tag = Nothing
            End If
        End If
    End Sub

    Private Sub txtchuaduyet_Click(sender As Object, e As EventArgs) Handles txtchuaduyet.Click
        If IsNothing(txtchuaduyet.Tag) OrElse txtchuaduyet.Tag.Rows.Count = 0 Then Exit Sub
        dtgchuaxuat.AutoGenerateColumns = False
        dtgchuaxuat.DataSource = txtchuaduyet.Tag
        ' The grid is hidden again by dtgchuaxuat_Validated once focus leaves it.
        dtgchuaxuat.Show()
        dtgchuaxuat.BringToFront()
        dtgchuaxuat.Focus()
    End Sub

    Private Sub dtgchuaxuat_Validated(sender As Object, e As EventArgs) Handles dtgchuaxuat.Validated
        dtgchuaxuat.Hide()
    End Sub

    Private Sub lblcanhbaos_DoubleClick(sender As Object, e As EventArgs) Handles lblcanhbaos.DoubleClick
        If IsAdmin() = False Then Exit Sub
        Dim tam As Object = InputBox("Nhập số bản ghi bảng tồn mức cảnh báo:", "Cấu hình", sIcout, -1, -1, Nothing, False, Nothing, "", "", "Đồng ý", "Bỏ qua", Nothing, Nothing, False, "", False, True, 340, False)
        ' An empty reply leaves the setting unchanged.
        If tam = "" Then Exit Sub
        ' Non-numeric input is parsed by LocBien with 0 as its fallback.
        sIcout = LocBien(tam, Kieu.SoEvrofen, 0, "", False)
        SetRegedit("TRACUUTON", "CANHBAOTON", sIcout)
    End Sub
End Class
