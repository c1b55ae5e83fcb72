' Lets the user edit a table of time ranges, with "tugio" as the start and "dengio" as the end, in
' a grid bound to the DataTable the caller passes in. Row deletions go straight to that same
' table. Typed times are normalised to "HH:mm" while the cell is being validated. OK runs
' ValidateData and closes with DialogResult.OK only if the table passes. Keys are tried in a fixed
' order: NhapGio, then DiChuyenConTro, then DoProcessCmdKey, which handles reload and Escape.
#Region "Options"
Option Explicit On
#End Region

#Region "Imports"
Imports LrEnums
Imports LrConstants
Imports LrStructures
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModInputBox
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModSystems
Imports LrSystemCore.ModConvert
Imports LrSystemCore

Imports LrSystemCore.clsUltPrirenor

Imports LrSystemCore.modLrNativeAPIs

#End Region

''' <summary>   Form thiết lập khung giờ. </summary>
''' <remarks></remarks>
Public Class frmThietLapKhungGio

#Region "Variables Declaration"

    ''' <summary>   Đối tượng thực hiện lưu dữ liệu. </summary>
    Protected Friend Enum Datas
        ''' <summary>
        ''' This is the only member, and ReLoad() passes it.
        ''' </summary>
        TatCa
    End Enum

    ''' <summary>
    ''' Set to True while the constructor or ReLoad runs. ErrorMessage clears it by default.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean = False

    ''' <summary>   Bảng dữ liệu khung giờ. </summary>
    Protected Friend _tbKhungGio As DataTable = Nothing
    ''' <summary>
    ''' Only btnOk_Click sets this, and FormClosing copies it to DialogResult. A close through Thoát
    ''' or Escape leaves it as None.
    ''' </summary>
    Protected Friend _dialogResult As DialogResult = DialogResult.None
    ''' <summary>
    ''' Holds the text editor of a cell in the from or to column from EditingControlShowing until
    ''' CellEndEdit. CellValidating runs between those two, so it can still rewrite the text.
    ''' </summary>
    Protected Friend _txtEditing As TextBox = Nothing

#End Region

#Region "IDisposable Support"

    ''' <summary>
    ''' Returning True consumes the key. NhapGio gets the first chance, with the two time columns,
    ''' before the movement handler and the form-level shortcuts.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        If NhapGio(keyData, Me.ActiveControl, False, dtcTuGio, dtcDenGio) Then Return True
        If DiChuyenConTro(keyData, Me.ActiveControl, False,
                          dtcTuGio.Name, dtcDenGio.Name, Nothing, False, True) Then Return True

        Return DoProcessCmdKey(msg, keyData)
    End Function

    Public Sub ReLoad()
        ReLoad(Datas.TatCa)
    End Sub

    ''' <summary>
    ''' Kept apart from ProcessCmdKey so it can end in MyBase.ProcessCmdKey without calling back
    ''' into the override.
    ''' </summary>
    Protected Overridable Function DoProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Dim ctrl As Object
        ctrl = Me.ActiveControl

        ' Follows nested ActiveControl properties through late binding down to the innermost
        ' focused control, which is then passed to DiChuyenConTro.
        While Not ctrl Is Nothing AndAlso Not ctrl.GetType.GetProperty("ActiveControl") Is Nothing
            ctrl = ctrl.ActiveControl
        End While

        'Ctrl + Shift + R
        If keyData = (Keys.R Or Keys.Shift Or Keys.Control) Then
            ReLoad()
            Return True
        End If

        'thoát
        If keyData = Keys.Escape Then
            ' PerformClick reaches btnThoat_Click, which closes the form.
            btnThoat.PerformClick()
            Return True
        End If

        If DiChuyenConTro(keyData, ctrl, False, Nothing, Nothing, Nothing, False, True) Then Return True

        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function

#End Region

