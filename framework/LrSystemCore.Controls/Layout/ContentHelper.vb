Imports System.Text.RegularExpressions

Namespace CommonComponents.ContentHelper

    Public Enum CellBorderStyles
        None = 0
        SolidLine_1
        SolidLine_2
        SolidLine_3
        SolidLine_5
        DashLine
        DotLine
    End Enum

    Public Enum TextLineAlignment
        Left = 0
        Center
        Right
    End Enum

    ''' <summary>Margins of a printed page (in the unit of the report, mm).</summary>
    Public Class PageMargins
        Public Property Left As Single
        Public Property Top As Single
        Public Property Right As Single
        Public Property Bottom As Single
        Public Sub New()
        End Sub
        Public Sub New(left As Single, top As Single, right As Single, bottom As Single)
            Me.Left = left : Me.Top = top : Me.Right = right : Me.Bottom = bottom
        End Sub
    End Class

    ''' <summary>The font and colours a text starts with.</summary>
    Public Class TextStyleInfo
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property BackColor As Color
        ''' <summary>Lines are stretched to the full width of the box.</summary>
        Public Property Justify As Boolean
        Public Sub New(font As Font, foreColor As Color, backColor As Color)
            Me.Font = font : Me.ForeColor = foreColor : Me.BackColor = backColor
        End Sub
    End Class

    ''' <summary>A run of text of one style.</summary>
    Public Class TextStyleElement
        Public Property Text As String = ""
        Public Property Font As Font
        Public Property ForeColor As Color
        Public Property BackColor As Color = Color.Transparent
        Public Property Subscript As Boolean
        Public Property Superscript As Boolean

        ''' <summary>Size of the run in pixels (sub/superscript runs at SubscriptSizeRatio).</summary>
        Public Function Measure(g As Graphics) As SizeF
            ' Normal runs are measured in their own font. Subscript and superscript runs are
            ' measured with a temporary smaller font, which is disposed afterwards.
            If Not Subscript AndAlso Not Superscript Then Return ContentUlt.GraphicsMeasureString(g, Text, Font)
            ' For example, a 10 pt font is measured at 6 pt.
            Using f As New Font(Font.FontFamily, Font.Size * ContentUlt.SubscriptSizeRatio, Font.Style, Font.Unit)
                Return ContentUlt.GraphicsMeasureString(g, Text, f)
            End Using
        End Function
    End Class

    ''' <summary>One line of a TextStyleBox: its runs.</summary>
    Public Class TextStyleLine
        Implements IEnumerable(Of TextStyleElement)

        Public ReadOnly Property Elements As New List(Of TextStyleElement)
        ''' <summary>Font of the line (used for the height of an empty line).</summary>
        Public Property Font As Font
        Public Property Alignment As TextLineAlignment

        Default Public ReadOnly Property Item(index As Integer) As TextStyleElement
            Get
                Return Elements(index)
            End Get
        End Property

        Public ReadOnly Property ElementCount As Integer
            Get
                Return Elements.Count
            End Get
        End Property

        Public Function GetLineAligment() As TextLineAlignment
            Return Alignment
        End Function

        Public Function Measure(g As Graphics) As SizeF
            ' An empty line still takes the height of its font, so blank lines keep their space.
            ' Font must be set, which NewLine does.
            If Elements.Count = 0 Then Return New SizeF(0, Font.GetHeight(g))
            Dim sizes = Elements.Select(Function(e) e.Measure(g)).ToList()
            ' Runs sit side by side, so the widths add up and the height is that of the tallest
            ' run.
            Return New SizeF(sizes.Sum(Function(s) s.Width), sizes.Max(Function(s) s.Height))
        End Function

        Public Function GetEnumerator() As IEnumerator(Of TextStyleElement) Implements IEnumerable(Of TextStyleElement).GetEnumerator
            Return Elements.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' A styled text in lines and runs, built from a small HTML subset by ParseHtmlText:
    ''' &lt;b&gt; &lt;i&gt; &lt;u&gt; &lt;s&gt; &lt;sub&gt; &lt;sup&gt; &lt;br&gt; &lt;font color=".."&gt; and line breaks.
    ''' </summary>
    Public Class TextStyleBox
        Implements IEnumerable(Of TextStyleLine)

        Public ReadOnly Property Lines As New List(Of TextStyleLine)
        Public Property Font As Font = SystemFonts.DefaultFont
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Transparent
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property Justify As Boolean
        Public Property Opacity As Single = 1.0F

        Default Public ReadOnly Property Item(index As Integer) As TextStyleLine
            Get
                Return Lines(index)
            End Get
        End Property

        Public ReadOnly Property LineCount As Integer
            Get
                Return Lines.Count
            End Get
        End Property

        Private Function LineAlignment() As TextLineAlignment
            Select Case Alignment
                ' Only the horizontal part of the nine-way alignment is kept here.
                Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter : Return TextLineAlignment.Center
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight : Return TextLineAlignment.Right
                Case Else : Return TextLineAlignment.Left
            End Select
        End Function

        Public Function NewLine() As TextStyleLine
            ' A new line copies the box's current font and alignment, so later changes to the box
            ' leave existing lines unchanged.
            Dim l As New TextStyleLine With {.Font = Font, .Alignment = LineAlignment()}
            Lines.Add(l)
            Return l
        End Function

        ''' <summary>Replaces the content with the runs of an HTML-like text.</summary>
        Public Sub ParseHtmlText(text As String)
            ' The content always restarts with one line, so empty or Nothing text gives a single
            ' empty line.
            Lines.Clear()
            Dim line = NewLine()
            ' These are counters rather than flags, so nested tags work: in "<b>a<b>b</b>c</b>", c
            ' is still bold. A tag counts as on only while its counter is above zero.
            Dim bold = 0, italic = 0, under = 0, strike = 0, subs = 0, sups = 0
            ' Colours are stacked, so each </font> restores the enclosing colour.
            Dim colors As New Stack(Of Color)
            ' CRLF becomes LF before matching. Each match is either a tag (group 1 is the slash,
            ' group 2 the name, group 3 the attributes) or a run of text (group 4).
            For Each m As Match In Regex.Matches(If(text, "").Replace(vbCrLf, vbLf), "<(/?)(\w+)([^>]*)>|([^<]+)")
                If m.Groups(4).Success Then
                    ' Entities are decoded after the tags are matched, so "&lt;b&gt;" prints as
                    ' the text "<b>". Each LF inside a run starts a new line.
                    Dim parts = System.Net.WebUtility.HtmlDecode(m.Groups(4).Value).Split(ChrW(10))
                    For i = 0 To parts.Length - 1
                        If i > 0 Then line = NewLine()
                        ' An empty part adds no run but still counts as a line; for example,
                        ' "a\n\nb" gives three lines with the middle one empty.
                        If parts(i) = "" Then Continue For
                        ' The box font's own style is kept, and the active tags are added on top.
                        Dim st = Font.Style Or If(bold > 0, FontStyle.Bold, 0) Or If(italic > 0, FontStyle.Italic, 0) Or If(under > 0, FontStyle.Underline, 0) Or If(strike > 0, FontStyle.Strikeout, 0)
                        line.Elements.Add(New TextStyleElement With {.Text = parts(i), .Font = New Font(Font, CType(st, FontStyle)),
                                          .ForeColor = If(colors.Count > 0, colors.Peek(), ForeColor), .Subscript = subs > 0, .Superscript = sups > 0})
                    Next
                    Continue For
                End If
                ' d is -1 for a closing tag and +1 otherwise. Tags not listed below are ignored.
                Dim d = If(m.Groups(1).Value = "/", -1, 1)
                Select Case m.Groups(2).Value.ToLowerInvariant()
                    ' Both <br> and </br> start a new line.
                    Case "br" : line = NewLine()
                    Case "b", "strong" : bold += d
                    Case "i", "em" : italic += d
                    Case "u" : under += d
                    Case "s", "strike" : strike += d
                    Case "sub" : subs += d
                    Case "sup" : sups += d
                    Case "font"
                        If d < 0 Then
                            If colors.Count > 0 Then colors.Pop()
                        Else
                            ' The colour can be "#RRGGBB" or a name, read by
                            ' ColorTranslator.FromHtml. A font tag without a colour pushes the
                            ' current colour again, so its closing tag still pops a matching
                            ' entry.
                            Dim c = Regex.Match(m.Groups(3).Value, "color\s*=\s*[""']?([#\w]+)", RegexOptions.IgnoreCase)
                            colors.Push(If(c.Success, ColorTranslator.FromHtml(c.Groups(1).Value), If(colors.Count > 0, colors.Peek(), ForeColor)))
                        End If
                End Select
            Next
        End Sub

        ''' <summary>Size of the whole text in pixels: the widest line by the sum of the line heights.</summary>
        Public Function Measure(g As Graphics) As SizeF
            Dim sizes = Lines.Select(Function(l) l.Measure(g)).ToList()
            If sizes.Count = 0 Then Return SizeF.Empty
            ' Lines are stacked: the widest line gives the width, and the line heights add up to
            ' the height.
            Return New SizeF(sizes.Max(Function(s) s.Width), sizes.Sum(Function(s) s.Height))
        End Function

        Public Function GetEnumerator() As IEnumerator(Of TextStyleLine) Implements IEnumerable(Of TextStyleLine).GetEnumerator
            Return Lines.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return GetEnumerator()
        End Function
    End Class

    ''' <summary>Units and measuring for printed content (pixels at 96 dpi, millimetres).</summary>
    Public NotInheritable Class ContentUlt
        ''' <summary>What a tab in a printed text is replaced with.</summary>
        Public Const TabRepChar As String = "    "
        ''' <summary>A justified line is stretched only when it already fills this part of the width.</summary>
        Public Const JustifyThreshold As Single = 0.75F
        Public Const SubscriptSizeRatio As Single = 0.6F
        Private Const Dpi As Single = 96.0F

        Private Sub New()
        End Sub

        Public Shared Function MilimetToPixel(mm As Double) As Single
            ' There are 96 pixels per inch and 25.4 mm per inch, so 10 mm gives about 37.8 px.
            Return CSng(mm / 25.4 * Dpi)
        End Function

        Public Shared Function PixelToMilimet(px As Double) As Single
            Return CSng(px * 25.4 / Dpi)
        End Function

        Public Shared Function GraphicsMeasureString(g As Graphics, text As String, font As Font) As SizeF
            ' GenericTypographic leaves out the padding that GDI+ normally adds, and
            ' MeasureTrailingSpaces counts trailing spaces. Together they let the widths of
            ' adjacent runs add up.
            Using sf As New StringFormat(StringFormat.GenericTypographic)
                sf.FormatFlags = sf.FormatFlags Or StringFormatFlags.MeasureTrailingSpaces
                Return g.MeasureString(text, font, PointF.Empty, sf)
            End Using
        End Function

        ''' <summary>A copy of box keeping only the lines that fit the height of bounds (scaled by scale); at least one.</summary>
        Public Shared Function GetTrimmedTextStyleBox(g As Graphics, box As TextStyleBox, bounds As RectangleF, scale As Single) As TextStyleBox
            ' The copy has the same style as box and holds the same TextStyleLine objects, not
            ' copies of them.
            Dim r As New TextStyleBox With {.Font = box.Font, .ForeColor = box.ForeColor, .BackColor = box.BackColor, .Alignment = box.Alignment, .Justify = box.Justify, .Opacity = box.Opacity}
            Dim h As Single = 0
            For Each l In box.Lines
                ' Heights are scaled before the comparison. The first line is always kept, even if
                ' it is too tall, and copying stops at the first line that overflows. For example,
                ' with bounds height 30 and lines of 12 at scale 1, the total runs 12, 24, 36, so
                ' 2 lines are kept.
                h += l.Measure(g).Height * scale
                If h > bounds.Height AndAlso r.Lines.Count > 0 Then Exit For
                r.Lines.Add(l)
            Next
            Return r
        End Function
    End Class

End Namespace
