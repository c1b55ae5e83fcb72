Imports System.Reflection
Imports CommonComponents

Namespace LrSystemCore

    ''' <summary>A grid column whose cells hold a value of ValueMember, show its display text and are
    ''' edited with an ExTextComboBox over the column's DataSource.</summary>
    Public Class DataGridViewExTextComboBoxColumn
        Inherits DataGridViewColumn

        ''' <summary>
        ''' Only Value and Code change what the shown code does: with either one, GetFormattedValue
        ''' skips the lookup and the cell shows its raw value. Every other style shows the
        ''' DisplayMember text of the matching row.
        ''' </summary>
        Public Enum DisplayStyles
            BothAll = 0
            TextBoxOnly = 1
            Text = 2
            Code = 3
            Value = 4
            Description = 5
        End Enum

        ''' <summary>
        ''' The cell template, so every cell the column makes is a DataGridViewExTextComboBoxCell.
        ''' </summary>
        Public Sub New()
            MyBase.New(New DataGridViewExTextComboBoxCell())
        End Sub

        ''' <summary>
        ''' The table cells read their shown text from, and the list the editor shows unless
        ''' SetCustomExDataGridView has set a grid. The clone made by Clone shares this same table
        ''' object.
        ''' </summary>
        Public Property DataSource As DataTable
        Public Property DisplayMember As String = ""
        Public Property ValueMember As String = ""
        Public Property CodeMember As String = ""
        Public Property DescriptionMember As String = ""
        Public Property DescriptionColumnWidth As Integer = 100
        Public Property RowFilter As String = ""
        Public Property DropDownWidth As Integer = 0
        Public Property AutoFitDropDownWidth As Boolean = True
        Public Property DisplayStyle As DisplayStyles = DisplayStyles.BothAll
        Public Property ExGridEatKeyOnSelectValue As Boolean = True
        Public Property ExtendedSetValueMethod As ExTextComboBox.ExtendedSetValueMethods
        Public Property SplitWordSearchEnabled As Boolean = True
        Public Property TargetSearchColumns As String = ""
        Public Property UseSourcePrimaryKey As Boolean = True
        Public Property EmptyTextValidateAction As ExTextComboBox.EmptyTextValidateActions
        Public Property ExGridSelectValueKey As ExTextComboBox.ExGridSelectValueKeys
        Public Property ItemPriorityOrder As ItemPriorityOders
        Public Property MouseSelectStyle As ExTextComboBox.MouseSelectStyles
        Public Property PriorityOrder As PriorityOrders
        Public Property ResultMatchOptions As SearchMatchOptions = SearchMatchOptions.All
        Public Property ShowHidePopupHotkey As ExTextComboBox.ShowHidePopupHotkeys = ExTextComboBox.ShowHidePopupHotkeys.F4
        Public Property ShowPopupDirection As ShowPopupDirections
        Public Property SplitWordMatchMode As SplitWordMatchModes

        ''' <summary>
        ''' Set by SetCustomExDataGridView and read by CauHinh. _cotMa and _cotTen take effect only
        ''' while _luoiRieng is not Nothing.
        ''' </summary>
        Private _luoiRieng As DataGridView, _cotMa As DataGridViewColumn, _cotTen As DataGridViewColumn

        ''' <summary>Takes the rows offered from another grid: its data source, with the given columns as
        ''' value and display.</summary>
        Public Sub SetCustomExDataGridView(grid As DataGridView, colValue As DataGridViewColumn, colDisplay As DataGridViewColumn,
                                           colDescription As DataGridViewColumn, colExtend As DataGridViewColumn, colOther As DataGridViewColumn)
            ' From now on, each editor this column sets up lists grid.DataSource, and the editor's
            ' value and display members become the DataPropertyName of colValue and colDisplay.
            _luoiRieng = grid : _cotMa = colValue : _cotTen = colDisplay
        End Sub

        ''' <summary>Sets up an ExTextComboBox from the column's settings.</summary>
        Friend Sub CauHinh(c As ExTextComboBox)
            ' Runs each time a cell of this column starts editing. The grid reuses one editing
            ' control across cells, so every setting is assigned again here rather than left from
            ' the cell edited before.
            c.ValueMember = ValueMember : c.DisplayMember = DisplayMember : c.CodeMember = CodeMember
            c.DescriptionMember = DescriptionMember : c.DescriptionColumnWidth = DescriptionColumnWidth
            c.DropDownWidth = DropDownWidth : c.AutoFitDropDownWidth = AutoFitDropDownWidth
            c.ExGridEatKeyOnSelectValue = ExGridEatKeyOnSelectValue : c.SplitWordSearchEnabled = SplitWordSearchEnabled
            c.SplitWordMatchMode = SplitWordMatchMode : c.ResultMatchOptions = ResultMatchOptions
            c.EmptyTextValidateAction = EmptyTextValidateAction
            ' The borrowed grid changes only the editor. Example: with _cotMa.DataPropertyName
            ' "ma", the editor binds on "ma" while the column's ValueMember, used by
            ' GetFormattedValue, stays as set.
            Dim nguon As Object = DataSource
            If _luoiRieng IsNot Nothing Then
                nguon = _luoiRieng.DataSource
                If _cotMa IsNot Nothing Then c.ValueMember = _cotMa.DataPropertyName
                If _cotTen IsNot Nothing Then c.DisplayMember = _cotTen.DataPropertyName
            End If
            c.RowFilter = RowFilter
            c.DataSource = nguon
        End Sub

        ''' <summary>
        ''' MyBase.Clone copies only the base column's state. Reflection then copies each writable
        ''' public property this class declares, so a property added later is cloned without extra
        ''' code. The private fields of SetCustomExDataGridView are copied by hand.
        ''' </summary>
        Public Overrides Function Clone() As Object
            Dim c As DataGridViewExTextComboBoxColumn = CType(MyBase.Clone(), DataGridViewExTextComboBoxColumn)
            For Each p As PropertyInfo In GetType(DataGridViewExTextComboBoxColumn).GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                If p.CanWrite Then p.SetValue(c, p.GetValue(Me, Nothing), Nothing)
            Next
            c._luoiRieng = _luoiRieng : c._cotMa = _cotMa : c._cotTen = _cotTen
            Return c
        End Function
    End Class

    ''' <summary>The cell of DataGridViewExTextComboBoxColumn: its value is the ValueMember value, its
    ''' shown text the DisplayMember of the matching row.</summary>
    Public Class DataGridViewExTextComboBoxCell
        Inherits DataGridViewTextBoxCell

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(ExTextComboBoxDataGridViewEditingControl)
            End Get
        End Property

        ''' <summary>
        ''' Nothing when the cell does not sit in a DataGridViewExTextComboBoxColumn, so each use
        ''' checks it first.
        ''' </summary>
        Private ReadOnly Property Cot As DataGridViewExTextComboBoxColumn
            Get
                Return TryCast(OwningColumn, DataGridViewExTextComboBoxColumn)
            End Get
        End Property

        ''' <summary>
        ''' Display text for a stored value. The method scans the DataSource rows and compares
        ''' values through Convert.ToString, so an Integer 5 matches a row whose ValueMember holds
        ''' "5". With ValueMember ma, DisplayMember ten and a row (5, "Aspirin"), the cell shows
        ''' "Aspirin". The raw value is formatted by the base cell instead when the cell is in no
        ''' such column, the value is Nothing or DBNull, DisplayStyle is Value or Code, either
        ''' member column is missing, or no row matches. The lookup uses DataSource only, never the
        ''' grid set by SetCustomExDataGridView or RowFilter.
        ''' </summary>
        Protected Overrides Function GetFormattedValue(value As Object, rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle,
                                                       valueTypeConverter As System.ComponentModel.TypeConverter, formattedValueTypeConverter As System.ComponentModel.TypeConverter,
                                                       context As DataGridViewDataErrorContexts) As Object
            Dim c As DataGridViewExTextComboBoxColumn = Cot
            If c IsNot Nothing AndAlso value IsNot Nothing AndAlso Not IsDBNull(value) AndAlso c.DisplayStyle <> DataGridViewExTextComboBoxColumn.DisplayStyles.Value _
                AndAlso c.DisplayStyle <> DataGridViewExTextComboBoxColumn.DisplayStyles.Code Then
                Dim v As DataView = PopupLuoi.TaoView(c.DataSource, "", "")
                If v IsNot Nothing AndAlso v.Table.Columns.Contains(c.ValueMember) AndAlso v.Table.Columns.Contains(c.DisplayMember) Then
                    Dim s As String = Convert.ToString(value)
                    For Each rv As DataRowView In v
                        If Convert.ToString(rv(c.ValueMember)) = s Then Return Convert.ToString(rv(c.DisplayMember))
                    Next
                End If
            End If
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            If Not PopupLuoi.LaMono Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            ' When the grid's editing control is not this editor, only the base initialization
            ' takes place.
            Dim ctl As DataGridViewExTextComboBoxEditingControl = TryCast(DataGridView.EditingControl, DataGridViewExTextComboBoxEditingControl)
            If ctl Is Nothing Then Return
            ' DangNap stays True while the code fills the editor, so the text and value changes
            ' made here do not mark the cell dirty (see BaoDoi).
            ctl.DangNap = True
            If Cot IsNot Nothing Then Cot.CauHinh(ctl)
            Dim v As Object = GetValue(rowIndex)
            If ctl.View IsNot Nothing AndAlso ctl.ValueMember <> "" Then ctl.SelectedValue = v
            ' No row matched the stored value, so the old formatted text is still shown rather
            ' than an empty box.
            If ctl.SelectedRow Is Nothing Then ctl.Text = Convert.ToString(initialFormattedValue)
            ctl.DangNap = False
        End Sub

        ''' <summary>
        ''' With a bound editor, the cell stores the selected row's value, not the typed text. Text
        ''' that selected no row gives DBNull, which empties the cell.
        ''' </summary>
        Public Overrides Function ParseFormattedValue(formattedValue As Object, cellStyle As DataGridViewCellStyle,
                                                      formattedValueTypeConverter As System.ComponentModel.TypeConverter, valueTypeConverter As System.ComponentModel.TypeConverter) As Object
            Dim ctl As DataGridViewExTextComboBoxEditingControl = If(DataGridView Is Nothing, Nothing, TryCast(DataGridView.EditingControl, DataGridViewExTextComboBoxEditingControl))
            If ctl IsNot Nothing AndAlso ctl.View IsNot Nothing AndAlso ctl.ValueMember <> "" Then
                Return If(ctl.SelectedValue, DBNull.Value)
            End If
            Return MyBase.ParseFormattedValue(formattedValue, cellStyle, formattedValueTypeConverter, valueTypeConverter)
        End Function
    End Class

    ''' <summary>The ExTextComboBox that edits a DataGridViewExTextComboBoxCell.</summary>
    Public Class DataGridViewExTextComboBoxEditingControl
        Inherits CommonComponents.ExTextComboBox
        Implements IDataGridViewEditingControl

        ''' <summary>
        ''' True while code, not the user, sets the editor's text or value. BaoDoi then reports no
        ''' change.
        ''' </summary>
        Friend DangNap As Boolean
        Private _grid As DataGridView, _rowIndex As Integer, _changed As Boolean

        Protected Overrides Sub OnSelectedValueChanged(e As EventArgs)
            MyBase.OnSelectedValueChanged(e)
            BaoDoi()
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            BaoDoi()
        End Sub

        ''' <summary>
        ''' Marks the edit as changed and tells the grid the cell is dirty, so leaving the cell
        ''' commits through GetEditingControlFormattedValue and ParseFormattedValue. Nothing is
        ''' reported before the grid has attached itself.
        ''' </summary>
        Private Sub BaoDoi()
            If DangNap OrElse _grid Is Nothing Then Return
            _changed = True
            _grid.NotifyCurrentCellDirty(True)
        End Sub

        Public Property EditingControlDataGridView As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
            Get
                Return _grid
            End Get
            Set(value As DataGridView)
                _grid = value
            End Set
        End Property

        Public Property EditingControlFormattedValue As Object Implements IDataGridViewEditingControl.EditingControlFormattedValue
            Get
                Return Text
            End Get
            Set(value As Object)
                ' DangNap is restored to its earlier value rather than cleared. A set made during
                ' InitializeEditingControl, where it is already True, therefore leaves it True.
                Dim nap As Boolean = DangNap
                DangNap = True
                If Convert.ToString(value) <> Text Then Text = Convert.ToString(value)
                DangNap = nap
            End Set
        End Property

        Public Property EditingControlRowIndex As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
            Get
                Return _rowIndex
            End Get
            Set(value As Integer)
                _rowIndex = value
            End Set
        End Property

        Public Property EditingControlValueChanged As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
            Get
                Return _changed
            End Get
            Set(value As Boolean)
                _changed = value
            End Set
        End Property

        Public ReadOnly Property EditingPanelCursor As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
            Get
                Return Cursors.IBeam
            End Get
        End Property

        Public ReadOnly Property RepositionEditingControlOnValueChange As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
            Get
                Return False
            End Get
        End Property

        Public Sub ApplyCellStyleToEditingControl(cs As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
            Font = cs.Font : BackColor = cs.BackColor : ForeColor = cs.ForeColor
        End Sub

        ''' <summary>
        ''' Left, Right, Home, End and F4 always stay in the editor, so the caret moves inside the
        ''' text instead of the grid changing cell. Up, Down, Enter and Escape go to the editor only
        ''' while its list is open. Example: Down with the list closed moves the grid to the next
        ''' row. Any other key goes to the editor unless the grid wants it.
        ''' </summary>
        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.F4
                    Return True
                Case Keys.Up, Keys.Down, Keys.Enter, Keys.Escape
                    Return DroppedDown
            End Select
            Return Not dataGridViewWantsInputKey
        End Function

        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            ' Leaving the cell commits the row the typed text points at.
            If _changed AndAlso Not [ReadOnly] Then SelectByText(Text)
            Return Text
        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            If selectAll Then Me.SelectAll()
        End Sub
    End Class

End Namespace

Namespace CommonComponents

    Partial Public Module ModInputControls
        ''' <summary>
        ''' The same column under the CommonComponents name. It declares nothing, so Clone still
        ''' copies every property the base class declares.
        ''' </summary>
        Public Class DataGridViewExTextComboBoxColumn
            Inherits LrSystemCore.DataGridViewExTextComboBoxColumn
        End Class
    End Module

End Namespace
