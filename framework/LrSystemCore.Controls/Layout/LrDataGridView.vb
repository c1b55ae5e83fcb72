Imports System.ComponentModel

Namespace LrSystemCore

    ''' <summary>
    ''' The framework's grid. Enter moves to the next editable cell, skipping the columns of LrCotBoQua;
    ''' LrHienSoDong numbers the row headers and LrDanhSoDong fills the LrTenCotSTT column with 1..n;
    ''' a burst of keys ending in Enter (a barcode scanner) raises BarcodeProcessCmdKey; an LrTextBox
    ''' editing control's ValueChanged is passed on as ValueChanged.
    ''' </summary>
    Public Class LrDataGridView
        Inherits DataGridView

        Public Class BarcodeProcessEventArgs
            Inherits EventArgs
            Public ReadOnly Property Barcode As String
            Public Sub New(barcode As String)
                Me.Barcode = barcode
            End Sub
        End Class

        Public Event BarcodeProcessCmdKey(sender As Object, e As BarcodeProcessEventArgs)
        Public Event ValueChanged(sender As Object, e As LrTextBoxValueChangedEventArgs)
        Public Event VScrollBarVisibleChanged As EventHandler

        ''' <summary>Longest pause between two scanner keys, in milliseconds.</summary>
        Private Const BarcodeKeyGap As Integer = 60
        Private ReadOnly _barcode As New System.Text.StringBuilder()
        Private _lastKey As DateTime
        Private _vScrollVisible As Boolean
        Private _defaultVisible As Dictionary(Of String, Boolean)
        Private _editor As LrTextBox

        ''' <summary>Columns (names, ";" separated) that Enter skips.</summary>
        Public Property LrCotBoQua As String = ""
        ''' <summary>Column index the caller returns the user to after a refused row.</summary>
        <Browsable(False)> Public Property LrCotQuayLai As Integer
        ''' <summary>True while the grid is binding its rows (DataSource being set).</summary>
        Public Property LrDangVaoDong As Boolean
        ''' <summary>True while the grid moves its current cell itself (Enter navigation).</summary>
        Public Property LrDangVaoO As Boolean
        ''' <summary>Set by the caller when the row being left needs no more checks (RowValidating handlers skip then).</summary>
        Public Property LrRoiDongHopLe As Boolean
        <DefaultValue(True)> Public Property LrDanhSoDong As Boolean = True
        <DefaultValue(True)> Public Property LrHienSoDong As Boolean = True
        Public Property LrTenCotSTT As String = ""

        Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
            LrDangVaoDong = True
            Try
                MyBase.OnDataSourceChanged(e)
            Finally
                LrDangVaoDong = False
            End Try
        End Sub

        Protected Overrides Sub OnDataBindingComplete(e As DataGridViewBindingCompleteEventArgs)
            MyBase.OnDataBindingComplete(e)
            DanhSoDong()
        End Sub

        ''' <summary>Writes 1..n into the LrTenCotSTT column when LrDanhSoDong.</summary>
        Public Sub DanhSoDong()
            If Not LrDanhSoDong OrElse String.IsNullOrEmpty(LrTenCotSTT) OrElse Not Columns.Contains(LrTenCotSTT) Then Return
            Dim n = 0
            For Each r As DataGridViewRow In Rows
                If r.IsNewRow Then Continue For
                n += 1
                If Not Equals(r.Cells(LrTenCotSTT).Value, n) Then r.Cells(LrTenCotSTT).Value = n
            Next
        End Sub

        Protected Overrides Sub OnRowPostPaint(e As DataGridViewRowPostPaintEventArgs)
            MyBase.OnRowPostPaint(e)
            If Not LrHienSoDong OrElse Not RowHeadersVisible OrElse Rows(e.RowIndex).IsNewRow Then Return
            Dim r As New Rectangle(e.RowBounds.Left, e.RowBounds.Top, RowHeadersWidth - 4, e.RowBounds.Height)
            TextRenderer.DrawText(e.Graphics, (e.RowIndex + 1).ToString(), RowHeadersDefaultCellStyle.Font, r, RowHeadersDefaultCellStyle.ForeColor, TextFormatFlags.Right Or TextFormatFlags.VerticalCenter)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If VerticalScrollBar.Visible <> _vScrollVisible Then
                _vScrollVisible = VerticalScrollBar.Visible
                RaiseEvent VScrollBarVisibleChanged(Me, EventArgs.Empty)
            End If
        End Sub

        Private Function SkipColumn(c As DataGridViewColumn) As Boolean
            If Not c.Visible OrElse c.ReadOnly Then Return True
            Return LrCotBoQua.Split(";"c).Any(Function(s) s.Trim().Equals(c.Name, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>Moves to the next cell that Enter may stop at (next row's first one at a row's end).</summary>
        Public Function DiChuyenOTiep() As Boolean
            If CurrentCell Is Nothing Then Return False
            Dim cols = Columns.Cast(Of DataGridViewColumn).Where(Function(c) Not SkipColumn(c)).OrderBy(Function(c) c.DisplayIndex).ToList()
            If cols.Count = 0 Then Return False
            Dim nextCol = cols.FirstOrDefault(Function(c) c.DisplayIndex > Columns(CurrentCell.ColumnIndex).DisplayIndex)
            Dim rowIdx = CurrentCell.RowIndex
            If nextCol Is Nothing Then
                If rowIdx + 1 >= Rows.Count Then Return False
                nextCol = cols(0) : rowIdx += 1
            End If
            LrDangVaoO = True
            Try
                CurrentCell = Me(nextCol.Index, rowIdx)
            Catch ex As InvalidOperationException
                Return False
            Finally
                LrDangVaoO = False
            End Try
            Return True
        End Function

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Dim now = DateTime.Now
            Dim key = keyData And Keys.KeyCode
            If key = Keys.Enter AndAlso _barcode.Length >= 3 AndAlso (now - _lastKey).TotalMilliseconds <= BarcodeKeyGap Then
                Dim code = _barcode.ToString()
                _barcode.Clear()
                If IsCurrentCellInEditMode Then CancelEdit() : EndEdit()
                RaiseEvent BarcodeProcessCmdKey(Me, New BarcodeProcessEventArgs(code))
                Return True
            End If
            Dim ch = KeyChar(keyData)
            If ch <> Nothing Then
                If (now - _lastKey).TotalMilliseconds > BarcodeKeyGap Then _barcode.Clear()
                _barcode.Append(ch) : _lastKey = now
            Else
                _barcode.Clear()
            End If
            If keyData = Keys.Enter AndAlso CurrentCell IsNot Nothing Then
                If IsCurrentCellInEditMode AndAlso Not EndEdit() Then Return True
                If DiChuyenOTiep() Then Return True
            End If
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Private Shared Function KeyChar(keyData As Keys) As Char
            Dim k = keyData And Keys.KeyCode
            If (keyData And (Keys.Control Or Keys.Alt)) <> 0 Then Return Nothing
            If k >= Keys.D0 AndAlso k <= Keys.D9 Then Return ChrW(AscW("0"c) + (k - Keys.D0))
            If k >= Keys.NumPad0 AndAlso k <= Keys.NumPad9 Then Return ChrW(AscW("0"c) + (k - Keys.NumPad0))
            If k >= Keys.A AndAlso k <= Keys.Z Then Return ChrW(AscW("A"c) + (k - Keys.A))
            Return Nothing
        End Function

        Protected Overrides Sub OnEditingControlShowing(e As DataGridViewEditingControlShowingEventArgs)
            If _editor IsNot Nothing Then RemoveHandler _editor.ValueChanged, AddressOf Editor_ValueChanged
            _editor = TryCast(e.Control, LrTextBox)
            If _editor IsNot Nothing Then AddHandler _editor.ValueChanged, AddressOf Editor_ValueChanged
            MyBase.OnEditingControlShowing(e)
        End Sub

        Private Sub Editor_ValueChanged(sender As Object, e As LrTextBoxValueChangedEventArgs)
            RaiseEvent ValueChanged(Me, e)
        End Sub

        ''' <summary>Shows again exactly the columns that were visible when the grid first showed.</summary>
        Public Sub ChonCotMacDinh()
            If _defaultVisible Is Nothing Then GhiCotMacDinh()
            For Each c As DataGridViewColumn In Columns
                Dim v As Boolean
                If _defaultVisible.TryGetValue(c.Name, v) Then c.Visible = v
            Next
        End Sub

        Private Sub GhiCotMacDinh()
            _defaultVisible = Columns.Cast(Of DataGridViewColumn).ToDictionary(Function(c) c.Name, Function(c) c.Visible)
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            If _defaultVisible Is Nothing Then GhiCotMacDinh()
        End Sub

        ''' <summary>
        ''' Gives the columns of table that accept no NULL a default value (0, "", False, today), so that a
        ''' row the user adds in the grid can be stored before every cell is filled. tableName names the
        ''' database table the rows belong to.
        ''' </summary>
        Public Sub GiaTriMacDinh(table As DataTable, tableName As String)
            If table Is Nothing Then Return
            For Each c As DataColumn In table.Columns
                If c.AllowDBNull OrElse c.AutoIncrement OrElse Not IsDBNull(c.DefaultValue) OrElse c.Expression <> "" Then Continue For
                Dim t = c.DataType
                If t Is GetType(String) Then
                    c.DefaultValue = ""
                ElseIf t Is GetType(Boolean) Then
                    c.DefaultValue = False
                ElseIf t Is GetType(DateTime) Then
                    c.DefaultValue = DateTime.Today
                ElseIf t.IsPrimitive OrElse t Is GetType(Decimal) Then
                    c.DefaultValue = Convert.ChangeType(0, t)
                End If
            Next
        End Sub
    End Class

End Namespace
