Imports System.ComponentModel

Namespace LrSystemCore

    ''' <summary>A button that opens a check list of the rows of DataSource. SelectedString is the
    ''' comma-joined ValueMember values of the checked rows; IsSelectedAll / IsUnSelectedAll /
    ''' IsIntermediateSelect tell whether all, none or some are checked.</summary>
    Public Class MultiSelect
        Inherits Button

        ''' <summary>The text shown when nothing is checked (the designers' initial Text).</summary>
        Private Const ChuKhongChon As String = "Không chọn"

        ''' <summary>
        ''' Holds the source exactly as it was assigned; TaiLai rebuilds _view from it each time
        ''' DataSource or RowFilter is set.
        ''' </summary>
        Private _nguon As Object
        ''' <summary>
        ''' Every selection query walks this view. A key in _chon whose row is filtered out stays in
        ''' the set, but it drops out of SelectedRows, SelectedString and the counts.
        ''' </summary>
        Private _view As DataView
        Private _rowFilter As String = ""
        ''' <summary>
        ''' The checked state itself, kept as value-column texts from Khoa. The grid checkboxes are
        ''' only redrawn from this set by CapNhat. Rows that share a value text are therefore
        ''' checked and unchecked together.
        ''' </summary>
        Private ReadOnly _chon As New HashSet(Of String)
        Private _luoi As DataGridView
        Private _popup As PopupLuoi
        ''' <summary>
        ''' True while code writes checkbox cells, so Luoi_CellValueChanged ignores those writes
        ''' instead of sending them back into SetChecked.
        ''' </summary>
        Private _dangNap As Boolean

        Public Event SelectedValueChanged As EventHandler
        Public Event PopupOpened As EventHandler
        Public Event PopupClosed As EventHandler

        Public Sub New()
            TextAlign = ContentAlignment.MiddleLeft
            MyBase.Text = ChuKhongChon
            ' The columns are created once and reused for every rebuild of the grid. ThemCot sets
            ' their Name, HeaderText and Width again each time.
            ColCheck = New DataGridViewCheckBoxColumn With {.Width = 24, .Resizable = DataGridViewTriState.False}
            ColCode = New DataGridViewTextBoxColumn With {.ReadOnly = True, .Width = 40}
            ColDisplay = New DataGridViewTextBoxColumn With {.ReadOnly = True, .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill, .MinimumWidth = 60}
            ColDescription = New DataGridViewTextBoxColumn With {.ReadOnly = True, .Width = 100}
            ColExtend = New DataGridViewTextBoxColumn With {.ReadOnly = True, .Width = 80}
        End Sub

#Region "Properties"
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property CodeMember As String = ""
        Public Property DescriptionMember As String = ""
        Public Property ExtendedMember As String = ""
        Public Property ExCodeMember As String = ""
        Public Property CodeColumnWidth As Integer = 40
        Public Property ExCodeColumnWidth As Integer = 40
        Public Property DescriptionColumnWidth As Integer = 100
        Public Property ExtendedColumnWidth As Integer = 80
        Public Property DisplayColumnHeaderText As String = ""
        Public Property CodeColumnHeaderText As String = ""
        Public Property DescriptionColumnHeaderText As String = ""
        Public Property ExtendedColumnHeaderText As String = ""
        Public Property ColumnHeadersVisible As Boolean
        Public Property DisplayStyle As MultiSelectStyles = MultiSelectStyles.CheckBox
        Public Property DropDownWidth As Integer = 0
        Public Property AutoFitDropDownWidth As Boolean = True
        Public Property MaxDropDownItems As Integer = 15
        Public Property GridSearchTargetColums As String = ""
        Public Property ShowPopupDirection As ShowPopupDirections = ShowPopupDirections.Down
        Public Property Title As String = ""
        ''' <summary>True: a new DataSource starts with every row checked.</summary>
        Public Property DefaultSelectAll As Boolean
        ''' <summary>True: the button's text lists the checked rows.</summary>
        Public Property AutoText As Boolean = True
        Public Property [ReadOnly] As Boolean
        ''' <summary>False: at most one row is checked.</summary>
        Public Property MultiSelect As Boolean = True

        <Browsable(False)> Public ReadOnly Property ColCheck As DataGridViewCheckBoxColumn
        <Browsable(False)> Public ReadOnly Property ColCode As DataGridViewTextBoxColumn
        <Browsable(False)> Public ReadOnly Property ColDisplay As DataGridViewTextBoxColumn
        <Browsable(False)> Public ReadOnly Property ColDescription As DataGridViewTextBoxColumn
        <Browsable(False)> Public ReadOnly Property ColExtend As DataGridViewTextBoxColumn

        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property DataSource As Object
            Get
                Return _nguon
            End Get
            Set(value As Object)
                _nguon = value
                ' A new source clears the checks (or checks every row under DefaultSelectAll) and
                ' drops the built grid.
                TaiLai(True)
            End Set
        End Property

        Public Property RowFilter As String
            Get
                Return _rowFilter
            End Get
            Set(value As String)
                _rowFilter = If(value, "")
                ' Keeps the current checks. If the filter is set before any DataSource, it is only
                ' stored and applied when the source arrives.
                If _nguon IsNot Nothing Then TaiLai(False)
            End Set
        End Property

        <Browsable(False)>
        Public ReadOnly Property View As DataView
            Get
                Return _view
            End Get
        End Property
#End Region

        ''' <summary>
        ''' Picks the key column in this order: ValueMember, then DisplayMember, then the first
        ''' column. For example, if ValueMember "Ma" is absent but DisplayMember "Ten" exists, the
        ''' key column is "Ten".
        ''' </summary>
        Private Function CotGiaTri() As String
            If _view Is Nothing Then Return ""
            If ValueMember <> "" AndAlso _view.Table.Columns.Contains(ValueMember) Then Return ValueMember
            If DisplayMember <> "" AndAlso _view.Table.Columns.Contains(DisplayMember) Then Return DisplayMember
            Return _view.Table.Columns(0).ColumnName
        End Function

        Private Function Khoa(r As DataRow) As String
            ' The key is compared as text, so values given as strings to the SelectedString setter
            ' match rows holding numbers or other types.
            Return Convert.ToString(r(CotGiaTri()))
        End Function

        Private Sub TaiLai(bMoi As Boolean)
            _view = PopupLuoi.TaoView(_nguon, _rowFilter, "")
            If bMoi Then
                _chon.Clear()
                If DefaultSelectAll AndAlso _view IsNot Nothing Then
                    For Each rv As DataRowView In _view
                        _chon.Add(Khoa(rv.Row))
                    Next
                End If
            End If
            ' The single-line If makes both clears conditional. An empty column list makes the
            ' next Luoi call rebuild the rows from the new view rather than show the old ones.
            If _luoi IsNot Nothing Then _luoi.Columns.Clear() : _luoi.Rows.Clear()
            CapNhat()
        End Sub

        ''' <summary>The checked rows, in the order of the rows.</summary>
        <Browsable(False)>
        Public ReadOnly Property SelectedRows As DataRow()
            Get
                If _view Is Nothing Then Return New DataRow() {}
                ' The result follows the order of the view, not the order in which rows were
                ' checked or listed in SelectedString.
                Return (From rv As DataRowView In _view Where _chon.Contains(Khoa(rv.Row)) Select rv.Row).ToArray()
            End Get
        End Property

        ''' <summary>The ValueMember values of the checked rows.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property SelectedValue As Object()
            Get
                Dim c As String = CotGiaTri()
                Return SelectedRows.Select(Function(r) r(c)).ToArray()
            End Get
        End Property

        ''' <summary>The checked values joined by ","; setting it checks exactly the listed values.</summary>
        <Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
        Public Property SelectedString As String
            Get
                ' For example, checked rows with keys "01" and "03" give "01,03".
                Return String.Join(",", SelectedRows.Select(Function(r) Khoa(r)))
            End Get
            Set(value As String)
                ' Each piece is trimmed and empty pieces are skipped: " 01, 03,,x" stores "01",
                ' "03" and "x". The getter then reports only those present in the view, such as
                ' "01,03".
                _chon.Clear()
                For Each s As String In If(value, "").Split(","c)
                    If s.Trim() <> "" Then _chon.Add(s.Trim())
                Next
                CapNhat()
            End Set
        End Property

        Private ReadOnly Property SoChon As Integer
            Get
                ' Counts only rows in the current view, so stored keys of filtered-out rows are
                ' not counted.
                Return SelectedRows.Length
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsSelectedAll As Boolean
            Get
                ' With an empty view this is False, IsUnSelectedAll is True and
                ' IsIntermediateSelect is False.
                Return _view IsNot Nothing AndAlso _view.Count > 0 AndAlso SoChon = _view.Count
            End Get
        End Property

        <Browsable(False)>
        Public ReadOnly Property IsUnSelectedAll As Boolean
            Get
                Return SoChon = 0
            End Get
        End Property

        ''' <summary>Some rows checked, but not all.</summary>
        <Browsable(False)>
        Public ReadOnly Property IsIntermediateSelect As Boolean
            Get
                Return Not IsSelectedAll AndAlso Not IsUnSelectedAll
            End Get
        End Property

        ''' <summary>Checks every row.</summary>
        Public Sub SelectAll()
            ' Checks every row in the view whatever MultiSelect and ReadOnly say.
            _chon.Clear()
            If _view IsNot Nothing Then
                For Each rv As DataRowView In _view
                    _chon.Add(Khoa(rv.Row))
                Next
            End If
            CapNhat()
        End Sub

        ''' <summary>
        ''' The last SelectedString that was reported. It starts empty, so an update that leaves
        ''' nothing checked raises no event.
        ''' </summary>
        Private _cuoi As String = ""

        ''' <summary>Refreshes the checks, the text, and raises SelectedValueChanged when the selection changed.</summary>
        Private Sub CapNhat()
            ' The grid may not be built yet, or its columns may have been cleared by TaiLai; then
            ' there are no cells to redraw.
            If _luoi IsNot Nothing AndAlso _luoi.Columns.Count > 0 Then
                _dangNap = True
                For Each gr As DataGridViewRow In _luoi.Rows
                    ' Tag holds the DataRow that Luoi stored when it added the grid row.
                    gr.Cells(0).Value = _chon.Contains(Khoa(DirectCast(gr.Tag, DataRow)))
                Next
                _dangNap = False
            End If
            If AutoText Then
                Dim rows As DataRow() = SelectedRows
                ' The text uses DisplayMember when the table has it, else the key column. For
                ' example, two checked rows give "Hà Nội, Huế", and none gives ChuKhongChon.
                Dim cot As String = If(DisplayMember <> "" AndAlso _view IsNot Nothing AndAlso _view.Table.Columns.Contains(DisplayMember), DisplayMember, CotGiaTri())
                MyBase.Text = If(rows.Length = 0, ChuKhongChon, String.Join(", ", rows.Select(Function(r) Convert.ToString(r(cot)))))
            End If
            Dim s As String = SelectedString
            ' In this single-line If both the assignment and the RaiseEvent are conditional. The
            ' event fires only when the joined keys differ from the last reported ones.
            If s <> _cuoi Then _cuoi = s : RaiseEvent SelectedValueChanged(Me, EventArgs.Empty)
        End Sub

        Private Sub ThemCot(c As DataGridViewTextBoxColumn, ten As String, tieuDe As String, rong As Integer)
            ' A member that is empty or missing from the table adds no column. This is why the
            ' cell-filling loop in Luoi finds its columns by Name, not by a fixed position.
            If String.IsNullOrEmpty(ten) OrElse Not _view.Table.Columns.Contains(ten) Then Return
            c.Name = ten : c.HeaderText = tieuDe
            ' A Fill column keeps its automatic width, so the width passed for ColDisplay (0) is
            ' ignored.
            If c.AutoSizeMode <> DataGridViewAutoSizeColumnMode.Fill Then c.Width = rong
            _luoi.Columns.Add(c)
        End Sub

        ''' <summary>The check grid (built on first use), filled from the rows.</summary>
        Friend Function Luoi() As DataGridView
            If _luoi Is Nothing Then
                _luoi = New DataGridView With {.AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AllowUserToResizeRows = False,
                    .RowHeadersVisible = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False,
                    .BackgroundColor = SystemColors.Window, .EditMode = DataGridViewEditMode.EditOnEnter}
                _luoi.RowTemplate.Height = 20
                ' Commits a checkbox click at once, so CellValueChanged fires on the click instead
                ' of when the cell loses focus.
                AddHandler _luoi.CurrentCellDirtyStateChanged, Sub(s, e) If _luoi.IsCurrentCellDirty Then _luoi.CommitEdit(DataGridViewDataErrorContexts.Commit)
                AddHandler _luoi.CellValueChanged, AddressOf Luoi_CellValueChanged
            End If
            ' Columns and rows are built only when the grid has none, which is the case on first
            ' use or after TaiLai cleared it.
            If _luoi.Columns.Count = 0 AndAlso _view IsNot Nothing Then
                _luoi.ColumnHeadersVisible = ColumnHeadersVisible
                ' ReadOnly is copied when the grid is built. SetChecked also checks it, so a later
                ' change still refuses clicks.
                ColCheck.ReadOnly = [ReadOnly]
                _luoi.Columns.Add(ColCheck)
                ThemCot(ColCode, CodeMember, CodeColumnHeaderText, CodeColumnWidth)
                ' The display column is always added: DisplayMember if set, else the key column.
                ThemCot(ColDisplay, If(DisplayMember <> "", DisplayMember, CotGiaTri()), DisplayColumnHeaderText, 0)
                ThemCot(ColDescription, DescriptionMember, DescriptionColumnHeaderText, DescriptionColumnWidth)
                ThemCot(ColExtend, ExtendedMember, ExtendedColumnHeaderText, ExtendedColumnWidth)
                _dangNap = True
                For Each rv As DataRowView In _view
                    Dim i As Integer = _luoi.Rows.Add()
                    Dim gr As DataGridViewRow = _luoi.Rows(i)
                    gr.Tag = rv.Row
                    gr.Cells(0).Value = _chon.Contains(Khoa(rv.Row))
                    For c As Integer = 1 To _luoi.Columns.Count - 1
                        ' Each cell is read from the row by the column Name, which ThemCot set to
                        ' the member name.
                        gr.Cells(c).Value = rv(_luoi.Columns(c).Name)
                    Next
                Next
                _dangNap = False
            End If
            Return _luoi
        End Function

        Private Sub Luoi_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)
            ' Only user edits in the check column count. The header row (-1) and programmatic
            ' writes guarded by _dangNap are ignored.
            If _dangNap OrElse e.RowIndex < 0 OrElse e.ColumnIndex <> 0 Then Return
            Dim gr As DataGridViewRow = _luoi.Rows(e.RowIndex)
            SetChecked(DirectCast(gr.Tag, DataRow), CBool(gr.Cells(0).Value))
        End Sub

        ''' <summary>Checks or unchecks one row (only one stays checked when MultiSelect is False).</summary>
        Public Sub SetChecked(r As DataRow, bChon As Boolean)
            ' When read-only, CapNhat redraws the grid from _chon, which undoes the click just
            ' made.
            If [ReadOnly] Then CapNhat() : Return
            If bChon Then
                ' In single-select mode the set is cleared first. CapNhat then unchecks the
                ' previously checked grid row.
                If Not MultiSelect Then _chon.Clear()
                _chon.Add(Khoa(r))
            Else
                _chon.Remove(Khoa(r))
            End If
            CapNhat()
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            If _view Is Nothing Then Return
            ' The window is made once around the grid. Losing activation only hides it, so later
            ' clicks reuse it.
            If _popup Is Nothing Then
                _popup = New PopupLuoi(Luoi())
                AddHandler _popup.Deactivate, Sub(s, ev)
                                                  _popup.Hide()
                                                  RaiseEvent PopupClosed(Me, EventArgs.Empty)
                                              End Sub
            Else
                ' Rebuilds the grid's rows if TaiLai cleared them since the last opening.
                Luoi()
            End If
            ' DropDownWidth can only widen the list past the button. With Width 120, a
            ' DropDownWidth of 80 or 0 both give 120.
            Dim rong As Integer = If(DropDownWidth > 0, Math.Max(DropDownWidth, Width), Width)
            ' For example, 40 rows, a limit of 15, row height 20 and visible headers give 15*20+26
            ' = 326. Three rows without headers give 64. HienDuoi raises anything below 60×24.
            Dim cao As Integer = Math.Min(_view.Count, MaxDropDownItems) * _luoi.RowTemplate.Height + If(ColumnHeadersVisible, 26, 4)
            ' Both Top and Up open the list above the button.
            Dim bLen As Boolean = ShowPopupDirection = ShowPopupDirections.Top OrElse ShowPopupDirection = ShowPopupDirections.Up
            _popup.HienDuoi(Me, rong, cao, bLen)
            ' The window shows without activating, so it is activated here; otherwise the
            ' Deactivate handler that hides it would not fire when the user clicks elsewhere.
            _popup.Activate()
            RaiseEvent PopupOpened(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' Disposing the popup form also disposes the grid it contains.
            If disposing AndAlso _popup IsNot Nothing Then _popup.Dispose() : _popup = Nothing
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace CommonComponents

    Partial Public Module ModInputControls
        ''' <summary>
        ''' Exposes the same control under CommonComponents; it adds no members.
        ''' </summary>
        Public Class MultiSelect
            Inherits LrSystemCore.MultiSelect
        End Class
    End Module

End Namespace
