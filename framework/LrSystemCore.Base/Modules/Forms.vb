Namespace LrSystemCore
    ''' <summary>A text viewer/editor dialog: TextView in, edited TextView out on OK.</summary>
    Public Class frmViewText
        Inherits Form
        Friend WithEvents txtTextView As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Both, .Dock = DockStyle.Fill, .WordWrap = True}
        ''' <summary>Shorthand typing off (True) and the shorthand groups used ("0,7"), kept for the shorthand feature.</summary>
        Public Property KhongGoTat As Boolean
        Public Property NhomGoTat As String = ""

        Public Sub New()
            Size = New Size(640, 420)
            StartPosition = FormStartPosition.CenterParent
            KeyPreview = True
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
            Dim btnHuy As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            pnl.Controls.AddRange({btnHuy, btnOk})
            ' Adding the text box before the panel leaves it at index 0, so the bottom panel docks
            ' first and the Fill text box takes only the space left. Swapping the two adds would
            ' let the text run under the buttons.
            Controls.Add(txtTextView) : Controls.Add(pnl)
            ' No AcceptButton is set, so Enter adds a new line in the multiline box; only a click
            ' on OK closes the dialog with OK.
            CancelButton = btnHuy
        End Sub

        ''' <summary>
        ''' The text is read and written straight from the box. Cancel leaves the user's edits in
        ''' it, so callers must check the DialogResult before reading.
        ''' </summary>
        Public Property TextView As String
            Get
                Return txtTextView.Text
            End Get
            Set(value As String)
                txtTextView.Text = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Edits the texts of a form's controls (the translation of a screen). OK applies the edited texts to the
    ''' controls; the caller then calls CuaSo.Dich.
    ''' </summary>
    Public Class frmDichThuat
        Inherits Form
        ''' <summary>
        ''' This may be Nothing; the grid then has no rows, so ApDung never dereferences it.
        ''' </summary>
        Private ReadOnly _form As Control
        Private ReadOnly _grid As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.Fill}
        Private ReadOnly _tb As New DataTable()

        Public Sub New(ByVal frm As Control, Optional ByVal ngonNgu As String = "")
            _form = frm
            Text = If(frm Is Nothing, "", frm.Text)
            Size = New Size(560, 480)
            StartPosition = FormStartPosition.CenterParent
            ' The name column is read-only because ApDung uses it as the key to find the control
            ' again.
            _tb.Columns.Add("name", GetType(String)).ReadOnly = True
            _tb.Columns.Add("text", GetType(String))
            If frm IsNot Nothing Then
                _tb.Rows.Add(frm.Name, frm.Text)
                For Each c In ModPrirenorSys.GetAllChild(frm, GetType(Control))
                    ' Controls with empty Text are skipped, and so are text and combo boxes, whose
                    ' Text is user data rather than a caption.
                    If c.Text <> "" AndAlso Not TypeOf c Is TextBoxBase AndAlso Not TypeOf c Is ComboBox Then _tb.Rows.Add(c.Name, c.Text)
                Next
            End If
            ' AcceptChanges marks every row Unchanged, so ApDung applies only the rows the user
            ' actually edited.
            _tb.AcceptChanges()
            _grid.DataSource = _tb
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
            Dim btnHuy As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            Dim btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            pnl.Controls.AddRange({btnHuy, btnOk})
            Controls.Add(_grid) : Controls.Add(pnl)
            CancelButton = btnHuy
            ' ApDung runs in the Click handler, before the dialog closes through the button's
            ' DialogResult.
            AddHandler btnOk.Click, AddressOf ApDung
        End Sub

        Private Sub ApDung(ByVal sender As Object, ByVal e As EventArgs)
            ' EndEdit commits a cell still being edited, so the last typed text counts.
            _grid.EndEdit()
            For Each r As DataRow In _tb.Rows
                If r.RowState <> DataRowState.Modified Then Continue For
                Dim n = r("name").ToString()
                ' The form's own row matches by its Name; any other name is searched through all
                ' nested controls and the first match wins. A name that no longer exists is
                ' skipped.
                Dim c = If(_form.Name = n, _form, _form.Controls.Find(n, True).FirstOrDefault())
                If c IsNot Nothing Then c.Text = r("text").ToString()
            Next
        End Sub
    End Class

    ''' <summary>
    ''' A value picker: list kinds (CheckedListbox, DanhSach, GiaTriNhieu) tick rows and give the codes
    ''' (first column) joined by ","; MotBang/ComBoBox pick one row and give the DataRow; other kinds give the
    ''' typed text. dinhDang lays out the columns: "col|H=header|W=width or FILL|F=format|A=alignment;...".
    ''' </summary>
    Public Class frmNhapGiaTri
        Inherits Form
        ''' <summary>
        ''' This holds the incoming value until OK. OK then replaces it with the joined codes, the
        ''' picked DataRow, or the typed text; Cancel leaves it as it was given.
        ''' </summary>
        Public Property GiaTri As Object
        Public WithEvents btnHuy As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Friend WithEvents btnOk As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
        Private ReadOnly _kieu As NhapGiaTri
        Private ReadOnly _grid As DataGridView
        Private ReadOnly _txt As TextBox
        Private ReadOnly _cols As String()

        Public Sub New(ByVal tieuDe As String, ByVal kieu As NhapGiaTri, ByVal nhan As String, ByVal giaTri As Object, Optional ByVal table As DataTable = Nothing,
                       Optional ByVal cols As String = "", Optional ByVal dinhDang As String = "", Optional ByVal kichThuoc As Size = Nothing,
                       Optional ByVal b1 As Boolean = False, Optional ByVal b2 As Boolean = True, Optional ByVal khoa As String = "", Optional ByVal kyHieu As String = "", Optional ByVal b3 As Boolean = False)
            _kieu = kieu
            Me.GiaTri = giaTri
            Text = tieuDe
            StartPosition = FormStartPosition.CenterParent
            ' An omitted size is Size.Empty, which falls back to 400 by 300.
            Size = If(kichThuoc.IsEmpty, New Size(400, 300), kichThuoc)
            ' Example: " ma , ten," gives {"ma", "ten"}. The first entry is the code column, both
            ' here and in Chon.
            _cols = If(cols, "").Split(","c).Select(Function(c) c.Trim()).Where(Function(c) c <> "").ToArray()
            Controls.Add(New Label With {.Text = nhan, .Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(4)})
            ' A grid appears only with a table and a kind other than the plain-entry kinds.
            ' Otherwise a text box is shown even when a table is passed.
            If table IsNot Nothing AndAlso kieu <> NhapGiaTri.So AndAlso kieu <> NhapGiaTri.String AndAlso kieu <> NhapGiaTri.NhapThuong AndAlso kieu <> NhapGiaTri.SoPhut Then
                ' The copy keeps the tick column and the ticks out of the caller's table.
                Dim tb = table.Copy()
                If LaDanhSach() AndAlso Not tb.Columns.Contains("chon") Then tb.Columns.Add("chon", GetType(Boolean))
                Dim ma = If(_cols.Length > 0, _cols(0), tb.Columns(0).ColumnName)
                ' Example: "A01, B02" ticks the rows whose code text is exactly "A01" or "B02".
                ' The comparison is case-sensitive.
                Dim chon = If(giaTri, "").ToString().Split(","c).Select(Function(x) x.Trim()).ToList()
                For Each r As DataRow In tb.Rows
                    ' Every row is set, True or False, so a chon column that already came with the
                    ' table is overwritten.
                    If LaDanhSach() Then r("chon") = chon.Contains(r(ma).ToString())
                Next
                _grid = New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect,
                                               .MultiSelect = False, .RowHeadersVisible = False, .DataSource = tb}
                ' BringToFront moves the grid to index 0, so it docks last and fills the space
                ' between the label at the top and the buttons at the bottom.
                Controls.Add(_grid) : _grid.BringToFront()
                ' Grid columns exist only once the binding completes, so the layout waits for this
                ' event; if the event fires again, the same layout is simply applied again.
                AddHandler _grid.DataBindingComplete, Sub() BoTri(tb, dinhDang, ma, giaTri)
            Else
                _txt = New TextBox With {.Dock = DockStyle.Top, .Text = If(giaTri, "").ToString()}
                Controls.Add(_txt) : _txt.BringToFront()
            End If
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
            pnl.Controls.AddRange({btnHuy, btnOk})
            Controls.Add(pnl)
            AcceptButton = btnOk : CancelButton = btnHuy
            ' Chon runs before the dialog closes and can keep it open by resetting DialogResult.
            AddHandler btnOk.Click, AddressOf Chon
        End Sub

        Private Function LaDanhSach() As Boolean
            Return _kieu = NhapGiaTri.CheckedListbox OrElse _kieu = NhapGiaTri.DanhSach OrElse _kieu = NhapGiaTri.GiaTriNhieu
        End Function

        Private Sub BoTri(ByVal tb As DataTable, ByVal dinhDang As String, ByVal ma As String, ByVal giaTri As Object)
            ' This maps each column name, case-insensitively, to its settings. Example:
            ' "ten|H=Name|W=FILL;gia|F=N0|A=64" gives ten the header Name and fill width, and gia
            ' the N0 format with alignment 64, which is MiddleRight. A column named twice makes
            ' ToDictionary throw.
            Dim spec = If(dinhDang, "").Split(";"c).Where(Function(s) s.Trim() <> "").ToDictionary(Function(s) s.Split("|"c)(0).Trim(), Function(s) s.Split("|"c).Skip(1).ToArray(), StringComparer.OrdinalIgnoreCase)
            For Each c As DataGridViewColumn In _grid.Columns
                ' Only the tick column can be edited, so the data itself cannot be changed from
                ' the picker.
                c.ReadOnly = c.Name <> "chon"
                ' A column shows when it is in cols (if cols are given) and in dinhDang (if that
                ' is given). The tick column always passes the dinhDang test, but it is hidden
                ' when cols are given without it.
                c.Visible = (_cols.Length = 0 OrElse _cols.Contains(c.Name, StringComparer.OrdinalIgnoreCase)) AndAlso (spec.Count = 0 OrElse spec.ContainsKey(c.Name) OrElse c.Name = "chon")
                If Not spec.ContainsKey(c.Name) Then Continue For
                For Each p In spec(c.Name)
                    Dim kv = p.Split({"="c}, 2)
                    ' A part with no "=" is ignored. Splitting into at most two pieces keeps later
                    ' "=" signs in the value, so "H=a=b" gives the header "a=b".
                    If kv.Length < 2 Then Continue For
                    Select Case kv(0).Trim().ToUpperInvariant()
                        Case "H", "T" : c.HeaderText = kv(1)
                        Case "W" : If kv(1).Trim().ToUpperInvariant() = "FILL" Then c.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill Else c.Width = CInt(Val(kv(1)))
                        Case "F" : c.DefaultCellStyle.Format = kv(1)
                        Case "A" : c.DefaultCellStyle.Alignment = CType(CInt(Val(kv(1))), DataGridViewContentAlignment)
                    End Select
                Next
            Next
            ' For single-pick kinds, the row whose code matches the incoming value becomes
            ' current. The first visible column is used because a hidden cell cannot be made
            ' current.
            If Not LaDanhSach() AndAlso giaTri IsNot Nothing Then
                For Each row As DataGridViewRow In _grid.Rows
                    If row.Cells(ma).Value IsNot Nothing AndAlso row.Cells(ma).Value.ToString() = giaTri.ToString() Then _grid.CurrentCell = row.Cells(_grid.Columns.Cast(Of DataGridViewColumn).First(Function(x) x.Visible).Index) : Exit For
                Next
            End If
        End Sub

        Private Sub Chon(ByVal sender As Object, ByVal e As EventArgs)
            If _grid Is Nothing Then
                GiaTri = _txt.Text
                Return
            End If
            ' EndEdit commits a tick still being edited, so the last checkbox click is counted.
            _grid.EndEdit()
            Dim tb = CType(_grid.DataSource, DataTable)
            Dim ma = If(_cols.Length > 0, _cols(0), tb.Columns(0).ColumnName)
            If LaDanhSach() Then
                ' Codes come in table row order, not the order they were ticked; with none ticked
                ' the result is "".
                GiaTri = String.Join(",", tb.AsEnumerable().Where(Function(r) ModHieuSys.ValBoolean(r("chon"))).Select(Function(r) r(ma).ToString()))
            Else
                Dim v = If(_grid.CurrentRow Is Nothing, Nothing, TryCast(_grid.CurrentRow.DataBoundItem, DataRowView))
                ' Setting DialogResult to None after the button has set OK keeps the dialog open
                ' until a row is picked.
                If v Is Nothing Then DialogResult = DialogResult.None : Return
                ' This row belongs to the copied table, not the caller's, so changes to it do not
                ' reach the caller's table.
                GiaTri = v.Row
            End If
        End Sub
    End Class

    Public Module Soldaren_ModMakeInputBox
        ''' <summary>
        ''' An input box: a text field, or with a list source a pick list (displayMember shown, valueMember
        ''' returned). okText/cancelText name the buttons. Cancel gives "" (as Visual Basic's InputBox). With
        ''' ModMsgBox.KhongHienHopThoai nothing is shown and the default value is returned.
        ''' </summary>
        Public Function InputBox(ByVal prompt As String, Optional ByVal title As String = "", Optional ByVal defaultValue As Object = "", Optional ByVal x As Integer = -1, Optional ByVal y As Integer = -1,
                                 Optional ByVal style As FMstyle = FMstyle.NoMeoVat, Optional ByVal laDanhSach As Boolean = False, Optional ByVal source As Object = Nothing,
                                 Optional ByVal displayMember As String = "", Optional ByVal valueMember As String = "", Optional ByVal okText As String = "", Optional ByVal cancelText As String = "",
                                 Optional ByVal o1 As Object = Nothing, Optional ByVal o2 As Object = Nothing, Optional ByVal b1 As Boolean = False, Optional ByVal s1 As String = "",
                                 Optional ByVal b2 As Boolean = False, Optional ByVal b3 As Boolean = True, Optional ByVal width As Integer = 340, Optional ByVal b4 As Boolean = False) As Object
            ' The default comes back as given, with its own type, not converted to a String.
            If ModMsgBox.KhongHienHopThoai Then Return defaultValue
            Using f As New Form With {.Text = title, .FormBorderStyle = FormBorderStyle.FixedDialog, .MinimizeBox = False, .MaximizeBox = False, .ShowInTaskbar = False,
                                      .Width = Math.Max(width, 200), .Height = 150}
                ' Both coordinates must be 0 or more for a manual position; the default -1 centres
                ' the box on its parent.
                If x >= 0 AndAlso y >= 0 Then f.StartPosition = FormStartPosition.Manual : f.Location = New Point(x, y) Else f.StartPosition = FormStartPosition.CenterParent
                Dim lbl As New Label With {.Text = prompt, .Dock = DockStyle.Top, .AutoSize = True, .Padding = New Padding(6)}
                Dim input As Control
                ' A pick list needs both a source and either laDanhSach or the ComboBox/fmMenu
                ' style; otherwise a text box is shown.
                If source IsNot Nothing AndAlso (laDanhSach OrElse style = FMstyle.ComboBox OrElse style = FMstyle.fmMenu) Then
                    Dim cb As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList, .DataSource = source}
                    If displayMember <> "" Then cb.DisplayMember = displayMember
                    If valueMember <> "" Then cb.ValueMember = valueMember
                    ' The default is selected once the form is shown, when the bound list has its
                    ' items. Without valueMember the first item stays selected.
                    AddHandler f.Shown, Sub()
                                            If defaultValue IsNot Nothing AndAlso valueMember <> "" Then cb.SelectedValue = defaultValue
                                        End Sub
                    input = cb
                Else
                    input = New TextBox With {.Dock = DockStyle.Top, .Text = If(defaultValue, "").ToString()}
                End If
                Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
                Dim btnHuy As New Button With {.Text = If(cancelText = "", "Cancel", cancelText), .DialogResult = DialogResult.Cancel, .AutoSize = True}
                Dim btnOk As New Button With {.Text = If(okText = "", "OK", okText), .DialogResult = DialogResult.OK, .AutoSize = True}
                pnl.Controls.AddRange({btnHuy, btnOk})
                ' Added in this order, the panel docks first at the bottom, then the label at the
                ' top, then the input just below the label.
                f.Controls.Add(input) : f.Controls.Add(lbl) : f.Controls.Add(pnl)
                f.AcceptButton = btnOk : f.CancelButton = btnHuy
                If style = FMstyle.Numeric AndAlso TypeOf input Is TextBox Then
                    ' This filters typed keys only, letting through digits, control keys such as
                    ' Backspace, '.', ',' and '-'.
                    AddHandler input.KeyPress, Sub(s, e) e.Handled = Not (Char.IsDigit(e.KeyChar) OrElse Char.IsControl(e.KeyChar) OrElse e.KeyChar = "."c OrElse e.KeyChar = ","c OrElse e.KeyChar = "-"c)
                End If
                ' Cancel, Esc and closing the window all give "", whatever the default was.
                If f.ShowDialog() <> DialogResult.OK Then Return ""
                If TypeOf input Is ComboBox Then
                    Dim cb = CType(input, ComboBox)
                    ' With valueMember this is the bound value, or Nothing when nothing is
                    ' selected; without it, it is the displayed text.
                    Return If(valueMember <> "", cb.SelectedValue, cb.Text)
                End If
                Return input.Text
            End Using
        End Function
    End Module
End Namespace
