Imports System.ComponentModel
Imports CommonComponents

Namespace LrSystemCore

    ''' <summary>A text box with a drop-down grid of the rows of DataSource (or of Items). Typing searches
    ''' the rows (code, value, display text; words in any order, accents ignored); Enter, a click or
    ''' leaving the box selects the best match, which SelectedRow/SelectedValue give back.</summary>
    Public Class ExTextComboBox
        Inherits ExButtonTextBox

        ''' <summary>
        ''' Names sharing a value are aliases. The code compares only against DropDownList (1) and
        ''' Simple (2), so every other style behaves like DropDown.
        ''' </summary>
        Public Enum DropDownStyles
            DropDown = 0 : Editable = 0 : AutoSuggest = 0 : Switch = 0
            DropDownList = 1 : List = 1 : SuggestList = 1 : ComboList = 1
            Simple = 2
        End Enum

        Public Enum EmptyTextValidateActions
            AutoFitValue = 0 : Reset = 0 : None = 0 : ReFormat = 0
            Keep = 1 : AcceptAndRaiseValidate = 1
            InvalidText = 2 : ShowError = 2
        End Enum

        Public Enum ExGridSelectValueKeys
            AllKeys = 0
            PressEnterKey = 1
        End Enum

        Public Enum ExtendedSetValueMethods
            IdanticalKey = 0
            ComboBoxValue = 1
            GetAttributeFromGrid = 2
        End Enum

        Public Enum MouseSelectStyles
            MapBackcolorToSelectedItem = 0
            PopupGridAnchor = 1
        End Enum

        ''' <summary>
        ''' Flags lets the hot keys be combined, as the F4 Or AltDownArrow default does.
        ''' </summary>
        <Flags>
        Public Enum ShowHidePopupHotkeys
            None = 0
            F4 = 1
            AltDownArrow = 2
            AnyControlKeyDown = 4
        End Enum

        Private _nguon As DataTable
        Private _view As DataView
        Private _hang As DataRow
        ''' <summary>
        ''' _giaTriCho holds a SelectedValue set while there is no view yet; the next ApDungNguon
        ''' looks it up and then clears it.
        ''' </summary>
        Private _giaTriCho As Object
        ''' <summary>
        ''' _dangGan is True while code writes the text, so OnTextChanged does not treat it as
        ''' typing and open the drop grid.
        ''' </summary>
        Private _dangGan As Boolean
        ''' <summary>
        ''' The popup is created the first time ShowDropDown runs and is disposed with the box.
        ''' </summary>
        Private _popup As PopupLuoi
        Private _rowFilter As String = ""
        Private _sort As String = ""

        Public Event SelectedValueChanged As EventHandler

        ''' <summary>
        ''' These column objects are created once and reused each time the grid's columns are
        ''' rebuilt. ThemCot overwrites their widths with the *ColumnWidth properties, and
        ''' ColDisplay fills the remaining width.
        ''' </summary>
        Public Sub New()
            ColCode = New DataGridViewTextBoxColumn With {.Width = 40}
            ColDisplay = New DataGridViewTextBoxColumn With {.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill}
            ColDescription = New DataGridViewTextBoxColumn With {.Width = 100}
            ColExtend = New DataGridViewTextBoxColumn With {.Width = 80}
        End Sub

