Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>
    ''' Moves a record between a DataRow and the controls of a panel: a control named prefix + column
    ''' (txtngay, chkdaky...) holds that column; boTienTo strips the 3-letter prefix from the name.
    ''' </summary>
    Public Module ModEvvaliaHel
        ''' <summary>
        ''' With boTienTo, "txtngay" gives column "ngay" and "chkdaky" gives "daky"; a name of three
        ''' characters or fewer is used whole, and an unnamed control yields "", which the callers
        ''' skip.
        ''' </summary>
        Private Function TenCot(c As Control, boTienTo As Boolean) As String
            Return If(boTienTo AndAlso c.Name.Length > 3, c.Name.Substring(3), c.Name)
        End Function

        ''' <summary>
        ''' Depth-first and lazy: each control is yielded before its own children, so controls are
        ''' reached however deeply they are nested.
        ''' </summary>
        Private Iterator Function TatCa(container As Control) As IEnumerable(Of Control)
            For Each c As Control In container.Controls
                Yield c
                For Each x In TatCa(c) : Yield x : Next
            Next
        End Function

        ''' <summary>
        ''' The first matching test wins, in the order CheckBox, a writable Value property, then
        ''' text; other control types such as labels are left as they are.
        ''' </summary>
        Public Sub sSetText(row As DataRow, boTienTo As Boolean, container As Control)
            For Each c In TatCa(container)
                Dim cot As String = TenCot(c, boTienTo)
                If cot = "" OrElse Not row.Table.Columns.Contains(cot) Then Continue For
                Dim v As Object = row(cot)
                Dim pv = c.GetType().GetProperty("Value")
                ' TextBoxBase is kept out of the Value branch, so a text box that also exposes
                ' Value is still filled through Text.
                If TypeOf c Is CheckBox Then
                    ' DBNull unticks; otherwise CBool converts the value, so 1 or "True" ticks and
                    ' 0 unticks.
                    DirectCast(c, CheckBox).Checked = Not IsDBNull(v) AndAlso CBool(v)
                ElseIf pv IsNot Nothing AndAlso pv.CanWrite AndAlso Not TypeOf c Is TextBoxBase Then
                    ' The column value goes in unconverted through reflection, so its type must
                    ' match the property's (a Date for a DateTimePicker); DBNull leaves the
                    ' control showing its previous value.
                    If Not IsDBNull(v) Then pv.SetValue(c, v)
                ElseIf TypeOf c Is TextBoxBase OrElse TypeOf c Is ComboBox Then
                    c.Text = If(IsDBNull(v), "", v.ToString())
                End If
            Next
        End Sub

        ''' <summary>
        ''' Reverse of sSetText with the same matching and order; read-only columns are never
        ''' written.
        ''' </summary>
        Public Sub sGetText(row As DataRow, boTienTo As Boolean, container As Control)
            For Each c In TatCa(container)
                Dim cot As String = TenCot(c, boTienTo)
                If cot = "" OrElse Not row.Table.Columns.Contains(cot) OrElse row.Table.Columns(cot).ReadOnly Then Continue For
                Dim pv = c.GetType().GetProperty("Value")
                If TypeOf c Is CheckBox Then
                    row(cot) = DirectCast(c, CheckBox).Checked
                ElseIf pv IsNot Nothing AndAlso pv.CanRead AndAlso Not TypeOf c Is TextBoxBase Then
                    row(cot) = If(pv.GetValue(c), DBNull.Value)
                ElseIf TypeOf c Is TextBoxBase OrElse TypeOf c Is ComboBox Then
                    ' Empty text stores DBNull on a non-string column but "" on a string column;
                    ' other text is left for the DataRow to convert to the column type, and text
                    ' that doesn't convert, such as "abc" in an Integer column, makes the
                    ' assignment throw.
                    row(cot) = If(c.Text = "" AndAlso row.Table.Columns(cot).DataType IsNot GetType(String), DBNull.Value, CObj(c.Text))
                End If
            Next
        End Sub

        ''' <summary>
        ''' Only check boxes and text or combo boxes are reset; controls filled through Value, e.g.
        ''' a DateTimePicker, keep their value.
        ''' </summary>
        Public Sub sClearText(container As Control)
            For Each c In TatCa(container)
                If TypeOf c Is CheckBox Then
                    DirectCast(c, CheckBox).Checked = False
                ElseIf TypeOf c Is TextBoxBase OrElse TypeOf c Is ComboBox Then
                    c.Text = ""
                End If
            Next
        End Sub

        ''' <summary>True when value and mask share a bit (all bits of mask when tatCa).</summary>
        Public Function BitwiseCheck(value As Integer, mask As Integer, Optional tatCa As Boolean = False) As Boolean
            ' With value 5 (101) and mask 6 (110): any-bit mode gives 4 <> 0, True; all-bits mode
            ' gives 4 <> 6, False. A mask of 0 is False in any-bit mode and True in all-bits mode.
            Return If(tatCa, (value And mask) = mask, (value And mask) <> 0)
        End Function
    End Module

    Public Module ModKySoMauIn
        ''' <summary>The print templates (prtdmmauin) of key keyMauIn.</summary>
        Public Function LoadMauInTheoKey(keyMauIn As String) As DataTable
            ' msg is local, so any message the query writes there goes unread here.
            Dim msg As String = ""
            ' The key is passed as a parameter, not joined into the filter text; Nothing is sent
            ' as "".
            Return ModConnectData.duLieuLamViec_.LayBangTheoTenThamSo("prtdmmauin", msg, "keymauin = @key", "key", SqlDbType.NVarChar, If(keyMauIn, ""))
        End Function
    End Module

    ''' <summary>Text-to-style helpers of the lab result grids ("Left", "Red", "Arial;9;Bold").</summary>
    Public Class LibsCLS
        ''' <summary>The number in s with "," as decimal mark turned to "." (kept as written when doiDauPhay is False).</summary>
        Public Function ReplaceDNum(s As String, Optional doiDauPhay As Boolean = True) As String
            s = If(s, "").Trim()
            ' Every comma is replaced, not only a decimal one: "12,5" becomes "12.5".
            Return If(doiDauPhay, s.Replace(",", "."), s)
        End Function

        Public Function CheckNullandspace(s As String) As Boolean
            ' Nothing, "" and "   " give False.
            Return Not String.IsNullOrWhiteSpace(s)
        End Function

        Public Function TexttoMargin(s As String) As DataGridViewContentAlignment
            ' Trimmed and lower-cased, so " Left " and "TRAI" match; English and unaccented
            ' Vietnamese words are both accepted, all three in the middle row, and any other text
            ' gives NotSet.
            Select Case If(s, "").Trim().ToLower()
                Case "left", "trai" : Return DataGridViewContentAlignment.MiddleLeft
                Case "right", "phai" : Return DataGridViewContentAlignment.MiddleRight
                Case "center", "giua" : Return DataGridViewContentAlignment.MiddleCenter
            End Select
            Return DataGridViewContentAlignment.NotSet
        End Function

        Public Function TextToColor(s As String) As Color
            ' Known names come first: "Red" gives Color.Red; an unknown name yields a color whose
            ' IsKnownColor is False, so the code moves on.
            Dim c As Color = Color.FromName(If(s, "").Trim())
            If c.IsKnownColor Then Return c
            Try
                ' HTML form such as "#FF0000"; for Nothing the Trim call throws, and that and any
                ' parse error end in the Catch, returning Color.Empty.
                Return ColorTranslator.FromHtml(s.Trim())
            Catch ex As Exception
                Return Color.Empty
            End Try
        End Function

        Public Function TextToFont(s As String) As Font
            ' Parts are family;size;style, e.g. "Arial;9;Bold"; missing parts keep 9 points and
            ' Regular.
            Dim a = If(s, "").Split(";"c)
            Dim size As Single = 9
            ' Invariant culture: the size is read with "." as decimal mark whatever the machine's
            ' locale, e.g. "10.5".
            If a.Length > 1 Then Single.TryParse(a(1), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, size)
            Dim st As FontStyle = FontStyle.Regular
            ' Case is ignored, so "bold" works, and Enum.TryParse also reads a comma list such as
            ' "Bold, Italic" as both flags.
            If a.Length > 2 Then [Enum].TryParse(a(2), True, st)
            ' An empty or blank family falls back to Microsoft Sans Serif.
            Return New Font(If(a(0).Trim() = "", "Microsoft Sans Serif", a(0).Trim()), size, st)
        End Function
    End Class

