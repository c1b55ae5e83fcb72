Imports System.ComponentModel

Namespace LrSystemCore

    ''' <summary>Names of the columns a GridGrouper adds to the table it groups.</summary>
    Public Class ColGrNames
        Public Const IsGroupHeader As String = "grIsGroupHeader"
        ''' <summary>
        ''' Set to 1 on the empty row a group gets at its end when AllowUserToAddRows is on.
        ''' </summary>
        Public Const IsNewRow As String = "grIsNewRow"
        ''' <summary>1 = group header, 2 = content row, 3 = a group's new (empty) row.</summary>
        Public Const GroupType As String = "grGroupType"
        Public Const GroupId As String = "grGroupId"
        ''' <summary>
        ''' A Double, so that a row can be placed between two neighbours (CellBeginEdit uses order −
        ''' 0.5).
        ''' </summary>
        Public Const RowOrder As String = "grRowOrder"
    End Class

    ''' <summary>
    ''' Raised once per group after its subtree is built; whatever a handler leaves in Text becomes
    ''' the group's Text.
    ''' </summary>
    Public Class GridGroupTextNeededEventArgs
        Inherits EventArgs
        Public ReadOnly Property GridGroup As GridGroup
        Public Property Text As String
        Public Sub New(group As GridGroup, text As String)
            GridGroup = group : Me.Text = text
        End Sub
    End Class

    ''' <summary>
    ''' Row is the grid row of the real row just created in place of a group's empty row.
    ''' </summary>
    Public Class GroupUserAddRowEventArgs
        Inherits EventArgs
        Public ReadOnly Property Row As DataGridViewRow
        Public Sub New(row As DataGridViewRow)
            Me.Row = row
        End Sub
    End Class

    Public Class CollapsedChangedEventArgs
        Inherits EventArgs
        Public ReadOnly Property GridGroup As GridGroup
        Public ReadOnly Property IsCollapsed As Boolean
        Public Sub New(group As GridGroup, collapsed As Boolean)
            GridGroup = group : IsCollapsed = collapsed
        End Sub
    End Class

    ''' <summary>
    ''' Groups the rows of a DataTable shown in a DataGridView: for each distinct value of the GroupOn
    ''' columns (one level per column) a header row is inserted into GroupingSource (the DataSource
    ''' itself, or a copy when CopyDataSource) and the grid shows GroupingSource sorted group by group.
    ''' Header rows carry grIsGroupHeader = 1; GroupHeaderContentColumns "col~sum" show group sums.
    ''' </summary>
    Public Class GridGrouper
        Inherits Component

        Public Enum ContentCelllHandeds
            DoNothing = 0
            HasHeader
            DataGridViewTextBoxCell
            LrNumberNonNegative
        End Enum

        Public Event GroupDisplayedTextNeeded(sender As Object, e As GridGroupTextNeededEventArgs)
        Public Event UserAddedRow(sender As Object, e As GroupUserAddRowEventArgs)
        Public Event CollapsedStateChanged(sender As Object, e As CollapsedChangedEventArgs)

        Private _grid As DataGridView
        Private _dataSource As DataTable
        Private _groupOn As String = ""
        Private _sort As String = ""
        Private _rowFilter As String = ""
        ''' <summary>
        ''' The filter ApplyView last wrote to the view, used to tell it apart from a filter the
        ''' caller set.
        ''' </summary>
        Private _appliedFilter As String = ""
        Private ReadOnly _groups As New List(Of GridGroup)
        ''' <summary>
        ''' Maps header rows, content rows and empty new rows to the group they lie in; it is
        ''' refilled on every rebuild.
        ''' </summary>
        Private ReadOnly _rowGroup As New Dictionary(Of DataRow, GridGroup)
        ''' <summary>
        ''' Holds group Keys rather than Ids, so a group stays collapsed across rebuilds (Sort,
        ''' UpdateContent) while its key values are unchanged.
        ''' </summary>
        Private ReadOnly _collapsed As New HashSet(Of String)

        Public Sub New()
        End Sub
        Public Sub New(container As IContainer)
            container.Add(Me)
        End Sub

#Region "Properties"
        Public Property DataGridView As DataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                ' Handlers are removed from the old grid first, so a replaced grid no longer
                ' drives this grouper and the new one is not hooked twice.
                If _grid IsNot Nothing Then
                    RemoveHandler _grid.CellFormatting, AddressOf Grid_CellFormatting
                    RemoveHandler _grid.CellBeginEdit, AddressOf Grid_CellBeginEdit
                    RemoveHandler _grid.CellDoubleClick, AddressOf Grid_CellDoubleClick
                End If
                _grid = value
                If _grid IsNot Nothing Then
                    AddHandler _grid.CellFormatting, AddressOf Grid_CellFormatting
                    AddHandler _grid.CellBeginEdit, AddressOf Grid_CellBeginEdit
                    AddHandler _grid.CellDoubleClick, AddressOf Grid_CellDoubleClick
                End If
            End Set
        End Property

        ''' <summary>The table to group; setting it (re)builds the groups.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DataSource As DataTable
            Get
                Return _dataSource
            End Get
            Set(value As DataTable)
                _dataSource = value
                ' A filter the caller put on the table's view (not one of ours) stays as RowFilter.
                If value IsNot Nothing AndAlso value.DefaultView.RowFilter <> _appliedFilter Then _rowFilter = value.DefaultView.RowFilter
                ' With CopyDataSource, grid edits go to the copy and not to the caller's table.
                GroupingSource = If(value Is Nothing, Nothing, If(CopyDataSource, value.Copy(), value))
                _collapsed.Clear()
                UpdateContent()
            End Set
        End Property

        ''' <summary>The table bound to the grid: the content rows plus the header rows.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property GroupingSource As DataTable

        ''' <summary>
        ''' ToDataRow treats grid row indices as positions in this view, which ApplyView sorts and
        ''' filters.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property DefaultView As DataView
            Get
                Return GroupingSource?.DefaultView
            End Get
        End Property

        Public Property CopyDataSource As Boolean

        ''' <summary>Columns grouped on, comma separated; each column is one level.</summary>
        Public Property GroupOn As String
            Get
                Return _groupOn
            End Get
            Set(value As String)
                If value Is Nothing Then value = ""
                ' Setting the same value does not rebuild and keeps the collapsed groups.
                If value = _groupOn Then Return
                _groupOn = value
                _collapsed.Clear()
                If GroupingSource IsNot Nothing Then UpdateContent()
            End Set
        End Property

        ''' <summary>Column (grid column name or data property) where a header shows its text.</summary>
        Public Property DisplayOn As String = ""

        ''' <summary>Order of rows inside a group (and of the groups), as DataView.Sort.</summary>
        Public Property Sort As String
            Get
                Return _sort
            End Get
            Set(value As String)
                _sort = If(value, "")
                ' While a build is running (for instance from a GroupDisplayedTextNeeded handler)
                ' the new sort is only stored and used by the next rebuild.
                If GroupingSource IsNot Nothing AndAlso Not OnBuildGroup Then UpdateContent()
            End Set
        End Property

        Public Property RowFilter As String
            Get
                Return _rowFilter
            End Get
            Set(value As String)
                _rowFilter = If(value, "")
                ' Only the view is refiltered; groups and headers are not rebuilt.
                ApplyView()
            End Set
        End Property

        ''' <summary>Grid columns whose cells the header rows fill: "col" keeps its value, "col~sum" sums the group.</summary>
        Public Property GroupHeaderContentColumns As String = ""
        Public Property GroupHeaderContentCellsHandled As ContentCelllHandeds
        Public Property GroupHeaderRowSelectable As Boolean = True
        Public Property HideGroupHeaderOnFiltering As Boolean = True
        Public Property IgnoreSourceChanging As Boolean
        ''' <summary>Each group gets an empty row at its end; typing in it adds a row to the group (UserAddedRow).</summary>
        Public Property AllowUserToAddRows As Boolean
        Public Property AutoSummary As Boolean = True
        Public Property UseRowHeader As Boolean = True
        ''' <summary>
        ''' Converted to leading spaces at one space per 4 units (10 gives 2).
        ''' </summary>
        Public Property GroupHeaderTextOffset As Integer
        Public Property GroupCoverLinesColor As Color = Color.DarkGray
        Public Property GroupDisplayedTextForeColor As Color = Color.Blue
        Public Property GroupHeaderTextForeColor As Color = Color.Blue
        Public Property GroupSummaryForeColor As Color = Color.Red

        ''' <summary>
        ''' True only while UpdateContent rebuilds the groups.
        ''' </summary>
        <Browsable(False)> Public Property OnBuildGroup As Boolean
        <Browsable(False)> Public Property OnCollapseAll As Boolean

        <Browsable(False)> Public ReadOnly Property Groups As List(Of GridGroup)
            Get
                Return _groups
            End Get
        End Property

        <Browsable(False)> Public ReadOnly Property IsGrouped As Boolean
            Get
                ' False when GroupOn is empty, names no column of the table, or the table has no
                ' content rows.
                Return _groups.Count > 0
            End Get
        End Property

        ''' <summary>Number of content rows in GroupingSource.</summary>
        <Browsable(False)> Public ReadOnly Property SourceRowCount As Integer
            Get
                If GroupingSource Is Nothing Then Return 0
                Return GroupingSource.Rows.Cast(Of DataRow).Count(Function(r) r.RowState <> DataRowState.Deleted AndAlso IsContentRow(r))
            End Get
        End Property
#End Region

#Region "Row kinds"
        Private Function ToDataRow(row As Object) As DataRow
            If row Is Nothing OrElse TypeOf row Is DBNull Then Return Nothing
            If TypeOf row Is DataRow Then Return DirectCast(row, DataRow)
            If TypeOf row Is DataRowView Then Return DirectCast(row, DataRowView).Row
            If TypeOf row Is DataGridViewRow Then Return ToDataRow(DirectCast(row, DataGridViewRow).DataBoundItem)
            ' Any other value is converted by CInt as a grid row index; an index outside the view
            ' gives Nothing.
            Dim i = CInt(row)
            Dim v = DefaultView
            If v Is Nothing OrElse i < 0 OrElse i >= v.Count Then Return Nothing
            Return v(i).Row
        End Function

        Private Shared Function Flag(r As DataRow, col As String) As Boolean
            ' Deleted and detached rows count as unflagged, since their current values cannot be
            ' read.
            If r Is Nothing OrElse r.RowState = DataRowState.Deleted OrElse r.RowState = DataRowState.Detached OrElse Not r.Table.Columns.Contains(col) Then Return False
            Dim v = r(col)
            Return Not IsDBNull(v) AndAlso CInt(v) <> 0
        End Function

        ''' <summary>True for a header row. Takes a grid row index, a DataRow, a DataRowView or a DataGridViewRow.</summary>
        Public Function IsGroupHeader(row As Object) As Boolean
            Return Flag(ToDataRow(row), ColGrNames.IsGroupHeader)
        End Function

        ''' <summary>True for the grid's new row or a group's empty new row.</summary>
        Public Function IsNewRow(row As Object) As Boolean
            If TypeOf row Is DataGridViewRow AndAlso DirectCast(row, DataGridViewRow).IsNewRow Then Return True
            ' The grid's own new row has no DataRow behind it, so it is tested on the grid itself.
            If TypeOf row Is Integer AndAlso _grid IsNot Nothing AndAlso CInt(row) >= 0 AndAlso CInt(row) < _grid.Rows.Count AndAlso _grid.Rows(CInt(row)).IsNewRow Then Return True
            Return Flag(ToDataRow(row), ColGrNames.IsNewRow)
        End Function

        ''' <summary>True for a data row: neither a header nor a new row.</summary>
        Public Function IsContentRow(row As Object) As Boolean
            If TypeOf row Is DataGridViewRow AndAlso DirectCast(row, DataGridViewRow).IsNewRow Then Return False
            Dim r = ToDataRow(row)
            If r Is Nothing OrElse r.RowState = DataRowState.Deleted OrElse r.RowState = DataRowState.Detached Then Return False
            Return Not Flag(r, ColGrNames.IsGroupHeader) AndAlso Not Flag(r, ColGrNames.IsNewRow)
        End Function
#End Region

#Region "Groups"
        ''' <summary>The group of a table row; with rootGroup the top-level group holding it.</summary>
        Public Function GetGroupByRow(row As DataRow, rootGroup As Boolean) As GridGroup
            Dim g As GridGroup = Nothing
            If row Is Nothing OrElse Not _rowGroup.TryGetValue(row, g) Then Return Nothing
            If rootGroup Then
                ' With rootGroup, the Parent chain is followed up to the top-level group.
                While g.Parent IsNot Nothing : g = g.Parent : End While
            End If
            Return g
        End Function

        Public Function GetGroupByTableRow(row As DataRow, rootGroup As Boolean) As GridGroup
            Return GetGroupByRow(row, rootGroup)
        End Function

        Public Function GetGroupByGridRow(rowIndex As Integer, rootGroup As Boolean) As GridGroup
            Return GetGroupByRow(ToDataRow(rowIndex), rootGroup)
        End Function

        Private Sub EnsureColumns(t As DataTable)
            For Each c In {ColGrNames.IsGroupHeader, ColGrNames.IsNewRow, ColGrNames.GroupType, ColGrNames.GroupId}
                ' The default is set before the column joins the table, so the rows already there take it.
                If Not t.Columns.Contains(c) Then t.Columns.Add(New DataColumn(c, GetType(Integer)) With {.DefaultValue = If(c = ColGrNames.GroupType, 2, 0)})
            Next
            ' A row added to the table outside a build gets Double.MaxValue, so it sorts after
            ' every ordered row until the next rebuild.
            If Not t.Columns.Contains(ColGrNames.RowOrder) Then t.Columns.Add(New DataColumn(ColGrNames.RowOrder, GetType(Double)) With {.DefaultValue = Double.MaxValue})
        End Sub

        ''' <summary>Sets a value on a row without making an unchanged row look edited.</summary>
        Private Shared Sub SetQuiet(r As DataRow, col As String, value As Object)
            Dim unchanged = r.RowState = DataRowState.Unchanged
            If Not Equals(r(col), value) Then r(col) = value
            ' Only a row that was Unchanged before is accepted again, so rows with pending edits
            ' keep their state and original values, and Added rows stay Added.
            If unchanged AndAlso r.RowState = DataRowState.Modified Then r.AcceptChanges()
        End Sub

        ''' <summary>Rebuilds the header rows and the order of GroupingSource after its rows changed.</summary>
        Public Sub UpdateContent()
            If _dataSource IsNot Nothing AndAlso GroupingSource Is Nothing Then GroupingSource = If(CopyDataSource, _dataSource.Copy(), _dataSource)
            Dim t = GroupingSource
            ' Ids restart at 1 on every rebuild.
            _groups.Clear() : _rowGroup.Clear()
            If t Is Nothing Then
                If _grid IsNot Nothing Then _grid.DataSource = Nothing
                Return
            End If
            OnBuildGroup = True
            Try
                EnsureColumns(t)
                ' Old header and empty rows are collected into a list first and then removed, so
                ' the loop does not change the collection it walks; only content rows then remain.
                For Each r In t.Rows.Cast(Of DataRow).Where(Function(x) x.RowState <> DataRowState.Deleted AndAlso (Flag(x, ColGrNames.IsGroupHeader) OrElse Flag(x, ColGrNames.IsNewRow))).ToList()
                    t.Rows.Remove(r)
                Next
                ' For example, "Dept, Year" gives the levels Dept then Year; blank names and names
                ' the table lacks are dropped.
                Dim keys = _groupOn.Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "" AndAlso t.Columns.Contains(s)).ToArray()
                ' CurrentRows leaves out deleted rows; the order of this view decides the order of
                ' groups and of rows inside them.
                Dim content As New DataView(t, "", _sort, DataViewRowState.CurrentRows)
                Dim rows = content.Cast(Of DataRowView).Select(Function(v) v.Row).ToList()
                ' Passed ByRef through every level, so each header, content and empty row gets the
                ' next number in display order.
                Dim order As Double = 0
                If keys.Length = 0 Then
                    For Each r In rows
                        SetQuiet(r, ColGrNames.RowOrder, order) : order += 1
                        SetQuiet(r, ColGrNames.GroupId, 0)
                    Next
                Else
                    ' Example: GroupOn "Dept,Year" with sorted rows (A,2020), (A,2021), (B,2020)
                    ' gives header A 0, header A/2020 1, row 2, header A/2021 3, row 4, header B
                    ' 5, header B/2020 6, row 7, with Ids A=1, A/2020=2, A/2021=3, B=4, B/2020=5.
                    BuildLevel(t, rows, keys, 0, Nothing, order)
                End If
            Finally
                OnBuildGroup = False
            End Try
            ' The table is bound only when it is not already bound, so a rebuild does not rebind
            ' the grid.
            If _grid IsNot Nothing AndAlso _grid.DataSource IsNot t Then _grid.DataSource = t
            ApplyView()
        End Sub

        Private Sub BuildLevel(t As DataTable, rows As List(Of DataRow), keys As String(), level As Integer, parent As GridGroup, ByRef order As Double)
            Dim key = keys(level)
            ' GroupBy keeps the order in which each key value first appears in the sorted rows, so
            ' groups follow Sort.
            For Each grp In rows.GroupBy(Function(r) r(key))
                ' Ids come from one count over all levels and start at 1, leaving 0 for "no
                ' parent".
                Dim g As New GridGroup(Me, parent, level, _groups.Count + 1, grp.ToList())
                _groups.Add(g)
                If parent IsNot Nothing Then parent.SubGroups.Add(g)
                Dim h = t.NewRow()
                h(ColGrNames.IsGroupHeader) = 1
                h(ColGrNames.GroupType) = 1
                ' A header carries its parent's Id, so it lies in the parent's group: collapsing
                ' the parent hides it, while collapsing the group itself keeps it visible.
                h(ColGrNames.GroupId) = If(parent Is Nothing, 0, parent.Id)
                h(ColGrNames.RowOrder) = order : order += 1
                Dim p = g
                While p IsNot Nothing
                    ' The header takes the key values of its own group and of every ancestor, so
                    ' it matches its rows in those columns.
                    h(keys(p.GroupLevel)) = p.FirstContentRow(keys(p.GroupLevel))
                    p = p.Parent
                End While
                FillHeaderContent(h, g)
                ' Receives the already advanced counter, which only has to differ between
                ' placeholder rows.
                FillRequired(h, order)
                ' Accepted at once, so a header does not show up as an added row among the table's
                ' changes.
                t.Rows.Add(h) : h.AcceptChanges()
                g.HeaderRow = h
                _rowGroup(h) = g
                If level + 1 < keys.Length Then
                    ' The next level groups only this group's rows.
                    BuildLevel(t, g.ChildRows, keys, level + 1, g, order)
                Else
                    For Each r In g.ChildRows
                        SetQuiet(r, ColGrNames.RowOrder, order) : order += 1
                        SetQuiet(r, ColGrNames.GroupId, g.Id)
                        ' Only leaf groups map content rows, so GetGroupByRow returns the deepest
                        ' group.
                        _rowGroup(r) = g
                    Next
                    If AllowUserToAddRows Then
                        Dim n = t.NewRow()
                        ' The empty row takes every key value of its group, so a row created from
                        ' it lands in the same group.
                        For i = 0 To keys.Length - 1 : n(keys(i)) = g.FirstContentRow(keys(i)) : Next
                        n(ColGrNames.IsNewRow) = 1 : n(ColGrNames.GroupType) = 3 : n(ColGrNames.GroupId) = g.Id
                        n(ColGrNames.RowOrder) = order : order += 1
                        FillRequired(n, order)
                        t.Rows.Add(n) : n.AcceptChanges()
                        _rowGroup(n) = g
                    End If
                End If
                ' Asked after the subtree is built, so a handler already sees SubGroups filled.
                g.Text = RequestText(g)
            Next
        End Sub

        ''' <summary>
        ''' Gives a header (or empty) row a value in the columns that take no NULL and in the key columns:
        ''' numbers below -1000000, texts "~n", so no real row's key is ever repeated.
        ''' </summary>
        Private Shared Sub FillRequired(r As DataRow, n As Double)
            Dim t = r.Table
            For Each c As DataColumn In t.Columns
                ' Computed, read-only, auto-increment and already filled columns are left alone.
                If c.AutoIncrement OrElse c.ReadOnly OrElse c.Expression <> "" OrElse Not IsDBNull(r(c)) Then Continue For
                ' A nullable column outside the primary key stays DBNull.
                If c.AllowDBNull AndAlso Array.IndexOf(t.PrimaryKey, c) < 0 Then Continue For
                Dim ty = c.DataType
                If ty Is GetType(String) Then
                    r(c) = "~" & n
                ElseIf ty Is GetType(Boolean) Then
                    r(c) = False
                ElseIf ty Is GetType(DateTime) Then
                    r(c) = DateTime.MinValue.AddDays(n)
                ElseIf ty Is GetType(Guid) Then
                    r(c) = Guid.NewGuid()
                ElseIf ty.IsPrimitive OrElse ty Is GetType(Decimal) Then
                    ' For example, n = 5 gives −1000005 in a numeric column and "~5" in a text
                    ' column; types not listed here keep DBNull.
                    r(c) = Convert.ChangeType(-1000000 - n, ty)
                End If
            Next
        End Sub

        ''' <summary>Writes a header's "col~sum" cells: the sum of that column over the group's rows.</summary>
        Private Sub FillHeaderContent(h As DataRow, g As GridGroup)
            For Each part In GroupHeaderContentColumns.Split(","c)
                Dim p = part.Trim().Split("~"c)
                ' Plain "col" entries and other suffixes are skipped here.
                If p.Length < 2 OrElse Not p(1).Trim().Equals("sum", StringComparison.OrdinalIgnoreCase) Then Continue For
                Dim col = DataColumnOf(p(0).Trim())
                If col Is Nothing OrElse Not h.Table.Columns.Contains(col) Then Continue For
                Dim s As Decimal = 0
                For Each r In g.ChildRows
                    ' For example, values 10, DBNull and 2.5 sum to 12.5; non-numeric values are
                    ' skipped.
                    If Not IsDBNull(r(col)) AndAlso IsNumeric(r(col)) Then s += CDec(r(col))
                Next
                Try
                    ' If the sum does not fit the column type, the cell stays as it was.
                    h(col) = Convert.ChangeType(s, h.Table.Columns(col).DataType)
                Catch ex As Exception
                End Try
            Next
        End Sub

        Private Function DataColumnOf(gridColumnName As String) As String
            If _grid IsNot Nothing AndAlso _grid.Columns.Contains(gridColumnName) Then
                Dim dp = _grid.Columns(gridColumnName).DataPropertyName
                ' A grid column without a DataPropertyName is taken to be the table column of the
                ' same name.
                Return If(String.IsNullOrEmpty(dp), gridColumnName, dp)
            End If
            Return gridColumnName
        End Function

        Protected Overridable Function RequestText(g As GridGroup) As String
            ' The default text is the first row's value in the group's key column.
            Dim e As New GridGroupTextNeededEventArgs(g, If(g.FirstContentRow Is Nothing, "", g.FirstContentRow(g.KeyColumn).ToString()))
            RaiseEvent GroupDisplayedTextNeeded(Me, e)
            Return e.Text
        End Function

        ''' <summary>Shows GroupingSource in group order, without collapsed groups' rows, filtered by RowFilter.</summary>
        Private Sub ApplyView()
            Dim t = GroupingSource
            If t Is Nothing OrElse Not t.Columns.Contains(ColGrNames.RowOrder) Then Return
            Dim f As New List(Of String)
            If _rowFilter <> "" Then
                ' Header rows always pass the caller's filter; e.g. "Amount > 5" becomes "((Amount
                ' > 5) OR grIsGroupHeader = 1)".
                f.Add("((" & _rowFilter & ") OR " & ColGrNames.IsGroupHeader & " = 1)")
                If HideGroupHeaderOnFiltering Then
                    ' Headers of groups left without a row by the filter are hidden too.
                    Dim shown As New HashSet(Of Integer)(t.Select("(" & _rowFilter & ") AND " & ColGrNames.IsGroupHeader & " = 0").Select(Function(r) CInt(r(ColGrNames.GroupId))))
                    Dim keep As New HashSet(Of GridGroup)
                    For Each g In _groups.Where(Function(x) shown.Contains(x.Id))
                        ' The walk up stops as soon as Add returns False, since that group and its
                        ' ancestors are already kept.
                        While g IsNot Nothing AndAlso keep.Add(g) : g = g.Parent : End While
                    Next
                    ' Headers are picked out by RowOrder because their GroupId is their parent's;
                    ' the invariant culture keeps "." as the decimal point in the filter.
                    Dim gone = _groups.Where(Function(g) Not keep.Contains(g) AndAlso g.HeaderRow IsNot Nothing).Select(Function(g) CDbl(g.HeaderRow(ColGrNames.RowOrder)).ToString(Globalization.CultureInfo.InvariantCulture)).ToList()
                    If gone.Count > 0 Then f.Add(ColGrNames.RowOrder & " NOT IN (" & String.Join(",", gone) & ")")
                End If
            End If
            ' A row's grGroupId is the group it lies in (0 for top-level headers): a collapsed group hides its whole subtree.
            Dim ids As New List(Of String)
            Dim hide As Action(Of GridGroup) = Sub(g)
                                                                   ids.Add(g.Id.ToString())
                                                                   g.SubGroups.ForEach(hide)
                                                               End Sub
            _groups.Where(Function(g) _collapsed.Contains(g.Key)).ToList().ForEach(hide)
            If ids.Count > 0 Then f.Add("(" & ColGrNames.GroupId & " NOT IN (" & String.Join(",", ids.Distinct()) & "))")
            ' The view is always sorted by build order, whatever sort the caller put on it.
            t.DefaultView.Sort = ColGrNames.RowOrder
            _appliedFilter = String.Join(" AND ", f)
            t.DefaultView.RowFilter = _appliedFilter
        End Sub

        Public Sub SetCollapsed(g As GridGroup, collapsed As Boolean)
            ' Setting the state a group already has changes nothing and raises no event.
            If g Is Nothing OrElse g.IsCollapsed = collapsed Then Return
            If collapsed Then _collapsed.Add(g.Key) Else _collapsed.Remove(g.Key)
            ApplyView()
            RaiseEvent CollapsedStateChanged(Me, New CollapsedChangedEventArgs(g, collapsed))
        End Sub

        Friend Function IsCollapsedKey(key As String) As Boolean
            ' Called by the groups' IsCollapsed.
            Return _collapsed.Contains(key)
        End Function
#End Region

#Region "Grid"
        Private Function IsContentColumn(col As DataGridViewColumn) As Boolean
            ' Matches the part before "~", ignoring case, so "Amount" and "Amount~sum" both make
            ' Amount a content column.
            Return GroupHeaderContentColumns.Split(","c).Any(Function(p) p.Split("~"c)(0).Trim().Equals(col.Name, StringComparison.OrdinalIgnoreCase))
        End Function

        Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            ' Only header rows are formatted; content rows keep the grid's formatting.
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 OrElse Not IsGroupHeader(e.RowIndex) Then Return
            Dim g = GetGroupByGridRow(e.RowIndex, False)
            Dim col = _grid.Columns(e.ColumnIndex)
            e.CellStyle.Font = New Font(If(e.CellStyle.Font, _grid.Font), FontStyle.Bold)
            ' Without DisplayOn, the text goes to the first visible text box column in display
            ' order.
            Dim disp = If(DisplayOn <> "", DisplayOn, _grid.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible AndAlso TypeOf c Is DataGridViewTextBoxColumn).OrderBy(Function(c) c.DisplayIndex).Select(Function(c) c.Name).FirstOrDefault())
            If g IsNot Nothing AndAlso (col.Name.Equals(disp, StringComparison.OrdinalIgnoreCase) OrElse col.DataPropertyName.Equals(disp, StringComparison.OrdinalIgnoreCase)) Then
                ' For example, an offset of 8 and a collapsed group "Sales" give "  + Sales".
                e.Value = New String(" "c, GroupHeaderTextOffset \ 4) & If(g.IsCollapsed, "+ ", "") & g.Text
                e.CellStyle.ForeColor = GroupDisplayedTextForeColor
                e.FormattingApplied = True
            ElseIf IsContentColumn(col) Then
                e.CellStyle.ForeColor = GroupSummaryForeColor
            ElseIf TypeOf col Is DataGridViewTextBoxColumn Then
                ' The other text cells of a header are blanked, so key copies and placeholder
                ' values such as "~n" are not shown; non-text columns are not blanked.
                e.Value = "" : e.FormattingApplied = True
            End If
        End Sub

        Private Sub Grid_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs)
            If e.RowIndex < 0 Then Return
            If IsGroupHeader(e.RowIndex) Then
                ' In a header row only content columns can be edited.
                If Not IsContentColumn(_grid.Columns(e.ColumnIndex)) Then e.Cancel = True
                Return
            End If
            Dim n = ToDataRow(e.RowIndex)
            If Not Flag(n, ColGrNames.IsNewRow) Then Return
            ' Typing in a group's empty row: a real row takes its place, just above it.
            e.Cancel = True
            Dim g = GetGroupByRow(n, False)
            Dim r = GroupingSource.NewRow()
            For Each c As String In _groupOn.Split(","c)
                If GroupingSource.Columns.Contains(c.Trim()) Then r(c.Trim()) = n(c.Trim())
            Next
            r(ColGrNames.GroupId) = n(ColGrNames.GroupId)
            ' For example, an empty row at order 7 puts the new row at 6.5, just above it.
            r(ColGrNames.RowOrder) = CDbl(n(ColGrNames.RowOrder)) - 0.5
            ' The column defaults give the new row GroupType 2 and the header and new-row flags 0,
            ' so it counts as a content row.
            GroupingSource.Rows.Add(r)
            If g IsNot Nothing Then g.ChildRows.Add(r) : _rowGroup(r) = g
            ' The new row's grid index is its position in the filtered, sorted view.
            Dim idx = DefaultView.Cast(Of DataRowView).ToList().FindIndex(Function(v) v.Row Is r)
            _grid.CurrentCell = _grid(e.ColumnIndex, idx)
            RaiseEvent UserAddedRow(Me, New GroupUserAddRowEventArgs(_grid.Rows(idx)))
            ' Editing is started again on the new row, since the edit on the empty row was
            ' cancelled.
            _grid.BeginEdit(True)
        End Sub

        Private Sub Grid_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs)
            If e.RowIndex < 0 OrElse Not IsGroupHeader(e.RowIndex) Then Return
            ' Double-clicking a content column does not toggle, so those cells can still be
            ' edited.
            If e.ColumnIndex >= 0 AndAlso IsContentColumn(_grid.Columns(e.ColumnIndex)) Then Return
            Dim g = GetGroupByGridRow(e.RowIndex, False)
            ' Double-clicking a header collapses or expands its group.
            SetCollapsed(g, Not g.IsCollapsed)
        End Sub
#End Region
    End Class

End Namespace

Namespace LrSystemCore.LrDataGridGrouper

    ''' <summary>One group of a GridGrouper: its header row and its content rows (the objects are LrSystemCore.GridGroup).</summary>
    Public Class GridGroup
        Private ReadOnly _owner As GridGrouper
        Public ReadOnly Property Parent As LrSystemCore.GridGroup
        Public ReadOnly Property GroupLevel As Integer
        Public ReadOnly Property Id As Integer
        ''' <summary>The content rows of the group (all levels below it).</summary>
        Public ReadOnly Property ChildRows As List(Of DataRow)
        Public ReadOnly Property SubGroups As New List(Of LrSystemCore.GridGroup)
        Public Property HeaderRow As DataRow
        Public Property Text As String

        Friend Sub New(owner As GridGrouper, parent As LrSystemCore.GridGroup, level As Integer, id As Integer, rows As List(Of DataRow))
            _owner = owner : Me.Parent = parent : GroupLevel = level : Me.Id = id : ChildRows = rows
        End Sub

        ''' <summary>
        ''' The same list as ChildRows.
        ''' </summary>
        Public ReadOnly Property TableRows As List(Of DataRow)
            Get
                Return ChildRows
            End Get
        End Property

        Public ReadOnly Property FirstContentRow As DataRow
            Get
                ' Nothing only when the list is empty.
                Return ChildRows.FirstOrDefault()
            End Get
        End Property

        Public ReadOnly Property KeyColumn As String
            Get
                ' The GroupLevel-th name in GroupOn.
                Return _owner.GroupOn.Split(","c)(GroupLevel).Trim()
            End Get
        End Property

        ''' <summary>The group's key values from the top level down, e.g. "K01|2".</summary>
        Public ReadOnly Property Key As String
            Get
                Dim k = If(FirstContentRow Is Nothing, "", FirstContentRow(KeyColumn).ToString())
                ' Built from the first row's values, so it stays the same across rebuilds while
                ' those values are unchanged.
                Return If(Parent Is Nothing, k, Parent.Key & "|" & k)
            End Get
        End Property

        Public Property IsCollapsed As Boolean
            Get
                Return _owner.IsCollapsedKey(Key)
            End Get
            Set(value As Boolean)
                ' Groups built by GridGrouper are LrSystemCore.GridGroup, so the cast holds for
                ' them.
                _owner.SetCollapsed(DirectCast(Me, LrSystemCore.GridGroup), value)
            End Set
        End Property
    End Class

End Namespace

Namespace LrSystemCore
    ''' <summary>A group of a GridGrouper, as most callers name it.</summary>
    Public Class GridGroup
        Inherits LrDataGridGrouper.GridGroup
        Friend Sub New(owner As GridGrouper, parent As GridGroup, level As Integer, id As Integer, rows As List(Of DataRow))
            MyBase.New(owner, parent, level, id, rows)
        End Sub
    End Class
End Namespace

Namespace CommonComponents

    Public Enum GroupHeaderTextAligns
        Left = 0
        Center
        Right
    End Enum

    Public Enum GroupHeaderAutoTextStyles
        None = 0
        ByGroupInfo
    End Enum

    Public Enum AddNewRowStyles
        None = 0
        onlySelectedRow
        AllGroups
    End Enum

    Public Class GridGroupTextNeededEventArgs
        Inherits LrSystemCore.GridGroupTextNeededEventArgs
        Public Sub New(group As LrSystemCore.GridGroup, text As String)
            MyBase.New(group, text)
        End Sub
    End Class

    Public Class GridGrouper
        Inherits LrSystemCore.GridGrouper

        ''' <summary>
        ''' Raised after the base event, so its handlers start from the text the base handlers left.
        ''' </summary>
        Public Shadows Event GroupDisplayedTextNeeded(sender As Object, e As GridGroupTextNeededEventArgs)

        Public Sub New()
        End Sub
        Public Sub New(container As System.ComponentModel.IContainer)
            MyBase.New(container)
        End Sub

        Public Property GroupHeaderTextAlign As GroupHeaderTextAligns
        Public Property GroupHeaderAutoTextStyle As GroupHeaderAutoTextStyles
        Public Property AddNewRowStyle As AddNewRowStyles

        Protected Overrides Function RequestText(g As LrSystemCore.GridGroup) As String
            ' The base call raises the base event first; its result is the text handlers of this
            ' event start from.
            Dim e As New GridGroupTextNeededEventArgs(g, MyBase.RequestText(g))
            RaiseEvent GroupDisplayedTextNeeded(Me, e)
            Return e.Text
        End Function
    End Class

End Namespace
