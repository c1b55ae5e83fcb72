Imports System.Reflection

Namespace LrSystemCore

    ''' <summary>A grid column edited with an LrTextBox look-up; LrMau holds the look-up settings
    ''' (LrCauLenhNguon, LrCotGiaTri, LrTenTruongDuLieu, ...) that each edit copies.</summary>
    Public Class DataGridViewLrTextBoxColumn
        Inherits DataGridViewColumn

        ''' <summary>
        ''' The base constructor makes a DataGridViewLrTextBoxCell the column's cell template, so
        ''' the grid builds new rows from cells of that type.
        ''' </summary>
        Public Sub New()
            MyBase.New(New DataGridViewLrTextBoxCell())
        End Sub

        ''' <summary>The settings of the editing LrTextBox (never shown; its rows load once and are shared).</summary>
        Public ReadOnly Property LrMau As New LrTextBox

        Public Overrides Function Clone() As Object
            ' The column returned by MyBase.Clone has its own fresh LrMau, so the look-up settings
            ' have to be copied onto it here.
            Dim c As DataGridViewLrTextBoxColumn = CType(MyBase.Clone(), DataGridViewLrTextBoxColumn)
            DataGridViewLrTextBoxEditingControl.ChepCaiDat(LrMau, c.LrMau)
            ' ChepCaiDat skips LrDuLieu, so the loaded rows are handed to the clone's LrMau by
            ' this separate assignment.
            c.LrMau.LrDuLieu = LrMau.LrDuLieu
            Return c
        End Function
    End Class

    ''' <summary>A grid text cell; its own filter, command parameters and key (when set) replace the
    ''' column's for the look-up, and LrBanGhiMR keeps the row chosen in it.</summary>
    Partial Public Class DataGridViewLrTextBoxCell
        Inherits DataGridViewTextBoxCell

        ''' <summary>
        ''' An empty string means "use the column's setting": InitializeEditingControl only lets a
        ''' non-empty cell value override what ChepCaiDat copied from LrMau.
        ''' </summary>
        Public Property LrDieuKienLoc As String = ""
        Public Property LrCauLenhThamSo As String = ""
        Public Property LrKhoaBoSung As String = ""
        ''' <summary>The row chosen in this cell.</summary>
        Public Property LrBanGhiMR As DataRow

        Public Overrides ReadOnly Property EditType As Type
            Get
                Return GetType(DataGridViewLrTextBoxEditingControl)
            End Get
        End Property

        Public Overrides Sub InitializeEditingControl(rowIndex As Integer, initialFormattedValue As Object, dataGridViewCellStyle As DataGridViewCellStyle)
            ' When PopupLuoi.LaMono is True the base initialization is skipped, but the text is
            ' still set further down from initialFormattedValue.
            If Not PopupLuoi.LaMono Then MyBase.InitializeEditingControl(rowIndex, initialFormattedValue, dataGridViewCellStyle)
            ' The grid creates this control from EditType; the TryCast returns Nothing, and the
            ' method stops, if another editing control is active.
            Dim ctl As DataGridViewLrTextBoxEditingControl = TryCast(DataGridView.EditingControl, DataGridViewLrTextBoxEditingControl)
            If ctl Is Nothing Then Return
            ' LrDangNap stays True until the text is set, so the control's OnTextChanged does not
            ' mark the cell dirty while it is being loaded; ChepCaiDat skips LrDangNap, so the
            ' copy cannot reset it.
            ctl.LrDangNap = True
            Dim cot As DataGridViewLrTextBoxColumn = TryCast(OwningColumn, DataGridViewLrTextBoxColumn)
            If cot IsNot Nothing Then
                DataGridViewLrTextBoxEditingControl.ChepCaiDat(cot.LrMau, ctl)
                ' The column's loaded rows are reused only when the cell has no command parameters
                ' of its own. For example, LrCauLenhThamSo = "" reuses cot.LrMau.LrDuLieu, while
                ' any other value sets LrDuLieu to Nothing.
                ctl.LrDuLieu = If(LrCauLenhThamSo = "", cot.LrMau.LrDuLieu, Nothing)
            End If
            If LrDieuKienLoc <> "" Then ctl.LrDieuKienLoc = LrDieuKienLoc
            If LrCauLenhThamSo <> "" Then ctl.LrCauLenhThamSo = LrCauLenhThamSo
            If LrKhoaBoSung <> "" Then ctl.LrKhoaBoSung = LrKhoaBoSung
            ' Convert.ToString turns a Nothing value (such as a new row's empty cell) into "", so
            ' the control starts blank.
            ctl.Text = Convert.ToString(initialFormattedValue)
            ctl.LrDangNap = False
        End Sub

        Public Overrides Function Clone() As Object
            Dim c As DataGridViewLrTextBoxCell = CType(MyBase.Clone(), DataGridViewLrTextBoxCell)
            ' The base Clone does not know these properties, so each one is copied by hand;
            ' LrBanGhiMR is copied as the same DataRow reference.
            c.LrDieuKienLoc = LrDieuKienLoc : c.LrCauLenhThamSo = LrCauLenhThamSo : c.LrKhoaBoSung = LrKhoaBoSung : c.LrBanGhiMR = LrBanGhiMR
            Return c
        End Function
    End Class

    ''' <summary>The LrTextBox that edits a grid cell. Choosing a row fills the grid row's
    ''' LrTenTruongDuLieu columns from the row's LrTenTruongGoc columns.</summary>
    Public Class DataGridViewLrTextBoxEditingControl
        Inherits LrTextBox
        Implements IDataGridViewEditingControl

        ''' <summary>
        ''' _grid and _rowIndex are set by the grid through the IDataGridViewEditingControl
        ''' properties below. _changed is what EditingControlValueChanged reports back to the grid.
        ''' </summary>
        Private _grid As DataGridView, _rowIndex As Integer, _changed As Boolean

        ''' <summary>Copies the writable Lr* settings of one LrTextBox to another (not the rows nor the state).</summary>
        Friend Shared Sub ChepCaiDat(nguon As LrTextBox, dich As LrTextBox)
            ' DeclaredOnly limits the copy to properties declared on LrTextBox itself, leaving out
            ' those of its base classes and of subclasses such as this editing control. A new
            ' writable Lr* property added to LrTextBox is therefore copied to every edit
            ' automatically.
            For Each p As PropertyInfo In GetType(LrTextBox).GetProperties(BindingFlags.Public Or BindingFlags.Instance Or BindingFlags.DeclaredOnly)
                ' Indexed properties are excluded because GetValue is called without an index.
                ' LrDuLieu is excluded because callers set it themselves, and LrDangNap and
                ' LrDangSua are excluded because they are the control's own state.
                If p.Name.StartsWith("Lr") AndAlso p.CanWrite AndAlso p.GetIndexParameters().Length = 0 _
                    AndAlso p.Name <> "LrDuLieu" AndAlso p.Name <> "LrDangNap" AndAlso p.Name <> "LrDangSua" Then
                    p.SetValue(dich, p.GetValue(nguon, Nothing), Nothing)
                End If
            Next
        End Sub

        Protected Overrides Sub OnValueChanged(e As LrTextBoxValueChangedEventArgs)
            ' The row index is checked against the grid's current row count before
            ' _grid.Rows(_rowIndex) is read.
            If _grid IsNot Nothing AndAlso _rowIndex >= 0 AndAlso _rowIndex < _grid.Rows.Count Then
                Dim cell As DataGridViewLrTextBoxCell = TryCast(_grid.CurrentCell, DataGridViewLrTextBoxCell)
                ' The chosen row is stored on the grid's current cell, not looked up through
                ' _rowIndex.
                If cell IsNot Nothing Then cell.LrBanGhiMR = e.BanGhi
                ' Only rows bound to a DataRowView get their fields filled. An unbound row only
                ' gets LrBanGhiMR and the dirty flag.
                Dim rv As DataRowView = TryCast(_grid.Rows(_rowIndex).DataBoundItem, DataRowView)
                If rv IsNot Nothing AndAlso e.BanGhi IsNot Nothing AndAlso LrTenTruongDuLieu <> "" Then
                    Dim dich As String() = LrTenTruongDuLieu.Split(","c)
                    ' Names are paired by position. For example, LrTenTruongDuLieu "MaKH, TenKH"
                    ' with LrTenTruongGoc "Ma,Ten" writes BanGhi("Ma") to MaKH and BanGhi("Ten")
                    ' to TenKH. An empty LrTenTruongGoc pairs each name with itself.
                    Dim goc As String() = If(LrTenTruongGoc <> "", LrTenTruongGoc.Split(","c), dich)
                    ' Math.Min drops any names left over in the longer list.
                    For i As Integer = 0 To Math.Min(dich.Length, goc.Length) - 1
                        Dim d As String = dich(i).Trim(), g As String = goc(i).Trim()
                        ' A pair is skipped, with no error, when either column is missing or the
                        ' grid row's column is read-only.
                        If rv.Row.Table.Columns.Contains(d) AndAlso e.BanGhi.Table.Columns.Contains(g) AndAlso Not rv.Row.Table.Columns(d).ReadOnly Then rv.Row(d) = e.BanGhi(g)
                    Next
                End If
                _changed = True
                ' Marking the current cell dirty makes the grid ask for the value through
                ' GetEditingControlFormattedValue when it commits.
                _grid.NotifyCurrentCellDirty(True)
            End If
            ' The base handling runs only after the grid row has been filled and marked dirty.
            MyBase.OnValueChanged(e)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            MyBase.OnTextChanged(e)
            ' Only text that changes while not loading marks the cell changed. Texts set in
            ' InitializeEditingControl and EditingControlFormattedValue run with LrDangNap True,
            ' so they do not.
            If Not LrDangNap AndAlso _grid IsNot Nothing Then _changed = True : _grid.NotifyCurrentCellDirty(True)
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
                ' The previous LrDangNap is restored rather than cleared, so a set made while
                ' InitializeEditingControl already has it True leaves it True.
                Dim nap As Boolean = LrDangNap
                LrDangNap = True
                Text = Convert.ToString(value)
                LrDangNap = nap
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

        Public Function EditingControlWantsInputKey(keyData As Keys, dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
            ' Left, Right, Home, End and F4 always stay with the control. Up, Down, Enter and
            ' Escape stay with it only while LuoiDangMo is True, so otherwise the grid moves and
            ' commits with them. For any other key, the control takes it exactly when the grid
            ' does not want it.
            Select Case keyData And Keys.KeyCode
                Case Keys.Left, Keys.Right, Keys.Home, Keys.End, Keys.F4
                    Return True
                Case Keys.Up, Keys.Down, Keys.Enter, Keys.Escape
                    Return LuoiDangMo
            End Select
            Return Not dataGridViewWantsInputKey
        End Function

        Public Function GetEditingControlFormattedValue(context As DataGridViewDataErrorContexts) As Object Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
            ' Leaving the cell commits the row the typed text points at.
            If _changed AndAlso Not [ReadOnly] Then LrChonTheoChu()
            ' Text is read after LrChonTheoChu, so the grid receives whatever text that call
            ' leaves in the box.
            Return Text
        End Function

        Public Sub PrepareEditingControlForEdit(selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit
            ' The grid decides selectAll; when it is False, the caret position is left as it is.
            If selectAll Then Me.SelectAll()
        End Sub
    End Class

End Namespace