End Namespace

Namespace LrHelperCore

    ''' <summary>
    ''' Selects the control ThemDieuKhien creates; any value other than NhanDan or NhapLieu produces
    ''' a RichTextBox.
    ''' </summary>
    Public Enum KieuDieuKhien
        ''' <summary>A Label.</summary>
        NhanDan = 0
        ''' <summary>A one-line TextBox.</summary>
        NhapLieu = 1
        ''' <summary>A multi-line RichTextBox.</summary>
        NhapLoRo = 2
    End Enum

    ''' <summary>
    ''' A window laid out as a grid (soDong x soCot cells) that the caller fills with ThemDieuKhien;
    ''' it closes with btnThoat.
    ''' </summary>
    Public Class frmDungCuaSo
        Inherits Form

        Public ReadOnly tlpNoiDung As New TableLayoutPanel With {.Dock = DockStyle.Fill, .AutoSize = True}
        ''' <summary>
        ''' DialogResult.Cancel closes a form shown with ShowDialog when clicked, and as
        ''' CancelButton it also answers Escape.
        ''' </summary>
        Public ReadOnly btnThoat As New Button With {.Name = "btnThoat", .Text = "Thoát", .DialogResult = DialogResult.Cancel, .AutoSize = True}

        ''' <summary>kieuCot/doRongCot size the columns (kieuDong/doCaoDong the rows; Nothing = auto); nutBam is kept as given.</summary>
        Public Sub New(soDong As Integer, soCot As Integer, kieuCot As SizeType, doRongCot As Decimal(), kieuDong As SizeType, doCaoDong As Decimal(),
                       vien As TableLayoutPanelCellBorderStyle, nutBam As String)
            tlpNoiDung.RowCount = soDong : tlpNoiDung.ColumnCount = soCot : tlpNoiDung.CellBorderStyle = vien
            For c As Integer = 0 To soCot - 1
                ' Columns with a width in doRongCot use kieuCot; the rest are AutoSize. E.g. soCot
                ' 3, kieuCot Percent and {30, 70} give 30%, 70% and an auto-sized third column.
                tlpNoiDung.ColumnStyles.Add(If(doRongCot IsNot Nothing AndAlso c < doRongCot.Length, New ColumnStyle(kieuCot, CSng(doRongCot(c))), New ColumnStyle(SizeType.AutoSize)))
            Next
            For r As Integer = 0 To soDong - 1
                ' Rows with no entry in doCaoDong keep kieuDong but get no height, unlike columns,
                ' which fall back to AutoSize.
                tlpNoiDung.RowStyles.Add(If(doCaoDong IsNot Nothing AndAlso r < doCaoDong.Length, New RowStyle(kieuDong, CSng(doCaoDong(r))), New RowStyle(kieuDong)))
            Next
            ' nutBam is only stored in Tag.
            Tag = nutBam
            Dim pnNut As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .AutoSize = True}
            pnNut.Controls.Add(btnThoat)
            ' The Fill grid is added before the Bottom strip so it sits first in Controls; docking
            ' then places the strip first and the grid takes only the space left.
            Controls.Add(tlpNoiDung)
            Controls.Add(pnNut)
            CancelButton = btnThoat
            AutoSize = True
            StartPosition = FormStartPosition.CenterParent
        End Sub

        ''' <summary>Adds a control of kind kieu named ten at cell (dong, cot), setting each property of thuocTinh to its value in giaTri.</summary>
        Public Function ThemDieuKhien(ten As String, kieu As KieuDieuKhien, dong As Integer, cot As Integer, thuocTinh As String(), giaTri As Object()) As Control
            Dim c As Control = If(kieu = KieuDieuKhien.NhanDan, New Label With {.AutoSize = True}, If(kieu = KieuDieuKhien.NhapLieu, CType(New TextBox, Control), New RichTextBox))
            c.Name = ten
            ' Names and values are paired by index up to the shorter array; both arrays must be
            ' non-Nothing.
            For i As Integer = 0 To Math.Min(thuocTinh.Length, giaTri.Length) - 1
                Dim p = c.GetType().GetProperty(thuocTinh(i))
                ' Unknown or read-only property names are skipped without error.
                If p Is Nothing OrElse Not p.CanWrite Then Continue For
                Dim v As Object = giaTri(i)
                ' Nothing or DBNull clears a String property to "" and is skipped for any other
                ' type, which then keeps its default.
                If v Is Nothing OrElse IsDBNull(v) Then v = If(p.PropertyType Is GetType(String), "", Nothing)
                ' Enum properties take the number, e.g. TextAlign 2 gives
                ' HorizontalAlignment.Center on a TextBox; other types go through
                ' Convert.ChangeType, so "120" sets Width to 120, and a value not convertible to
                ' the type throws.
                If v IsNot Nothing Then p.SetValue(c, If(p.PropertyType.IsEnum, [Enum].ToObject(p.PropertyType, v), Convert.ChangeType(v, p.PropertyType)))
            Next
            ' TableLayoutPanel's Add takes the column before the row, hence cot then dong.
            tlpNoiDung.Controls.Add(c, cot, dong)
            Return c
        End Function
    End Class

End Namespace