#Region "Properties"
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property CodeMember As String = ""
        Public Property DescriptionMember As String = ""
        Public Property ExtendedMember As String = ""
        Public Property CodeColumnWidth As Integer = 40
        Public Property ExCodeColumnWidth As Integer = 40
        Public Property DescriptionColumnWidth As Integer = 100
        Public Property ExtendedColumnWidth As Integer = 80
        Public Property DropDownWidth As Integer = 0
        Public Property AutoFitDropDownWidth As Boolean = True
        Public Property MaxDropDownItems As Integer = 12
        Public Property DropDownStyle As DropDownStyles = DropDownStyles.DropDown
        Public Property EmptyTextValidateAction As EmptyTextValidateActions = EmptyTextValidateActions.AutoFitValue
        Public Property ExGridEatKeyOnSelectValue As Boolean = True
        Public Property ShowDropDownButtonVisible As Boolean
            Get
                Return ExButtonVisible
            End Get
            Set(value As Boolean)
                ExButtonVisible = value
            End Set
        End Property
        Public Property ExGridSelectValueKey As ExGridSelectValueKeys
        Public Property ExtendedSetValueMethod As ExtendedSetValueMethods
        Public Property ItemPriorityOrder As ItemPriorityOders
        Public Property MouseSelectStyle As MouseSelectStyles
        Public Property ShowHidePopupHotkey As ShowHidePopupHotkeys = ShowHidePopupHotkeys.F4 Or ShowHidePopupHotkeys.AltDownArrow
        Public Property ShowPopupDirection As ShowPopupDirections = ShowPopupDirections.Down
        Public Property AcceptPreFilterValue As Boolean
        Public Property CheckSourcePrimaryKey As Boolean = True
        Public Property SplitWordSearchEnabled As Boolean = True
        Public Property SplitWordMatchMode As SplitWordMatchModes = SplitWordMatchModes.All
        Public Property PriorityOrder As PriorityOrders = PriorityOrders.ByDisplayText
        Public Property ResultMatchOptions As SearchMatchOptions = SearchMatchOptions.All

        ''' <summary>The drop grid's columns (callers set their cell styles).</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property ColCode As DataGridViewTextBoxColumn
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property ColDisplay As DataGridViewTextBoxColumn
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property ColDescription As DataGridViewTextBoxColumn
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property ColExtend As DataGridViewTextBoxColumn

        ''' <summary>The list used when there is no DataSource.</summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property Items As New List(Of Object)

        Public Property DataSource As DataTable
            Get
                Return _nguon
            End Get
            Set(value As DataTable)
                _nguon = value
                ' Every assignment, even of the same table, rebuilds the view and selects the
                ' former value again if it is still present.
                ApDungNguon()
            End Set
        End Property

        Public Property RowFilter As String
            Get
                Return _rowFilter
            End Get
            Set(value As String)
                ' Nothing is stored as "". The view is rebuilt only when a DataSource exists.
                _rowFilter = If(value, "")
                If _nguon IsNot Nothing Then ApDungNguon()
            End Set
        End Property

        Public Property Sort As String
            Get
                Return _sort
            End Get
            Set(value As String)
                _sort = If(value, "")
                If _nguon IsNot Nothing Then ApDungNguon()
            End Set
        End Property

        ''' <summary>The rows offered (DataSource with RowFilter and Sort applied, or the Items).</summary>
        <Browsable(False)>
        Public ReadOnly Property View As DataView
            Get
                ' The Items view is built once, and only when there is no DataSource. Later
                ' changes to Items are not seen, because _view is then no longer Nothing.
                If _view Is Nothing AndAlso _nguon Is Nothing AndAlso Items.Count > 0 Then TaoViewItems()
                Return _view
            End Get
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedRow As DataRow
            Get
                Return _hang
            End Get
            Set(value As DataRow)
                ChonHang(value)
                ' ChonHang(Nothing) clears the text only in DropDownList style, so the text is
                ' cleared here for the other styles.
                If value Is Nothing Then _dangGan = True : MyBase.Text = "" : _dangGan = False
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedValue As Object
            Get
                If _hang Is Nothing Then Return Nothing
                Return _hang(CotGiaTri)
            End Get
            Set(value As Object)
                ' With no rows to search yet, the value is kept in _giaTriCho, and ApDungNguon
                ' selects it when a DataSource arrives.
                If View Is Nothing Then _giaTriCho = value : Return
                Dim r As DataRow = TimTheoGiaTri(value)
                ChonHang(r)
                If r Is Nothing Then _dangGan = True : MyBase.Text = "" : _dangGan = False
            End Set
        End Property

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedIndex As Integer
            Get
                If _hang Is Nothing OrElse View Is Nothing Then Return -1
                ' The index is counted in view order, after RowFilter and Sort are applied, by
                ' scanning for the selected row.
                For i As Integer = 0 To _view.Count - 1
                    If _view(i).Row Is _hang Then Return i
                Next
                Return -1
            End Get
            Set(value As Integer)
                ' An index outside 0 to Count-1 clears the selection.
                ChonHang(If(View IsNot Nothing AndAlso value >= 0 AndAlso value < _view.Count, _view(value).Row, Nothing))
            End Set
        End Property
#End Region

        Private ReadOnly Property CotGiaTri As String
            Get
                ' The value column is ValueMember if the row has it, else DisplayMember, else the
                ' row's first column.
                If ValueMember <> "" AndAlso _hang IsNot Nothing AndAlso _hang.Table.Columns.Contains(ValueMember) Then Return ValueMember
                If DisplayMember <> "" AndAlso _hang IsNot Nothing AndAlso _hang.Table.Columns.Contains(DisplayMember) Then Return DisplayMember
                Return If(_hang Is Nothing, ValueMember, _hang.Table.Columns(0).ColumnName)
            End Get
        End Property

        Private Function Cot(r As DataRow, ten As String) As String
            ' An empty name or a missing column gives "", which FindRows then treats as text that
            ' matches nothing.
            If String.IsNullOrEmpty(ten) OrElse Not r.Table.Columns.Contains(ten) Then Return ""
            Return Convert.ToString(r(ten))
        End Function

        Private Function ChuHienThi(r As DataRow) As String
            If r Is Nothing Then Return ""
            If DisplayMember <> "" AndAlso r.Table.Columns.Contains(DisplayMember) Then Return Cot(r, DisplayMember)
            Return Convert.ToString(r(0))
        End Function

        Private Sub TaoViewItems()
            Dim dt As New DataTable()
            dt.Columns.Add("Value", GetType(Object)) : dt.Columns.Add("Display", GetType(String))
            For Each o As Object In Items
                ' Each item becomes a row holding the item itself and its ToString text.
                dt.Rows.Add(o, Convert.ToString(o))
            Next
            ' ValueMember and DisplayMember are filled in only when empty. Names the caller set
            ' that are not among these columns fall back through CotGiaTri and ChuHienThi.
            If ValueMember = "" Then ValueMember = "Value"
            If DisplayMember = "" Then DisplayMember = "Display"
            _view = New DataView(dt)
        End Sub

        Private Sub ApDungNguon()
            ' The value is read before the view is replaced. When nothing is selected, the pending
            ' value from _giaTriCho is used.
            Dim giaTri As Object = If(_hang IsNot Nothing, SelectedValue, _giaTriCho)
            _view = PopupLuoi.TaoView(_nguon, _rowFilter, _sort)
            _giaTriCho = Nothing
            ' Clearing the grid's columns makes the next ShowDropDown rebuild them for the new
            ' table.
            If _popup IsNot Nothing Then _popup.Grid.DataSource = Nothing : _popup.Grid.Columns.Clear()
            ' The former selection stays when it is still among the rows; otherwise nothing is selected.
            ChonHang(If(giaTri Is Nothing OrElse _view Is Nothing, Nothing, TimTheoGiaTri(giaTri)))
        End Sub

        Private Function TimTheoGiaTri(value As Object) As DataRow
            If value Is Nothing OrElse IsDBNull(value) OrElse View Is Nothing Then Return Nothing
            ' ValueMember is used if the table has it; otherwise DisplayMember.
            Dim cotGT As String = If(ValueMember <> "" AndAlso _view.Table.Columns.Contains(ValueMember), ValueMember, DisplayMember)
            If cotGT = "" OrElse Not _view.Table.Columns.Contains(cotGT) Then Return Nothing
            Dim s As String = Convert.ToString(value)
            For Each rv As DataRowView In _view
                ' Values are compared as text, so an Integer 5 finds a row whose column holds "5".
                ' The first row in view order wins.
                If Convert.ToString(rv(cotGT)) = s Then Return rv.Row
            Next
            Return Nothing
        End Function

        ''' <summary>Selects a row (Nothing clears), shows its display text and raises SelectedValueChanged
        ''' when the selection changed.</summary>
        Protected Sub ChonHang(r As DataRow)
            ' The comparison is by reference, so choosing the already-selected row again refreshes
            ' the text without raising SelectedValueChanged.
            Dim doi As Boolean = r IsNot _hang
            _hang = r
            _dangGan = True
            ' Selecting Nothing leaves typed text in place, except in DropDownList style, where
            ' the text is cleared.
            If r IsNot Nothing OrElse DropDownStyle = DropDownStyles.DropDownList Then MyBase.Text = ChuHienThi(r)
            _dangGan = False
            If doi Then OnSelectedValueChanged(EventArgs.Empty)
        End Sub

        Protected Overridable Sub OnSelectedValueChanged(e As EventArgs)
            RaiseEvent SelectedValueChanged(Me, e)
        End Sub

        ''' <summary>Selects the first row offered (nothing when there is none).</summary>
        Public Sub SelectFirstValue()
            ChonHang(If(View IsNot Nothing AndAlso _view.Count > 0, _view(0).Row, Nothing))
        End Sub

        ''' <summary>The rows that match a typed text, best first: exact code/value/display matches, then
        ''' rows whose code/value/display start with it, then the other matches.</summary>
        Public Function FindRows(text As String) As List(Of DataRow)
            Dim kq As New List(Of KeyValuePair(Of Integer, DataRow))
            ' Both the search text and every compared field go through PopupLuoi.BoDau. A Nothing
            ' search text counts as empty.
            Dim tim As String = PopupLuoi.BoDau(If(text, "").Trim())
            If View Is Nothing Then Return New List(Of DataRow)
            Dim i As Integer = 0
            For Each rv As DataRowView In _view
                Dim r As DataRow = rv.Row
                ' i is the row's 1-based position in the view; it breaks ties within a rank.
                i += 1
                ' An empty search returns every row, in view order, with rank 3.
                If tim = "" Then kq.Add(New KeyValuePair(Of Integer, DataRow)(3, r)) : Continue For
                Dim ma As String = PopupLuoi.BoDau(Cot(r, CodeMember)), gt As String = PopupLuoi.BoDau(Cot(r, ValueMember))
                Dim ht As String = PopupLuoi.BoDau(ChuHienThi(r)), mt As String = PopupLuoi.BoDau(Cot(r, DescriptionMember))
                Dim hang As Integer = -1
                ' An exact code match always gives rank 0. Exact value and display-text matches
                ' give rank 0 only when their ResultMatchOptions flags are set.
                If (ma <> "" AndAlso ma = tim) OrElse (ResultMatchOptions.HasFlag(SearchMatchOptions.MatchValueTotally) AndAlso gt = tim) _
                    OrElse (ResultMatchOptions.HasFlag(SearchMatchOptions.MatchDisplayTextTotally) AndAlso ht = tim) Then
                    hang = 0
                ElseIf ma.StartsWith(tim) OrElse ht.StartsWith(tim) Then
                    hang = 1
                Else
                    ' Single takes the text as one phrase; StartWithEachWord (= Start_with) matches at word starts.
                    Dim dauTu As Boolean = (SplitWordMatchMode = SplitWordMatchModes.StartWithEachWord)
                    Dim tachTu As Boolean = SplitWordSearchEnabled AndAlso SplitWordMatchMode <> SplitWordMatchModes.Single
                    ' Only the display text and description go through the word matcher; value and
                    ' code part matches always use a plain substring test.
                    Dim khop = Function(dich As String) If(tachTu, PopupLuoi.KhopTu(tim, dich, dauTu), dich.Contains(tim))
                    If (ResultMatchOptions.HasFlag(SearchMatchOptions.MatchDisplayTextPart) AndAlso khop(ht)) _
                        OrElse (ResultMatchOptions.HasFlag(SearchMatchOptions.MatchValuePart) AndAlso gt.Contains(tim)) _
                        OrElse (ResultMatchOptions.HasFlag(SearchMatchOptions.MatchSearchString) AndAlso ma.Contains(tim)) _
                        OrElse (ResultMatchOptions.HasFlag(SearchMatchOptions.MatchOtherSearchString) AndAlso khop(mt)) Then hang = 2
                End If
                ' The sort key is rank × 1,000,000 + position. For example, a prefix match at
                ' position 7 gets 1,000,007 and sorts before a part match at position 2, which
                ' gets 2,000,002. Ranks stay apart while the view has fewer than 1,000,000 rows.
                If hang >= 0 Then kq.Add(New KeyValuePair(Of Integer, DataRow)(hang * 1000000 + i, r))
            Next
            Return kq.OrderBy(Function(p) p.Key).Select(Function(p) p.Value).ToList()
        End Function

        ''' <summary>Selects the best row for the text typed. Empty text clears the selection; text with no
        ''' match clears it too, except in DropDownList style where the former selection is shown again.
        ''' Returns True when a row is selected.</summary>
        Public Function SelectByText(text As String) As Boolean
            ' When the text still equals the selected row's display text, the selection is kept
            ' even if another row would rank higher.
            If _hang IsNot Nothing AndAlso ChuHienThi(_hang) = text Then Return True
            If String.IsNullOrEmpty(text) Then ChonHang(Nothing) : Return False
            Dim ds As List(Of DataRow) = FindRows(text)
            If ds.Count > 0 Then ChonHang(ds(0)) : Return True
            If DropDownStyle = DropDownStyles.DropDownList Then
                ' Selecting the same row again puts its display text back without raising
                ' SelectedValueChanged.
                ChonHang(_hang)
            Else
                ChonHang(Nothing)
            End If
            ' In DropDownList style, unmatched text returns True when a former selection exists.
            Return _hang IsNot Nothing
        End Function

#Region "Drop-down"
        Protected Overrides Sub OnExButtonClick(e As MouseEventArgs)
            MyBase.OnExButtonClick(e)
            ' ExButtonClick is still raised in a read-only box; only the opening and closing of
            ' the grid are blocked.
            If [ReadOnly] Then Return
            If DroppedDown Then HideDropDown() Else Focus() : ShowDropDown()
        End Sub

        Public ReadOnly Property DroppedDown As Boolean
            Get
                Return _popup IsNot Nothing AndAlso _popup.Visible
            End Get
        End Property

        Private Sub ThemCot(g As DataGridView, c As DataGridViewTextBoxColumn, ten As String, rong As Integer)
            ' A member column is added only when it is named and present in the offered table.
            ' ColDisplay is always added, falling back to the first column.
            If String.IsNullOrEmpty(ten) OrElse _view Is Nothing OrElse Not _view.Table.Columns.Contains(ten) Then Return
            c.DataPropertyName = ten
            ' A Fill column keeps its size mode; any other column gets the configured width.
            If c.AutoSizeMode <> DataGridViewAutoSizeColumnMode.Fill Then c.Width = rong
            g.Columns.Add(c)
        End Sub

        ''' <summary>Opens the grid with the rows matching the text (all rows when it is empty).</summary>
        Public Sub ShowDropDown(Optional text As String = Nothing)
            ' No grid opens in Simple style, without rows, or before the box's handle exists.
            If View Is Nothing OrElse DropDownStyle = DropDownStyles.Simple OrElse Not IsHandleCreated Then Return
            If _popup Is Nothing Then
                _popup = New PopupLuoi()
                ' The handler is attached once, when the popup is created. Clicks on the header
                ' row (index -1) are ignored.
                AddHandler _popup.Grid.CellMouseClick, Sub(s, e) If e.RowIndex >= 0 Then ChonTuLuoi()
            End If
            Dim g As DataGridView = _popup.Grid
            If g.Columns.Count = 0 Then
                ThemCot(g, ColCode, CodeMember, CodeColumnWidth)
                ColDisplay.DataPropertyName = If(DisplayMember <> "" AndAlso _view.Table.Columns.Contains(DisplayMember), DisplayMember, _view.Table.Columns(0).ColumnName)
                g.Columns.Add(ColDisplay)
                ThemCot(g, ColDescription, DescriptionMember, DescriptionColumnWidth)
                ThemCot(g, ColExtend, ExtendedMember, ExtendedColumnWidth)
                g.ColumnHeadersVisible = False
            End If
            Dim ds As List(Of DataRow) = FindRows(If(text, ""))
            ' The grid shows copies of the matches in a clone of the table. _hangLuoi keeps the
            ' original rows in the same order, so a grid row index leads back to the row to
            ' select.
            Dim bang As DataTable = _view.Table.Clone()
            For Each r As DataRow In ds
                bang.ImportRow(r)
            Next
            _hangLuoi = ds
            g.DataSource = bang
            Dim rong As Integer = If(DropDownWidth > 0, DropDownWidth, Width)
            ' The width is at least the box's own width. The height shows at most MaxDropDownItems
            ' rows; for example, 20 matches with a limit of 12 and a row height of 22 give 12 × 22
            ' + 4 = 268 pixels. Top or Up opens the grid above the box.
            _popup.HienDuoi(Me, Math.Max(rong, Width), Math.Min(ds.Count, MaxDropDownItems) * g.RowTemplate.Height + 4,
                            ShowPopupDirection = ShowPopupDirections.Top OrElse ShowPopupDirection = ShowPopupDirections.Up)
        End Sub

        Private _hangLuoi As List(Of DataRow)

        Public Sub HideDropDown()
            If _popup IsNot Nothing AndAlso _popup.Visible Then _popup.Hide()
        End Sub

        Private Sub ChonTuLuoi()
            If _popup Is Nothing OrElse _popup.Grid.CurrentRow Is Nothing Then Return
            Dim i As Integer = _popup.Grid.CurrentRow.Index
            HideDropDown()
            ' The index is checked against _hangLuoi before use. Focus and SelectAll run only when
            ' a row was chosen.
            If i >= 0 AndAlso i < _hangLuoi.Count Then ChonHang(_hangLuoi(i)) : Focus() : SelectAll()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            ' Typing refilters the open grid. Texts written by code under _dangGan do not, and
            ' neither does text changed while the box is unfocused.
            If Not _dangGan AndAlso Focused AndAlso Not [ReadOnly] Then ShowDropDown(Text)
        End Sub

        Protected Overrides Sub OnKeyDown(e As KeyEventArgs)
            If [ReadOnly] Then MyBase.OnKeyDown(e) : Return
            ' F4 and Alt+Down toggle the grid and are consumed.
            If e.KeyCode = Keys.F4 OrElse (e.Alt AndAlso e.KeyCode = Keys.Down) Then
                If DroppedDown Then HideDropDown() Else ShowDropDown()
                e.Handled = True : Return
            End If
            If DroppedDown Then
                Dim g As DataGridView = _popup.Grid
                Select Case e.KeyCode
                    Case Keys.Down, Keys.Up
                        If g.Rows.Count > 0 Then
                            ' With no current row the move starts at row 0; the index is clamped
                            ' to the first and last rows.
                            Dim i As Integer = If(g.CurrentRow Is Nothing, 0, g.CurrentRow.Index + If(e.KeyCode = Keys.Down, 1, -1))
                            g.CurrentCell = g.Rows(Math.Max(0, Math.Min(g.Rows.Count - 1, i))).Cells(0)
                        End If
                        e.Handled = True : Return
                    Case Keys.Enter
                        ChonTuLuoi()
                        ' When ExGridEatKeyOnSelectValue is False, Enter still reaches the base
                        ' OnKeyDown after the row is chosen.
                        If ExGridEatKeyOnSelectValue Then e.Handled = True : e.SuppressKeyPress = True : Return
                    Case Keys.Escape
                        HideDropDown() : e.Handled = True : Return
                End Select
            ElseIf e.KeyCode = Keys.Enter Then
                ' Enter with the grid closed selects the best match for the typed text.
                SelectByText(Text)
            End If
            MyBase.OnKeyDown(e)
        End Sub

        Protected Overrides Sub OnValidating(e As CancelEventArgs)
            HideDropDown()
            ' Leaving the box commits the typed text through SelectByText; a read-only box keeps
            ' its selection.
            If Not [ReadOnly] Then SelectByText(Text)
            MyBase.OnValidating(e)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing AndAlso _popup IsNot Nothing Then _popup.Dispose() : _popup = Nothing
            MyBase.Dispose(disposing)
        End Sub
#End Region
    End Class

End Namespace

Namespace CommonComponents

    ' The CommonComponents names of the controls that stand under both names sit in a module: a file
    ' importing both namespaces then finds the LrSystemCore type without ambiguity, while
    ' CommonComponents.ExTextComboBox (and a file importing only CommonComponents) still finds this one.
    Partial Public Module ModInputControls
        Public Class ExTextComboBox
            Inherits LrSystemCore.ExTextComboBox
        End Class
    End Module

End Namespace