#Region "Interface Method & Function"

    ''' <summary>
    ''' The wait cursor is set and restored here only when it was not already showing, so an outer
    ''' caller's cursor is left alone.
    ''' </summary>
    Private Sub DoGetData(Optional ByVal data As Datas = Datas.TatCa, Optional ByVal show As Boolean = True, Optional ByRef msg As String = "")

        Dim bFlgCursor As Boolean = IsWaitCursor()
        If Not bFlgCursor Then SetCursor(Cursors.WaitCursor)
        msg = ""


        '------------
        If Not bFlgCursor Then SetCursor(Cursors.Default)
    End Sub

    ''' <summary>   Khởi tạo các control trên giao diện. </summary>
    ''' <remarks></remarks>
    Private Sub InitInterface()

    End Sub

    ''' <summary>   Thông báo lỗi. </summary>
    ''' <param name="text">nội dung thông báo.</param>
    ''' <param name="title">tiêu đề của thông báo lỗi.</param>
    Private Sub ErrorMessage(ByVal text As String, _
                             Optional ByVal title As String = "", _
                             Optional ByVal resetIgnoreFlag As Boolean = True, _
                             Optional ByVal resetCursor As Boolean = True)

        ' Sets the form's Cursor property directly instead of calling SetCursor.
        If resetCursor Then
            Cursor = Cursors.Default
        End If

        MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)

        If resetIgnoreFlag Then
            _bFlgIgnore = False
        End If

    End Sub

    ''' <summary>
    ''' Returns True when DoGetData reports no message.
    ''' </summary>
    Protected Friend Function ReLoad(ByVal data As Datas) As Boolean

        Dim bFlgCursor As Boolean = IsWaitCursor()
        If Not bFlgCursor Then SetCursor(Cursors.WaitCursor)

        ' Sets and clears the ignore flag only when it was False on entry, so a nested call cannot
        ' clear a flag an outer caller set.
        Dim flgIgnore As Boolean = _bFlgIgnore
        If Not flgIgnore Then
            _bFlgIgnore = True
        End If

        Dim msg As String = ""
        DoGetData(data, , msg)

        If Not flgIgnore Then
            _bFlgIgnore = False
        End If

        If Not IsNullOrEmpty(msg) Then
            ErrorMessage(msg)
        End If

        InitInterface()

        If Not bFlgCursor Then SetCursor(Nothing)
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Checks run in this order: an empty start, then an empty end, then start after end. The first
    ''' match wins, so only one message is shown. Returns True when no row fails.
    ''' </summary>
    Protected Friend Function ValidateData() As Boolean

        Dim sMsg As String = ""
        Dim flgTuGio As Boolean
        Dim row As DataRow
        row = Nothing

        ' Chooses which column receives focus for the failing row.
        flgTuGio = True
        '-------------------------------------------------
        'kiểm tra hợp lệ của dữ liệu
        row = _tbKhungGio.AsEnumerable.Where(Function(r) IsDBNull(r("tugio"))).FirstOrDefault
        If Not row Is Nothing Then
            sMsg = "Từ giờ không được phép để trống."
            flgTuGio = True
        End If
        If row Is Nothing Then
            row = _tbKhungGio.AsEnumerable.Where(Function(r) IsDBNull(r("dengio"))).FirstOrDefault
            If Not row Is Nothing Then
                sMsg = "Đến giờ không được phép để trống."
                flgTuGio = False
            End If
        End If
        If row Is Nothing Then
            ' Compares through late binding on the column values. With 10:00 against 08:00 the row
            ' fails, while equal times pass.
            row = _tbKhungGio.AsEnumerable.Where(Function(r) r("tugio") > r("dengio")).FirstOrDefault
            If Not row Is Nothing Then
                sMsg = "Từ giờ không được phép lớn hơn đến giờ."
                flgTuGio = True
            End If
        End If
        '-------------------------------------------------
        If Not row Is Nothing Then
            ' Finds the grid row whose DataRowView wraps the failing DataRow by reference. If no
            ' grid row shows it, the current cell stays where it is.
            Dim rowError As DataGridViewRow = dtgKhungGio.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.DataBoundItem Is Nothing AndAlso CType(r.DataBoundItem, System.Data.DataRowView).Row Is row).FirstOrDefault
            If Not rowError Is Nothing Then
                If flgTuGio Then
                    dtgKhungGio.CurrentCell = rowError.Cells(dtcTuGio.Index)
                Else
                    dtgKhungGio.CurrentCell = rowError.Cells(dtcDenGio.Index)
                End If
            End If
            ErrorMessage(sMsg)
            ' Opens the focused cell for editing with its text selected, ready to be retyped.
            dtgKhungGio.BeginEdit(True)
        End If
        Return row Is Nothing
    End Function

