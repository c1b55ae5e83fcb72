Imports System.ComponentModel
Imports System.Windows.Forms.VisualStyles

Namespace LrSystemCore

    ''' <summary>Asks whether a row may be checked in a column: set Actived to False to refuse.</summary>
    Public Class DataRowActivedEventAgrs
        Inherits EventArgs
        ''' <summary>
        ''' Defaults to True, so a row may be checked unless some RowCanCheckNeeded handler sets
        ''' this to False. Every handler gets the same instance, so a later handler can overwrite an
        ''' earlier one's answer.
        ''' </summary>
        Public Property Actived As Boolean = True
        Public ReadOnly Property DataRow As DataRow
        Public ReadOnly Property DataGridView As DataGridView
        Public ReadOnly Property Column As DataGridViewColumn
        Public Sub New(row As DataRow, grid As DataGridView, column As DataGridViewColumn)
            DataRow = row : DataGridView = grid : Me.Column = column
        End Sub
    End Class

    ''' <summary>
    ''' SetRow passes one instance to both RowCheckChanging and RowCheckChanged. Checked is the
    ''' value about to be written, not the row's current value.
    ''' </summary>
    Public Class RowCheckChangeEventArgs
        Inherits CancelEventArgs
        Public ReadOnly Property DataRow As DataRow
        Public ReadOnly Property Column As DataGridViewColumn
        Public ReadOnly Property Checked As Boolean
        Public Sub New(row As DataRow, column As DataGridViewColumn, checked As Boolean)
            DataRow = row : Me.Column = column : Me.Checked = checked
        End Sub
    End Class

    ''' <summary>
    ''' Lets the user tick rows in check-box columns of grids bound to DataTables: a click toggles a
    ''' row, Shift+click ticks the range from the last clicked row, a click on the header ticks or
    ''' clears every row. RowCanCheckNeeded decides which rows take a tick; the value goes to the
    ''' column's DataPropertyName in the DataRow.
    ''' </summary>
    Public Class GridMultiCheckProvider
        Inherits Component

        ''' <summary>
        ''' CanCheck raises this for every row SetRow touches. GetCheckState also raises it for each
        ''' unticked row each time a header check box is painted, so handlers run often and should
        ''' be cheap.
        ''' </summary>
        Public Event RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs)
        Public Event RowCheckChanging(sender As Object, e As RowCheckChangeEventArgs)
        Public Event RowCheckChanged(sender As Object, e As RowCheckChangeEventArgs)
        ''' <summary>
        ''' Raised once per CheckRows batch; cancelling it leaves every row untouched and
        ''' CheckProcessEnd is not raised.
        ''' </summary>
        Public Event CheckProcessBegining(sender As Object, e As CancelEventArgs)
        Public Event CheckProcessEnd(sender As Object, e As EventArgs)
        Public Event CheckStateChanged(sender As Object, column As DataGridViewCheckBoxColumn)

        ''' <summary>
        ''' A column is enabled only while it is a key here. The value decides whether its header
        ''' shows a check box and whether a header click ticks or clears all rows.
        ''' </summary>
        Private ReadOnly _columns As New Dictionary(Of DataGridViewCheckBoxColumn, Boolean) ' column -> select all enabled
        ''' <summary>
        ''' The grid row index of the last row clicked in each column, used as the anchor for
        ''' Shift+click. It is only checked against the current row count.
        ''' </summary>
        Private ReadOnly _lastRow As New Dictionary(Of DataGridViewCheckBoxColumn, Integer)
        ''' <summary>
        ''' HashSet.Add returns False for a grid already present, so each grid's handlers are
        ''' attached once however many of its columns are enabled.
        ''' </summary>
        Private ReadOnly _grids As New HashSet(Of DataGridView)

        ''' <summary>When True, a read-only grid takes no ticks.</summary>
        Public Property EnabledByReadOnly As Boolean = True

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

        ''' <summary>Turns ticking on or off for a column (and its header check box with selectAll).</summary>
        Public Sub SetMultiCheckEnabled(column As DataGridViewCheckBoxColumn, enabled As Boolean, Optional selectAll As Boolean = True)
            ' Grid handlers stay attached after disabling; ColumnAt ignores columns no longer in
            ' _columns.
            If Not enabled Then _columns.Remove(column) : Return
            _columns(column) = selectAll
            ' A column not yet added to a grid is recorded, but no handlers are attached until
            ' this is called again once the column has a grid.
            Dim g = column.DataGridView
            If g IsNot Nothing AndAlso _grids.Add(g) Then
                AddHandler g.CellMouseDown, AddressOf Grid_CellMouseDown
                AddHandler g.CellBeginEdit, AddressOf Grid_CellBeginEdit
                AddHandler g.CellPainting, AddressOf Grid_CellPainting
            End If
        End Sub

        Public Sub SetSelectAllEnabled(column As DataGridViewCheckBoxColumn, enabled As Boolean)
            If column Is Nothing Then Return
            If _columns.ContainsKey(column) Then _columns(column) = enabled
            ' Row index -1 is the header cell, so Grid_CellPainting redraws it or stops drawing
            ' the box.
            column.DataGridView?.InvalidateCell(column.Index, -1)
        End Sub

        Private Shared Function RowOf(g As DataGridView, i As Integer) As DataRow
            ' Nothing for an index out of range, for the new-row placeholder and for rows not
            ' bound to a DataRowView. Callers filter these out.
            If i < 0 OrElse i >= g.Rows.Count OrElse g.Rows(i).IsNewRow Then Return Nothing
            Return TryCast(g.Rows(i).DataBoundItem, DataRowView)?.Row
        End Function

        Private Shared Function ColName(column As DataGridViewColumn) As String
            ' An unbound column falls back to its Name, which must then match a DataTable column.
            Return If(String.IsNullOrEmpty(column.DataPropertyName), column.Name, column.DataPropertyName)
        End Function

        Public Function IsChecked(row As DataRow, column As DataGridViewCheckBoxColumn) As Boolean
            Dim v = row(ColName(column))
            ' DBNull counts as unticked. Other values are read as Boolean or else as a number, so
            ' 1 or -1 is ticked and 0 is not.
            If IsDBNull(v) Then Return False
            Return If(TypeOf v Is Boolean, CBool(v), CDec(v) <> 0)
        End Function

        Public Function CanCheck(row As DataRow, column As DataGridViewCheckBoxColumn) As Boolean
            ' The checks run in this order and the event is raised only when the table has the
            ' column and the grid is not refused for being read-only.
            If row Is Nothing OrElse Not row.Table.Columns.Contains(ColName(column)) Then Return False
            If EnabledByReadOnly AndAlso column.DataGridView IsNot Nothing AndAlso column.DataGridView.ReadOnly Then Return False
            Dim e As New DataRowActivedEventAgrs(row, column.DataGridView, column)
            RaiseEvent RowCanCheckNeeded(Me, e)
            Return e.Actived
        End Function

        ''' <summary>Sets one row's tick, with RowCheckChanging (cancellable) and RowCheckChanged.</summary>
        Private Function SetRow(row As DataRow, column As DataGridViewCheckBoxColumn, value As Boolean) As Boolean
            ' No events are raised for rows that cannot change or already hold the value, so
            ' CheckRows counts only real changes.
            If Not CanCheck(row, column) OrElse IsChecked(row, column) = value Then Return False
            Dim e As New RowCheckChangeEventArgs(row, column, value)
            RaiseEvent RowCheckChanging(Me, e)
            If e.Cancel Then Return False
            Dim c = row.Table.Columns(ColName(column))
            ' A Boolean column gets True or False. Any other type gets 1 or 0 converted to it,
            ' e.g. an Int32 column stores 1 and a Decimal column stores 1D.
            row(c) = If(c.DataType Is GetType(Boolean), CObj(value), Convert.ChangeType(If(value, 1, 0), c.DataType))
            RaiseEvent RowCheckChanged(Me, e)
            Return True
        End Function

        ''' <summary>Ticks (or clears) the given rows as one batch between CheckProcessBegining and CheckProcessEnd.</summary>
        Public Function CheckRows(rows As IEnumerable(Of DataRow), column As DataGridViewCheckBoxColumn, value As Boolean) As Integer
            Dim ce As New CancelEventArgs()
            RaiseEvent CheckProcessBegining(Me, ce)
            If ce.Cancel Then Return 0
            Dim n = 0
            Try
                ' ToList fixes the row set before anything is written, because writes can reorder
                ' or filter the bound view that a lazy query over grid rows would read.
                For Each r In rows.ToList()
                    If SetRow(r, column, value) Then n += 1
                Next
            Finally
                ' Raised even when a handler throws mid-batch; the header repaint and
                ' CheckStateChanged below are then skipped.
                RaiseEvent CheckProcessEnd(Me, EventArgs.Empty)
            End Try
            ' The header is repainted even when nothing changed, but CheckStateChanged is raised
            ' only when at least one row changed.
            UpdateCheckState(column)
            If n > 0 Then OnCheckStateChanged(column)
            Return n
        End Function

        ''' <summary>Ticks or clears every row of the column's grid that may be checked.</summary>
        Public Sub CheckAll(column As DataGridViewCheckBoxColumn, value As Boolean)
            Dim g = column.DataGridView
            If g Is Nothing Then Return
            CheckRows(Enumerable.Range(0, g.Rows.Count).Select(Function(i) RowOf(g, i)).Where(Function(r) r IsNot Nothing), column, value)
        End Sub

        ''' <summary>Repaints the header check box of a column, or of every column of a grid.</summary>
        Public Sub UpdateCheckState(target As Object)
            For Each c In _columns.Keys
                ' target may be a column or a grid; either is matched by reference.
                If c Is target OrElse c.DataGridView Is target Then c.DataGridView?.InvalidateCell(c.Index, -1)
            Next
        End Sub

        ''' <summary>Checked when every checkable row is ticked, Indeterminate when some are.</summary>
        Public Function GetCheckState(column As DataGridViewCheckBoxColumn) As CheckState
            Dim g = column.DataGridView
            If g Is Nothing Then Return CheckState.Unchecked
            Dim rows = Enumerable.Range(0, g.Rows.Count).Select(Function(i) RowOf(g, i)).Where(Function(r) r IsNot Nothing AndAlso r.Table.Columns.Contains(ColName(column))).ToList()
            Dim n = rows.Where(Function(r) IsChecked(r, column)).Count()
            If n = 0 Then Return CheckState.Unchecked
            ' CanCheck is asked only about unticked rows. Example: 5 rows, 2 ticked, 1 checkable
            ' and 2 refused gives 2 against 3, so Indeterminate; once that 1 is ticked it is 3
            ' against 3, so Checked, since refused rows do not count.
            Return If(n = rows.Where(Function(r) IsChecked(r, column) OrElse CanCheck(r, column)).Count(), CheckState.Checked, CheckState.Indeterminate)
        End Function

        ''' <summary>
        ''' Derived classes override this to raise their own events, and must call the base to keep
        ''' CheckStateChanged.
        ''' </summary>
        Protected Overridable Sub OnCheckStateChanged(column As DataGridViewCheckBoxColumn)
            RaiseEvent CheckStateChanged(Me, column)
        End Sub

        Private Function ColumnAt(g As DataGridView, index As Integer) As DataGridViewCheckBoxColumn
            ' A negative index is the row-header column.
            If index < 0 Then Return Nothing
            Dim c = TryCast(g.Columns(index), DataGridViewCheckBoxColumn)
            Return If(c IsNot Nothing AndAlso _columns.ContainsKey(c), c, Nothing)
        End Function

        Private Sub Grid_CellMouseDown(sender As Object, e As DataGridViewCellMouseEventArgs)
            Dim g = DirectCast(sender, DataGridView)
            Dim col = ColumnAt(g, e.ColumnIndex)
            If col Is Nothing OrElse e.Button <> MouseButtons.Left Then Return
            If e.RowIndex < 0 Then
                ' Unchecked or Indeterminate ticks every row; Checked clears them all. Nothing
                ' happens when select-all is off for the column.
                If _columns(col) Then CheckAll(col, GetCheckState(col) <> CheckState.Checked)
                Return
            End If
            Dim r = RowOf(g, e.RowIndex)
            ' Clicks on the new row or on unbound rows are ignored and do not move the anchor.
            If r Is Nothing Then Return
            Dim last As Integer
            If (Control.ModifierKeys And Keys.Shift) = Keys.Shift AndAlso _lastRow.TryGetValue(col, last) AndAlso last < g.Rows.Count Then
                Dim a = Math.Min(last, e.RowIndex), b = Math.Max(last, e.RowIndex)
                ' The clicked row's inverted value applies to the whole inclusive range. Example:
                ' anchor 2 and an unticked row 5 ticks rows 2 through 5.
                CheckRows(Enumerable.Range(a, b - a + 1).Select(Function(i) RowOf(g, i)).Where(Function(x) x IsNot Nothing), col, Not IsChecked(r, col))
            Else
                CheckRows({r}, col, Not IsChecked(r, col))
            End If
            ' Every click moves the anchor, whether or not Shift was held.
            _lastRow(col) = e.RowIndex
            g.InvalidateColumn(col.Index)
        End Sub

        ''' <summary>The grid itself never toggles a provider's column: the provider does.</summary>
        Private Sub Grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            ' Cancelling the edit stops the grid toggling the cell itself, so only CellMouseDown
            ' changes values, with its events.
            If ColumnAt(DirectCast(sender, DataGridView), e.ColumnIndex) IsNot Nothing Then e.Cancel = True
        End Sub

        Private Sub Grid_CellPainting(sender As Object, e As DataGridViewCellPaintingEventArgs)
            If e.RowIndex <> -1 Then Return
            Dim col = ColumnAt(DirectCast(sender, DataGridView), e.ColumnIndex)
            If col Is Nothing OrElse Not _columns(col) Then Return
            ' Only background and border are painted, leaving out the header text so the check box
            ' stands alone.
            e.Paint(e.CellBounds, DataGridViewPaintParts.Background Or DataGridViewPaintParts.Border)
            Dim st = GetCheckState(col)
            Dim s = If(st = CheckState.Checked, CheckBoxState.CheckedNormal, If(st = CheckState.Indeterminate, CheckBoxState.MixedNormal, CheckBoxState.UncheckedNormal))
            ' Centres a 13-pixel box with integer division. Example: a cell at (100,0) that is 60
            ' by 24 gives (123,5).
            Dim p As New Point(e.CellBounds.Left + (e.CellBounds.Width - 13) \ 2, e.CellBounds.Top + (e.CellBounds.Height - 13) \ 2)
            CheckBoxRenderer.DrawCheckBox(e.Graphics, p, s)
            ' Handled stops the grid's default painting from drawing over the box.
            e.Handled = True
        End Sub
    End Class

End Namespace

Namespace CommonComponents

    ''' <summary>
    ''' Behaves like the base provider and also reports check-state changes with
    ''' DataGridViewColumnEventArgs.
    ''' </summary>
    Public Class GridMultiCheckProvider
        Inherits LrSystemCore.GridMultiCheckProvider

        ''' <summary>
        ''' Shadows hides the base event only for references typed as this class. The base event is
        ''' still raised, so handlers attached through a base-typed reference keep working.
        ''' </summary>
        Public Shadows Event CheckStateChanged(sender As Object, e As DataGridViewColumnEventArgs)

        Public Sub New()
        End Sub
        Public Sub New(container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub

        Protected Overrides Sub OnCheckStateChanged(column As DataGridViewCheckBoxColumn)
            MyBase.OnCheckStateChanged(column)
            ' Both events fire, the base one first.
            RaiseEvent CheckStateChanged(Me, New DataGridViewColumnEventArgs(column))
        End Sub
    End Class

End Namespace
