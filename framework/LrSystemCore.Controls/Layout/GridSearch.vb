Imports System.ComponentModel
Imports System.Text.RegularExpressions

Namespace CommonComponents
    ''' <summary>How typed text is split into words: All/AndOperator/Auto need every word anywhere in a value,
    ''' StartWithEachWord/Start_with need each word at a value's start, Single takes the text as one phrase.</summary>
    Public Enum SplitWordMatchModes
        All = 0 : AndOperator = 0 : [Auto] = 0
        StartWithEachWord = 1 : Start_with = 1
        [Single] = 2
    End Enum
End Namespace

Namespace LrSystemCore

    ''' <summary>
    ''' Search text box for a grid: typing filters the rows of the grid's DataTable/DataView to those
    ''' whose TargetColumns (or, when empty, the visible bound columns) contain the words typed, then
    ''' raises SearchingEnd. The filter is added to the view's own filter, which is restored when the text
    ''' is cleared.
    ''' </summary>
    Public Class GridSearch
        Inherits TextBox

        Public Event SearchingEnd As EventHandler

        Private _baseFilter As String
        Private _view As DataView

        Public Property DataGridView As DataGridView
        ''' <summary>Data columns searched, comma separated.</summary>
        Public Property TargetColumns As String = ""
        <DefaultValue(True)> Public Property EnabledSearching As Boolean = True
        ''' <summary>Search only on Enter instead of on every change.</summary>
        Public Property SearchOnEnter As Boolean
        ''' <summary>After a search, make the first found row current.</summary>
        <DefaultValue(True)> Public Property SetGridCurrentCell As Boolean = True
        <DefaultValue(True)> Public Property IgnoreInvisibleColumns As Boolean = True
        Public Property OrderingEnabled As Boolean
        Public Property RememberGridRow As Boolean
        Public Property SplitWordMatchMode As CommonComponents.SplitWordMatchModes
        Public Property WatermarkText As String = ""
        Public Property Image As Image
        ''' <summary>True while DoSearching runs.</summary>
        <Browsable(False)> Public Property OnSearching As Boolean

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            If Not SearchOnEnter Then DoSearching()
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            MyBase.OnKeyDown(e)
            If e.KeyCode = Keys.Enter AndAlso SearchOnEnter Then DoSearching() : e.Handled = True
        End Sub

        Private Function GridView() As DataView
            Dim src = DataGridView?.DataSource
            If TypeOf src Is BindingSource Then src = DirectCast(src, BindingSource).List
            If TypeOf src Is DataTable Then Return DirectCast(src, DataTable).DefaultView
            If TypeOf src Is DataSet AndAlso DataGridView.DataMember <> "" Then Return DirectCast(src, DataSet).Tables(DataGridView.DataMember).DefaultView
            Return TryCast(src, DataView)
        End Function

        ''' <summary>The filter expression matching text on the columns of t; "" for empty text.</summary>
        Public Function BuildFilter(t As DataTable, text As String) As String
            text = text.Trim()
            If text = "" Then Return ""
            Dim cols As IEnumerable(Of String)
            If TargetColumns.Trim() <> "" Then
                cols = TargetColumns.Split(","c).Select(Function(s) s.Trim())
            ElseIf DataGridView IsNot Nothing Then
                cols = DataGridView.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.DataPropertyName <> "" AndAlso (c.Visible OrElse Not IgnoreInvisibleColumns)).Select(Function(c) c.DataPropertyName)
            Else
                cols = t.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName)
            End If
            cols = cols.Where(Function(c) t.Columns.Contains(c)).Distinct().ToList()
            If Not cols.Any() Then Return ""
            Dim mode = SplitWordMatchMode
            Dim words = If(mode = CommonComponents.SplitWordMatchModes.Single, {text}, Regex.Split(text, "\s+"))
            Dim atStart = mode = CommonComponents.SplitWordMatchModes.StartWithEachWord
            Return String.Join(" AND ", words.Select(Function(w)
                                                         Dim lit = "'" & If(atStart, "", "%") & EscapeLike(w) & "%'"
                                                         Return "(" & String.Join(" OR ", cols.Select(Function(c) "CONVERT([" & c.Replace("]", "\]") & "], 'System.String') LIKE " & lit)) & ")"
                                                     End Function))
        End Function

        Friend Shared Function EscapeLike(s As String) As String
            Dim b As New System.Text.StringBuilder()
            For Each ch In s
                Select Case ch
                    Case "'"c : b.Append("''")
                    Case "*"c, "%"c, "["c, "]"c : b.Append("[").Append(ch).Append("]")
                    Case Else : b.Append(ch)
                End Select
            Next
            Return b.ToString()
        End Function

        ''' <summary>Filters the grid by the current text and raises SearchingEnd.</summary>
        Public Sub DoSearching()
            If Not EnabledSearching OrElse OnSearching Then Return
            Dim v = GridView()
            If v Is Nothing OrElse v.Table Is Nothing Then Return
            OnSearching = True
            Try
                If v IsNot _view OrElse _baseFilter Is Nothing Then _view = v : _baseFilter = v.RowFilter
                Dim f = BuildFilter(v.Table, Text)
                If f = "" Then
                    v.RowFilter = _baseFilter : _baseFilter = Nothing
                Else
                    v.RowFilter = If(_baseFilter = "", f, "(" & _baseFilter & ") AND " & f)
                End If
                If SetGridCurrentCell AndAlso DataGridView.Rows.Count > 0 Then
                    Dim c = DataGridView.Columns.Cast(Of DataGridViewColumn).Where(Function(x) x.Visible).OrderBy(Function(x) x.DisplayIndex).FirstOrDefault()
                    If c IsNot Nothing Then DataGridView.CurrentCell = DataGridView(c.Index, 0)
                End If
            Finally
                OnSearching = False
            End Try
            RaiseEvent SearchingEnd(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>A search text box: each change raises SearchingStart (cancellable), then SearchingEnd.</summary>
    Public Class SearchBox
        Inherits TextBox

        Public Event SearchingStart As CancelEventHandler
        Public Event SearchingEnd As EventHandler

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            Dim ce As New CancelEventArgs()
            RaiseEvent SearchingStart(Me, ce)
            If Not ce.Cancel Then RaiseEvent SearchingEnd(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>Finds the rows of a DataTable whose TargetSearchColumns contain a text.</summary>
    Public Class SearchManager

        <Flags>
        Public Enum SearchMatchOptions
            None = 0
            ExactPhrase = 1
            AllTerms = 2
            AnyTerms = 4
            WordsOrderNoMatter = 8
            MatchCase = 16
            MatchKanaType = 32
            MatchWidth = 64
            SearchByRegex = 128
            All = ExactPhrase Or AllTerms Or AnyTerms Or WordsOrderNoMatter
        End Enum

        Public Enum PriorityOrders
            None = 0
            Value
            ExactFirst
            AlphabeticalFirst
            MemberSort
        End Enum

        Public Enum ItemPriorityOders
            None = 0
            FavouriteFirst
        End Enum

        Public Property DataSource As DataTable
        ''' <summary>Columns searched, comma separated; empty means every column.</summary>
        Public Property TargetSearchColumns As String = ""
        ''' <summary>With it the text is split into words (each searched); without it the text is one phrase.</summary>
        Public Property SplitWordSearchEnabled As Boolean = True
        Public Property ResultMatchOptions As SearchMatchOptions = SearchMatchOptions.AllTerms

        Private Function Columns() As List(Of String)
            If TargetSearchColumns.Trim() = "" Then Return DataSource.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToList()
            Return TargetSearchColumns.Split(","c).Select(Function(s) s.Trim()).Where(Function(s) DataSource.Columns.Contains(s)).ToList()
        End Function

        ''' <summary>
        ''' Rows matching text: the whole phrase (ExactPhrase), every word (AllTerms) or any word (AnyTerms)
        ''' in one of the columns; MatchCase compares case, SearchByRegex takes text as a pattern.
        ''' </summary>
        Public Function DoSearching(text As String) As DataRow()
            If DataSource Is Nothing Then Return New DataRow() {}
            text = If(text, "").Trim()
            If text = "" Then Return DataSource.Select()
            Dim opt = ResultMatchOptions
            Dim cmp = If(opt.HasFlag(SearchMatchOptions.MatchCase), StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase)
            Dim cols = Columns()
            Dim words = If(SplitWordSearchEnabled, text.Split({" "c}, StringSplitOptions.RemoveEmptyEntries), {text})
            Dim has = Function(r As DataRow, w As String) cols.Any(Function(c)
                                                                    Dim s = r(c).ToString()
                                                                    If opt.HasFlag(SearchMatchOptions.SearchByRegex) Then
                                                                        Try
                                                                            Return Regex.IsMatch(s, w, If(cmp = StringComparison.Ordinal, RegexOptions.None, RegexOptions.IgnoreCase))
                                                                        Catch ex As ArgumentException
                                                                        End Try
                                                                    End If
                                                                    Return s.IndexOf(w, cmp) >= 0
                                                                End Function)
            Return DataSource.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted AndAlso
                ((opt.HasFlag(SearchMatchOptions.ExactPhrase) AndAlso has(r, text)) OrElse
                 ((opt.HasFlag(SearchMatchOptions.AllTerms) OrElse opt = SearchMatchOptions.None OrElse opt.HasFlag(SearchMatchOptions.WordsOrderNoMatter)) AndAlso words.All(Function(w) has(r, w))) OrElse
                 (opt.HasFlag(SearchMatchOptions.AnyTerms) AndAlso words.Any(Function(w) has(r, w))))).ToArray()
        End Function

        ''' <summary>Rows of tbl whose column contains every word of text (case ignored).</summary>
        Public Shared Function DoFilterExtenal(tbl As DataTable, text As String, column As String) As DataRow()
            If tbl Is Nothing Then Return New DataRow() {}
            Dim m As New SearchManager With {.DataSource = tbl, .TargetSearchColumns = column}
            Return m.DoSearching(text)
        End Function
    End Class

    ''' <summary>Colours the cells of a grid's TargetHightlightColumns that contain Text.</summary>
    Public Class HighlightManager
        Private _grid As DataGridView
        Private _text As String = ""

        Public Property HighlightColor As Color = Color.Yellow
        Public Property SplitWordSearchEnabled As Boolean = True
        ''' <summary>Data columns (or grid column names) highlighted, comma separated; empty means all.</summary>
        Public Property TargetHightlightColumns As String = ""

        Public Property DataGridView As DataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                If _grid IsNot Nothing Then RemoveHandler _grid.CellFormatting, AddressOf Grid_CellFormatting : _grid.Invalidate()
                _grid = value
                If _grid IsNot Nothing Then AddHandler _grid.CellFormatting, AddressOf Grid_CellFormatting : _grid.Invalidate()
            End Set
        End Property

        Public Property Text As String
            Get
                Return _text
            End Get
            Set(value As String)
                _text = If(value, "")
                _grid?.Invalidate()
            End Set
        End Property

        ''' <summary>True when the value contains the text (each word of it, with SplitWordSearchEnabled).</summary>
        Public Function IsMatch(value As Object) As Boolean
            If _text.Trim() = "" OrElse value Is Nothing OrElse IsDBNull(value) Then Return False
            Dim s = value.ToString()
            Dim words = If(SplitWordSearchEnabled, _text.Split({" "c}, StringSplitOptions.RemoveEmptyEntries), {_text.Trim()})
            Return words.All(Function(w) s.IndexOf(w, StringComparison.OrdinalIgnoreCase) >= 0)
        End Function

        Private Sub Grid_CellFormatting(sender As Object, e As DataGridViewCellFormattingEventArgs)
            If e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Return
            Dim c = _grid.Columns(e.ColumnIndex)
            Dim targets = TargetHightlightColumns.Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToList()
            If targets.Count > 0 AndAlso Not targets.Any(Function(t) t.Equals(c.DataPropertyName, StringComparison.OrdinalIgnoreCase) OrElse t.Equals(c.Name, StringComparison.OrdinalIgnoreCase)) Then Return
            If IsMatch(e.Value) Then e.CellStyle.BackColor = HighlightColor
        End Sub
    End Class

End Namespace

Namespace CommonComponents
    Public Class GridSearch
        Inherits LrSystemCore.GridSearch
    End Class
End Namespace
