' Builds one titled, read-only grid section at load time for each non-empty table of the DataSet
' given to the constructor, stacking the sections docked to the top. Each grid's saved layout is
' loaded and applied through ModHieuCom. The resulting format array is kept in the section panel's
' Tag so that Ctrl+F12 can later update it for the focused grid. ProcessCmdKey also handles F11
' and Escape, and uses Enter and the arrow keys to move focus between controls.
Imports LrSystemCore

Public Class frmChiTietChiPhi
    Private oDs_ As DataSet
    Public Sub New(ByVal oDs As DataSet)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        oDs_ = oDs
    End Sub
    Private Sub frmChiTietChiPhi_Load(sender As Object, e As EventArgs) Handles Me.Load
        KhoiTao()
    End Sub
    ''' <summary>
    ''' Rebuilds the whole form from oDs_. If oDs_ is Nothing it does nothing, so the form keeps its
    ''' designer controls.
    ''' </summary>
    Private Sub KhoiTao()
        If oDs_ Is Nothing Then
            Exit Sub
        End If

        ' Removes every existing control first, so after loading, the only controls on the form
        ' are those built by this loop.
        Me.Controls.Clear()
        Dim pnMain As String = "pnMain"
        Dim pnTitle As String = "pnTitle"
        Dim lbl As String = "lblTitle"
        Dim dgv As String = "dgvList"
        ' Upper limit in pixels for the grid part of a section's height.
        Dim dgvShowRow As Integer = 2010
        For I As Integer = 0 To oDs_.Tables.Count - 1 Step +1
            Dim _oDt As DataTable = oDs_.Tables(I)
            If _oDt.Rows.Count = 0 Then Continue For

            Dim tableName As String = _oDt.TableName

            ' The title and control names come from the TABLE_NAME value in the first row when
            ' that column exists, otherwise from the DataTable's own name.
            If _oDt.Columns.Contains("TABLE_NAME") Then tableName = _oDt.Rows(0)("TABLE_NAME").ToString

            Dim _oPanelMain As New Panel() With {.Dock = DockStyle.Top, .Name = pnMain & tableName, .TabIndex = I}
            Dim _oPanelTitle As New Panel() With {.BackColor = Color.FromArgb(43, 87, 154), .Dock = DockStyle.Top, .Height = 30, .Name = pnTitle & tableName, .TabIndex = 0}
            Dim _oLabel As New Label() With {.AutoSize = False, .Dock = DockStyle.Fill, .Font = New Font("Microsoft Sans Serif", 11.0!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte)), .ForeColor = Color.White, .Name = lbl & tableName, .TabIndex = 0, .Text = tableName, .TextAlign = ContentAlignment.MiddleLeft}
            Dim _oDVG As New LrDataGridView() With {.Dock = DockStyle.Fill, .Name = dgv & tableName, .TabIndex = 1}
            _oDVG.DataSource = _oDt
            _oDVG.ReadOnly = True
            _oDVG.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            Dim aDinhDang() As String = {"", "", ""}
            ' aDinhDang starts as three empty strings. The lookup key is the form name, an
            ' underscore and the grid name, so each table name has its own stored layout.
            ModHieuCom.LayDinhDangLuoi(Name & "_" & _oDVG.Name, aDinhDang)
            ModHieuCom.DinhDangLuoi(_oDVG, _oDt, aDinhDang, 0UI, "", False, False, False)
            ' The Tag is read back in ProcessCmdKey through the grid's Parent, which works because
            ' the grid sits directly in this panel.
            _oPanelMain.Tag = aDinhDang
            _oPanelTitle.Controls.Add(_oLabel)
            _oPanelMain.Controls.Add(_oPanelTitle)
            _oPanelMain.Controls.Add(_oDVG)
            ' Bringing the Fill grid to the front makes it dock after the Top title panel, so it
            ' fills the space below the title instead of lying under it.
            _oDVG.BringToFront()
            Me.Controls.Add(_oPanelMain)

            ' Assumes 26 pixels for the header and 22 per row. For example, 5 rows give 30 +
            ' min(2010, 136) = 166. From 91 rows on (26 + 91 × 22 = 2028), the cap of 2010
            ' applies.
            _oPanelMain.Height = _oPanelTitle.Height + Math.Min(dgvShowRow, 26 + _oDt.Rows.Count * 22)

            ' Adds the height of a visible horizontal scrollbar so it does not cover the last row.
            For Each scroll As HScrollBar In _oDVG.Controls.OfType(Of HScrollBar)()
                If scroll.Visible = True Then _oPanelMain.Height += scroll.Height : Exit For
            Next
        Next I
    End Sub
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Masking with Keys.KeyCode strips the modifier bits, so the cases below match whether or
        ' not Shift, Ctrl or Alt is held.
        Dim keyCode As Keys = CType(msg.WParam.ToInt32() And Keys.KeyCode, Keys)
        Select Case keyCode
            ''Phím F11 dùng cho việc dịch nhanh
            Case Keys.F11
                Using oFrm As New frmDichThuat(Me, "")
                    If oFrm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                        CuaSo.Dich(Me, "")
                    End If
                End Using
                Return True
            Case Keys.F12
                ' Requires Ctrl alone; Ctrl+Shift+F12 does nothing. F12 is still consumed in
                ' either case.
                If Control.ModifierKeys = Keys.Control Then
                    Dim oControl As Control = ActiveControl
                    If TypeOf (oControl) Is LrDataGridView Then
                        Dim oDgv = CType(oControl, LrDataGridView)
                        Dim aDinhDang As String() = CType(oControl.Parent.Tag, String())
                        ModHieuCom.CapNhatDinhDang(oDgv, CType(oDgv.DataSource, DataTable), Name & "_" & oDgv.Name, aDinhDang, 0UI, "dgvc", True)
                        oControl.Parent.Tag = aDinhDang
                    End If
                End If
                Return True
                ''Phím Escape để đóng trang
            Case Keys.Escape
                Me.Close()
                Return True

        End Select
        If Control.ModifierKeys = Keys.None Then
            ''Tìm kiếm di chuyển giữa các control bằng phím mũi tên
            ''Code này xử lý như sau:
            '' Nếu active control là một textbox thì kiểm tra vị trí chuột
            '' Nếu vị trí chuột đang đứng ở cuối cùng thì nhảy qua ô tiếp theo khi nhấn phím mũi tên ->
            If keyCode = Keys.Enter Then
                ' On a button, Enter falls through to the base handler so the button can act on
                ' it.
                If TypeOf ActiveControl Is Button = False Then
                    Me.ProcessDialogKey(Keys.Tab)
                    Return True
                End If
            ElseIf keyCode = Keys.Right Then
                With Me.ActiveControl
                    ' The type check is exact, so other TextBox subclasses take the Tab branch.
                    ' txt is typed as Object, so its members are late-bound.
                    If Me.ActiveControl IsNot Nothing AndAlso (.GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox)) Then
                        Dim txt As Object = Me.ActiveControl
                        ' At the end of the text with no selection, focus moves to the next
                        ' control. A selection collapses to its end; otherwise the caret moves one
                        ' character right.
                        If txt.SelectionStart = txt.Text.Length AndAlso txt.SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Tab)
                        ElseIf txt.SelectionLength <> 0 Then
                            txt.SelectionStart = txt.SelectionStart + txt.SelectionLength
                            txt.SelectionLength = 0
                        Else
                            txt.SelectionStart += 1
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Tab)
                    End If
                    Return True
                End With
            ElseIf keyCode = Keys.Left Then
                With Me.ActiveControl
                    If Me.ActiveControl IsNot Nothing AndAlso (.GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox)) Then
                        Dim txt As Object = Me.ActiveControl
                        ' Mirrors the Right case, with one difference: a selection collapses to
                        ' one character before its start, clamped at 0.
                        If txt.SelectionStart = 0 AndAlso txt.SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)
                        ElseIf txt.SelectionLength <> 0 Then
                            txt.SelectionStart = Math.Max(0, txt.SelectionStart - 1)
                            txt.SelectionLength = 0
                        Else
                            txt.SelectionStart = Math.Max(0, txt.SelectionStart - 1)
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)
                    End If
                    Return True
                End With
            End If
        End If
        '' Gọi sự kiện gốc
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

End Class
