' The patient list popup the cashier screens open to pick a patient (020, and the payment screens 011, 012, 017, 018, 040).
Imports LrSystemCore
Imports ThanhToanCore

Namespace Global.DanhSachBN

    ''' <summary>
    ''' Carries the picked row's makcb as text together with the DataRow it came from, so handlers
    ''' can read other columns without querying again.
    ''' </summary>
    Public Class MaKCBSelectedEventArgs
        Inherits EventArgs
        Public ReadOnly Property MaKCB As String
        Public ReadOnly Property Row As DataRow
        Public Sub New(ByVal maKCB As String, ByVal row As DataRow)
            Me.MaKCB = maKCB : Me.Row = row
        End Sub
    End Class

    ''' <summary>
    ''' Lists the patients of one preset list (DanhSachBNs: the lists offered, the default one chosen) over a date range
    ''' (ThanhToanHelper.LayDanhSachBNdb); a double-click or Enter on a row raises MaKCBSelected with its makcb.
    ''' </summary>
    Public Class frmDanhSachBn
        Inherits Form

        ''' <summary>
        ''' Raised only by ChonBenhNhan, and only when the bound table has a makcb column.
        ''' </summary>
        Public Event MaKCBSelected(ByVal sender As Object, ByVal e As MaKCBSelectedEventArgs)

        Public Property MultiSelect As Boolean
        Public Property DB As ConnectData = duLieuLamViec_
        Protected cboDanhSach As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Width = 260}
        Protected dtpTuNgay As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
        Protected dtpDenNgay As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Width = 110}
        Protected WithEvents btnNap As New Button With {.Text = "Nạp", .AutoSize = True}
        Protected WithEvents dtgBenhNhan As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect}

        ''' <summary>A named list of the screens ("DsCsThuTien": the patients of the cashier).</summary>
        Public Sub New(ByVal tenDanhSach As String)
            ' Any name other than "DsCsThuTien" offers ChuaThanhToan; both cases preselect
            ' CoCPhiChuaThTien when it is offered.
            Me.New(If(tenDanhSach = "DsCsThuTien", DanhSachBNs.DsTrenCsThuTien, DanhSachBNs.ChuaThanhToan), DanhSachBNs.CoCPhiChuaThTien)
        End Sub

        Public Sub New(ByVal dsXem As DanhSachBNs, ByVal dsMacDinh As DanhSachBNs)
            Text = "Danh sách bệnh nhân"
            Size = New Size(700, 420)
            Dim fpn As New FlowLayoutPanel With {.Dock = DockStyle.Top, .AutoSize = True}
            fpn.Controls.AddRange({cboDanhSach, dtpTuNgay, dtpDenNgay, btnNap})
            Controls.Add(dtgBenhNhan)
            Controls.Add(fpn)
            ' A member is offered only when all its bits are in dsXem and it is Bindable; any
            ' member valued 0 passes the mask test for every dsXem. The Contains check keeps an
            ' item from being added twice. The first offered member whose bits all lie in
            ' dsMacDinh becomes the selection.
            For Each v As DanhSachBNs In [Enum].GetValues(GetType(DanhSachBNs))
                If (dsXem And v) = v AndAlso ModEnumUlt.Bindable(v) AndAlso Not cboDanhSach.Items.Contains(v) Then
                    cboDanhSach.Items.Add(v)
                    If (dsMacDinh And v) = v AndAlso cboDanhSach.SelectedIndex < 0 Then cboDanhSach.SelectedItem = v
                End If
            Next
            ' Falls back to the first offered list when no offered member matches dsMacDinh.
            If cboDanhSach.SelectedIndex < 0 AndAlso cboDanhSach.Items.Count > 0 Then cboDanhSach.SelectedIndex = 0
            dtpTuNgay.Value = Date.Today : dtpDenNgay.Value = Date.Today
        End Sub

        ''' <summary>Loads the chosen list; msg on failure.</summary>
        Public Function NapDanhSach(ByRef msg As String) As DataTable
            msg = ""
            ' With no list chosen, it returns Nothing with an empty msg and leaves the grid
            ' unchanged.
            If cboDanhSach.SelectedItem Is Nothing Then Return Nothing
            Dim tb As DataTable = Nothing
            Try
                ' The end bound is the next midnight minus one second, so a range ending on 5
                ' March covers up to 5 March 23:59:59. An exception replaces whatever msg the
                ' helper set.
                tb = ThanhToanHelper.LayDanhSachBNdb(DB, dtpTuNgay.Value.Date, dtpDenNgay.Value.Date.AddDays(1).AddSeconds(-1),
                                                     GetDsBnLoaiNgays.NgayThuTien, CType(cboDanhSach.SelectedItem, DanhSachBNs), "", "", msg)
            Catch ex As Exception
                msg = ex.Message
            End Try
            ' The grid is bound even when tb is Nothing, which clears it after a failed load.
            dtgBenhNhan.DataSource = tb
            Return tb
        End Function

        ''' <summary>Raises MaKCBSelected for the current row.</summary>
        Public Sub ChonBenhNhan()
            If dtgBenhNhan.CurrentRow Is Nothing Then Return
            ' Assumes the grid is bound to a DataTable, so each bound item is a DataRowView.
            Dim r = CType(dtgBenhNhan.CurrentRow.DataBoundItem, DataRowView).Row
            If r.Table.Columns.Contains("makcb") Then RaiseEvent MaKCBSelected(Me, New MaKCBSelectedEventArgs(r("makcb").ToString(), r))
        End Sub

        ''' <summary>
        ''' Also handles Shown, so the list loads with today's dates as soon as the form first
        ''' appears.
        ''' </summary>
        Private Sub btnNap_Click(sender As Object, e As EventArgs) Handles btnNap.Click, Me.Shown
            Dim msg = ""
            NapDanhSach(msg)
            If Not String.IsNullOrEmpty(msg) Then ModMsgBox.MsgBox(msg, Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Sub

        Private Sub dtgBenhNhan_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgBenhNhan.CellDoubleClick
            ' RowIndex -1 is the header row, so header double-clicks are ignored.
            If e.RowIndex >= 0 Then ChonBenhNhan()
        End Sub

        Private Sub dtgBenhNhan_KeyDown(sender As Object, e As KeyEventArgs) Handles dtgBenhNhan.KeyDown
            ' In a single-line If, both statements after Then depend on the Enter test.
            If e.KeyCode = Keys.Enter Then ChonBenhNhan() : e.Handled = True
        End Sub
    End Class

End Namespace
