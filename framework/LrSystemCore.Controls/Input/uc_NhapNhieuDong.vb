Namespace LrSystemCore

    ''' <summary>A multi-line text entry (txtGiaTri) that expands typed abbreviations: a word of column
    ''' LrGoTatCotKhoa of LrGoTatDt, followed by a space, becomes that row's LrGoTatCotTen.</summary>
    Public Class uc_NhapNhieuDong
        Inherits UserControl

        ''' <summary>
        ''' AcceptsReturn makes Enter insert a newline instead of reaching the form's default
        ''' button.
        ''' </summary>
        Private ReadOnly _txt As New TextBox With {.Multiline = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill, .AcceptsReturn = True}

        Public Sub New()
            ' The Tag points back to this control, so code holding only the inner TextBox can
            ' reach it.
            _txt.Tag = Me
            Controls.Add(_txt)
            Size = New Size(200, 44)
        End Sub

        ''' <summary>The inner text box (its Tag is this control, for the form's key handling).</summary>
        Public ReadOnly Property txtGiaTri As TextBox
            Get
                Return _txt
            End Get
        End Property

        <System.ComponentModel.Browsable(True), System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Visible)>
        Public Overrides Property Text As String
            Get
                Return _txt.Text
            End Get
            Set(value As String)
                _txt.Text = value
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return _txt.ReadOnly
            End Get
            Set(value As Boolean)
                _txt.ReadOnly = value
            End Set
        End Property

        ''' <summary>
        ''' The abbreviation table. No expansion happens while it is Nothing.
        ''' </summary>
        Public Property LrGoTatDt As DataTable
        Public Property LrGoTatCotKhoa As String = ""
        Public Property LrGoTatCotTen As String = ""
        Public Property LrCaoDau As Integer
        Public Property LrDuoi As Boolean = True
        Public Property LrLan As Integer
        Public Property LrPhongToHien As Boolean
        Public Property LrPhongToRong As Integer
        Public Property LrPhongToDai As Integer
        Public Property LrThuPhongHien As Boolean

        ''' <summary>Expands the abbreviation before the caret when Space is pressed. True when the key was used.</summary>
        Public Function ControlProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            ' keyData carries modifier bits, so only a plain Space matches. Returning True means
            ' MoRongGoTat has already inserted the expansion and its trailing space.
            If keyData <> Keys.Space OrElse _txt.ReadOnly OrElse LrGoTatDt Is Nothing Then Return False
            Return MoRongGoTat()
        End Function

        ''' <summary>Replaces the word before the caret by its full text when it is an abbreviation.</summary>
        Public Function MoRongGoTat() As Boolean
            ' Both column names must exist in the table; otherwise nothing is expanded.
            If LrGoTatDt Is Nothing OrElse Not LrGoTatDt.Columns.Contains(LrGoTatCotKhoa) OrElse Not LrGoTatDt.Columns.Contains(LrGoTatCotTen) Then Return False
            Dim viTri As Integer = _txt.SelectionStart
            Dim dau As Integer = viTri
            ' This walks left from the caret to the previous whitespace or the start of the text.
            ' For example, with "go ab" and the caret at 5, dau becomes 3 and the word is "ab".
            Do While dau > 0 AndAlso Not Char.IsWhiteSpace(_txt.Text(dau - 1))
                dau -= 1
            Loop
            Dim tu As String = _txt.Text.Substring(dau, viTri - dau)
            ' A caret just after whitespace, or at the start, gives no word.
            If tu = "" Then Return False
            For Each r As DataRow In LrGoTatDt.Rows
                ' Deleted rows are skipped because their current fields cannot be read. The match
                ' is ordinal and case-insensitive, and the first matching row wins.
                If r.RowState <> DataRowState.Deleted AndAlso String.Equals(Convert.ToString(r(LrGoTatCotKhoa)), tu, StringComparison.OrdinalIgnoreCase) Then
                    ' The trailing space stands in for the Space key that triggered the expansion.
                    Dim ten As String = Convert.ToString(r(LrGoTatCotTen)) & " "
                    ' Setting Text resets the caret, so it is placed again after the inserted
                    ' text. For example, with "ab" → "alpha beta " at dau 3, the caret goes to
                    ' 3+11 = 14.
                    _txt.Text = _txt.Text.Substring(0, dau) & ten & _txt.Text.Substring(viTri)
                    _txt.SelectionStart = dau + ten.Length
                    Return True
                End If
            Next
            Return False
        End Function
    End Class

    ''' <summary>A titled check list; LrChonGiaTri reads and writes the checked values joined by a separator.</summary>
    Public Class uc_ChonNhieuGiaTri
        Inherits UserControl

        Private ReadOnly _tieuDe As New Label With {.Dock = DockStyle.Top, .Height = 20, .TextAlign = ContentAlignment.MiddleLeft}
        ''' <summary>
        ''' CheckOnClick lets a single click toggle an item.
        ''' </summary>
        Private ReadOnly _ds As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True, .IntegralHeight = False}
        Private _bang As DataTable
        ''' <summary>
        ''' LrBangNguon stores these column names; the ItemCheck handler and LrChonGiaTri read them.
        ''' </summary>
        Private _cotChon As String = "", _cotGiaTri As String = "", _cotHienThi As String = ""

        ''' <summary>
        ''' A list item keeps its source row, so a check can be written back and any column read.
        ''' The list shows Chu.
        ''' </summary>
        Private Class Muc
            Public Row As DataRow, Chu As String
            Public Overrides Function ToString() As String
                Return Chu
            End Function
        End Class

        Public Sub New()
            ' Order matters for docking: the label, added last, docks first at the top, and the
            ' list fills what remains.
            Controls.Add(_ds) : Controls.Add(_tieuDe)
            ' Every check change, whether by click or by SetItemChecked, writes the new state into
            ' the row's cotChon column when that column exists, keeping the table in step with the
            ' list.
            AddHandler _ds.ItemCheck, Sub(s, e)
                                          Dim m As Muc = CType(_ds.Items(e.Index), Muc)
                                          If _cotChon <> "" AndAlso m.Row.Table.Columns.Contains(_cotChon) Then m.Row(_cotChon) = (e.NewValue = CheckState.Checked)
                                      End Sub
        End Sub

        Public Property LrTieuDe As String
            Get
                Return _tieuDe.Text
            End Get
            Set(value As String)
                _tieuDe.Text = value
            End Set
        End Property

        Public Property LrSoDongHienThi As Integer = 8
        Public Property LrChaChon As Control

        ''' <summary>Fills the list from a table: cotChon (Boolean) holds the initial checks, cotGiaTri the
        ''' values, cotHienThi the texts, sorted by cotSapXep; rows whose cotLoc equals giaTriLoc are left out.</summary>
        Public WriteOnly Property LrBangNguon(cotChon As String, cotGiaTri As String, cotHienThi As String, cotLoc As String, cotSapXep As String, giaTriLoc As Object) As DataTable
            Set(value As DataTable)
                ' The list is cleared first, so each assignment replaces the items. Nothing leaves
                ' the list empty.
                _bang = value : _cotChon = cotChon : _cotGiaTri = cotGiaTri : _cotHienThi = cotHienThi
                _ds.Items.Clear()
                If value Is Nothing Then Return
                ' The sort is applied only if the column exists; an empty Sort keeps the view's
                ' default order.
                Dim v As New DataView(value) With {.Sort = If(value.Columns.Contains(cotSapXep), cotSapXep, "")}
                For Each rv As DataRowView In v
                    ' The filter compares as strings, so a DBNull cell reads as "" and the number
                    ' 0 matches "0".
                    If cotLoc <> "" AndAlso value.Columns.Contains(cotLoc) AndAlso Convert.ToString(rv(cotLoc)) = Convert.ToString(giaTriLoc) Then Continue For
                    Dim i As Integer = _ds.Items.Add(New Muc With {.Row = rv.Row, .Chu = Convert.ToString(rv(cotHienThi))})
                    ' Checking an item raises ItemCheck, which writes True back into the same
                    ' cotChon cell. A null or missing cotChon leaves the item unchecked.
                    If value.Columns.Contains(cotChon) AndAlso Not IsDBNull(rv(cotChon)) AndAlso CBool(rv(cotChon)) Then _ds.SetItemChecked(i, True)
                Next
            End Set
        End Property

        ''' <summary>The checked values joined by sPhanCach; setting it checks exactly the listed values.</summary>
        Public Property LrChonGiaTri(bNhay As Boolean, sPhanCach As String, bHienThi As Boolean, bRongKhiKhongChon As Boolean) As String
            Get
                ' bHienThi picks the display texts instead of the values, and bNhay wraps each one
                ' in single quotes. For example, values 3 and 7 with "," give "'3','7'".
                Dim cot As String = If(bHienThi, _cotHienThi, _cotGiaTri)
                Dim q As String = If(bNhay, "'", "")
                Return String.Join(sPhanCach, _ds.CheckedItems.Cast(Of Muc)().Select(Function(m) q & Convert.ToString(m.Row(cot)) & q))
            End Get
            Set(value As String)
                Dim cot As String = If(bHienThi, _cotHienThi, _cotGiaTri)
                ' This reverses the getter: split on the separator, drop empty parts, then trim
                ' spaces and single quotes. So "'3', '7'" gives 3 and 7, which are then compared
                ' exactly, with case.
                Dim ds As String() = If(value, "").Split({sPhanCach}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) x.Trim().Trim("'"c)).ToArray()
                For i As Integer = 0 To _ds.Items.Count - 1
                    ' Every item is set, so values not listed become unchecked. Each change also
                    ' updates its row through ItemCheck.
                    _ds.SetItemChecked(i, ds.Contains(Convert.ToString(CType(_ds.Items(i), Muc).Row(cot))))
                Next
            End Set
        End Property
    End Class

End Namespace