#End Region

#Region "New"

    ''' <summary>   Khởi tạo form thiết lập. </summary>
    ''' <param name="tbKhungGio">bảng dữ liệu khung giờ.</param>
    ''' <remarks></remarks>
    Public Sub New(ByVal tbKhungGio As DataTable)

        _bFlgIgnore = True

        'This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.Icon = CommonComponents.ImageUlt.IconFromBitmap(My.Resources.Options)

        '//////////////////////////////////////////////////////////////
        DongBoLuoi(dtgKhungGio)
        SuaLoiDongBoLuoi(dtgKhungGio)
        '//////////////////////////////////////////////////////////////

        _tbKhungGio = tbKhungGio
        _bFlgIgnore = False
    End Sub

#End Region

#Region "Event Handles"

    Private Sub frmThietLapKhungGio_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    ''' <summary>
    ''' The grid stays unbound until the form is first shown, and Refresh runs before binding.
    ''' </summary>
    Private Sub frmThietLapKhungGio_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Refresh()
        dtgKhungGio.DataSource = _tbKhungGio
    End Sub

    Private Sub frmThietLapKhungGio_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' DialogResult is overwritten only when OK was accepted.
        If Not _dialogResult = DialogResult.None Then
            DialogResult = _dialogResult
        End If

    End Sub

    Private Sub frmThietLapKhungGio_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnThoat.Click
        Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If ValidateData() Then
            _dialogResult = DialogResult.OK
            Close()
        End If
    End Sub

    ''' <summary>
    ''' For data rows in the delete column, the background is painted and a 14x14 icon is drawn
    ''' centred. A cell at X=100, W=40, Y=20, H=22 puts the icon at (112, 24), one pixel left of
    ''' centre. The new-row slot gets background only, and Handled stops the default painting.
    ''' </summary>
    Private Sub dtgKhungGio_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dtgKhungGio.CellPainting
        If e.ColumnIndex = dtcXoa.Index AndAlso e.RowIndex >= 0 Then
            Dim rRemove As Rectangle, imgRemove As Image, rectRemove As Rectangle
            rRemove = dtgKhungGio.GetCellDisplayRectangle(e.ColumnIndex, e.RowIndex, False)
            e.PaintBackground(rRemove, True)
            If Not dtgKhungGio.Rows(e.RowIndex).IsNewRow Then
                e.PaintContent(rRemove)
                imgRemove = My.Resources.Xoa
                rectRemove = New Rectangle(CInt(rRemove.X + rRemove.Width / 2 - 7 - 1), _
                                                                      CInt(rRemove.Y + rRemove.Height / 2 - 7), _
                                                                      14, 14)
                e.Graphics.DrawImage(imgRemove, rectRemove)
                ' Each access to My.Resources.Xoa returns its own Bitmap, so it is disposed after
                ' drawing.
                imgRemove.Dispose()
            End If
            e.Handled = True
        End If
    End Sub

    Private Sub dtgKhungGio_CellToolTipTextNeeded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellToolTipTextNeededEventArgs) Handles dtgKhungGio.CellToolTipTextNeeded
        If e.ColumnIndex = dtcXoa.Index AndAlso e.RowIndex >= 0 Then
            If Not dtgKhungGio.Rows(e.RowIndex).IsNewRow Then
                e.ToolTipText = "Xóa dòng thiết lập"
            End If
        End If
    End Sub

    Private Sub dtgKhungGio_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dtgKhungGio.CellFormatting
        If e.ColumnIndex = dtcTuGio.Index OrElse e.ColumnIndex = dtcDenGio.Index Then
            If Not IsDBNull(e.Value) Then
                ' The new-row placeholder shows blank whatever default value it holds.
                If dtgKhungGio.Rows(e.RowIndex).IsNewRow Then
                    e.Value = DBNull.Value
                ElseIf TypeOf e.Value Is TimeSpan Then
                    ' Only the Hours and Minutes parts are shown. A value of 1.02:30 (26.5 hours)
                    ' displays as "02:30". Any other value (Mono formats a cell being bound with
                    ' its text "") is left as it is.
                    e.Value = CType(e.Value, TimeSpan).Hours.ToString.PadLeft(2, "0"c) + ":" + CType(e.Value, TimeSpan).Minutes.ToString.PadLeft(2, "0"c)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A Detached row is one the grid is adding but has not yet committed, so cancelling the edit
    ''' drops it. Other rows are removed outright from the caller's table.
    ''' </summary>
    Private Sub dtgKhungGio_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgKhungGio.CellContentClick
        If e.ColumnIndex = dtcXoa.Index AndAlso e.RowIndex >= 0 Then
            If Not dtgKhungGio.Rows(e.RowIndex).IsNewRow Then
                Dim drv As DataRowView
                drv = CType(dtgKhungGio.Rows(e.RowIndex).DataBoundItem, DataRowView)
                If Not drv Is Nothing AndAlso Not drv.Row Is Nothing Then
                    If drv.Row.RowState = DataRowState.Detached Then
                        dtgKhungGio.CancelEdit()
                    Else
                        _tbKhungGio.Rows.Remove(drv.Row)
                    End If
                End If
            End If
        End If
    End Sub

    Private Sub dtgKhungGio_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dtgKhungGio.EditingControlShowing
        If dtgKhungGio.CurrentCell.ColumnIndex = dtcTuGio.Index OrElse dtgKhungGio.CurrentCell.ColumnIndex = dtcDenGio.Index Then
            ' Assumes both time columns edit through a TextBox.
            _txtEditing = CType(e.Control, TextBox)
        End If
    End Sub

    Private Sub dtgKhungGio_CellEndEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgKhungGio.CellEndEdit
        _txtEditing = Nothing
    End Sub

    ''' <summary>
    ''' Rewrites the editor text before the grid parses it. For example, "8" becomes "8:00" and then
    ''' "08:00", and "7:5" becomes "07:05". Text that does not parse is blanked, and empty text is
    ''' left as it is.
    ''' </summary>
    Private Sub dtgKhungGio_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dtgKhungGio.CellValidating
        If Not _txtEditing Is Nothing Then
            If Not String.IsNullOrEmpty(_txtEditing.Text) Then
                Dim tgio As TimeSpan
                tgio = CType(Nothing, TimeSpan)
                Dim sGio As String = _txtEditing.Text
                Dim iGio As Integer
                ' NumberStyles.None accepts digits only, so a bare hour such as "8" gets ":00"
                ' appended before the TimeSpan parse.
                If Integer.TryParse(sGio, Globalization.NumberStyles.None, Nothing, iGio) Then sGio &= ":00"
                If Not TimeSpan.TryParse(sGio, tgio) Then
                    _txtEditing.Text = ""
                Else
                    ' Days are dropped here as in CellFormatting, so "1.02:30" is stored as
                    ' "02:30".
                    _txtEditing.Text = tgio.Hours.ToString.PadLeft(2, "0"c) + ":" + tgio.Minutes.ToString.PadLeft(2, "0"c)
                End If
            End If
        End If
    End Sub

#End Region

End Class
