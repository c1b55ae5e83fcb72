Imports ClosedXML.Excel
Imports PdfSharp.Drawing
Imports PdfSharp.Pdf

Namespace CommonPrint
    ''' <summary>Writes documents, tables and grids to .xlsx (ClosedXML).</summary>
    Public Class ExcelHelper
        ''' <summary>
        ''' The private constructor stops instances from being made, since every member is Shared.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>Each document row becomes a sheet row; cells go to columns in X order. Pages follow each other (or get a sheet each, per settings).</summary>
        Public Shared Sub ExportExcel(doc As PrtDocument, path As String, settings As XLSXExportSettings)
            ' A missing document throws at once, and missing settings are replaced by defaults, so
            ' the code below never tests settings for Nothing.
            If doc Is Nothing Then Throw New Exception("PrtDocument Nothing.")
            If settings Is Nothing Then settings = New XLSXExportSettings
            Using wb As New XLWorkbook()
                ' ws starts as Nothing so the first page always opens a sheet. r is the row
                ' counter of the current sheet and restarts on every new sheet. lastBlock starts
                ' at -1 so no real block number matches it.
                Dim ws As IXLWorksheet = Nothing, r = 0, sheetNo = 0, lastBlock = -1
                For Each pg In doc.Pages
                    ' The page's block number is the ContentBlockNo of its first cell, or 0 for a
                    ' page with no cells.
                    Dim block = pg.GetAllCells().Select(Function(c) c.ContentBlockNo).DefaultIfEmpty(0).First()
                    ' A new sheet starts for the first page, for every page under
                    ' OnePageToOneSheet, or when the block number changes under
                    ' OnePrintToOneSheet. For example, with SheetName "Data" and page blocks 1, 1,
                    ' 2, OnePrintToOneSheet gives sheets "Data" and "Data_2", and the second page
                    ' continues below the first.
                    Dim split = ws Is Nothing OrElse settings.SplitSheets = XLSXSplitSheetOptions.OnePageToOneSheet OrElse
                                (settings.SplitSheets = XLSXSplitSheetOptions.OnePrintToOneSheet AndAlso block <> lastBlock)
                    If split Then
                        sheetNo += 1 : r = 0
                        ws = wb.Worksheets.Add(If(sheetNo = 1, settings.SheetName, settings.SheetName & "_" & sheetNo))
                    End If
                    lastBlock = block
                    ' Header rows, body rows and footer rows are stacked in that order, one sheet
                    ' row each, and they continue below the previous page's rows when no new sheet
                    ' was started.
                    For Each row In pg.HeaderRows.Concat(pg.Rows).Concat(pg.FooterRows)
                        r += 1
                        Dim col = 0
                        ' Only visible cells are written. The column is the cell's rank by X and
                        ' not its position, so gaps and merged widths are lost, and a row with
                        ' three cells fills columns 1 to 3.
                        For Each c In row.Cells.Where(Function(x) x.Visible).OrderBy(Function(x) x.X)
                            col += 1
                            Dim xc = ws.Cell(r, col)
                            ' HTML text is stripped to plain text first, so neither the number
                            ' test nor the cell value sees any tags.
                            Dim t = If(c.TextInHtml, DocRenderer.StripHtml(c.Text), c.Text)
                            Dim d As Decimal
                            ' Numbers (in this machine's format) become numbers; codes with leading zeros stay text.
                            Dim isCode = t.Length > 1 AndAlso t.StartsWith("0") AndAlso Char.IsDigit(t(1))
                            ' A value is stored as a number only if it parses under the current
                            ' culture, so "1,234.5" becomes 1234.5 on an en-US machine. Text like
                            ' "0123" stays text because of isCode, while "0.5" and "0" are not
                            ' codes and become numbers.
                            If Not String.IsNullOrEmpty(t) AndAlso Not isCode AndAlso Decimal.TryParse(t, Globalization.NumberStyles.Number, Globalization.CultureInfo.CurrentCulture, d) Then xc.Value = d Else xc.Value = t
                            ' Only bold, italic, font name and size are copied. Colours, borders
                            ' and alignment are not written to the sheet.
                            If c.Font IsNot Nothing Then xc.Style.Font.Bold = c.Font.Bold : xc.Style.Font.Italic = c.Font.Italic : xc.Style.Font.FontName = c.Font.Name : xc.Style.Font.FontSize = c.Font.Size
                        Next
                    Next
                Next
                ' A document with no pages still gets one empty sheet, because ClosedXML will not
                ' save a workbook that has no worksheets.
                If ws Is Nothing Then wb.Worksheets.Add(settings.SheetName)
                wb.SaveAs(path)
            End Using
        End Sub
        ''' <summary>
        ''' Same export with default settings: one sheet, named by XLSXExportSettings' default
        ''' SheetName.
        ''' </summary>
        Public Shared Sub ExportExcel(doc As PrtDocument, path As String)
            ExportExcel(doc, path, Nothing)
        End Sub

        ''' <summary>Header row with the column names, then the rows.</summary>
        Public Shared Sub ExportExcel(tb As DataTable, path As String)
            Using wb As New XLWorkbook()
                ' The sheet is named after the table, or "Sheet1" when the table has no name.
                Dim ws = wb.Worksheets.Add(If(String.IsNullOrEmpty(tb.TableName), "Sheet1", tb.TableName))
                For c = 0 To tb.Columns.Count - 1
                    ws.Cell(1, c + 1).Value = tb.Columns(c).ColumnName
                    ws.Cell(1, c + 1).Style.Font.Bold = True
                Next
                For r = 0 To tb.Rows.Count - 1
                    For c = 0 To tb.Columns.Count - 1
                        ' Row 1 holds the headers, so data starts at sheet row 2. DBNull is turned
                        ' into Nothing so those cells stay blank, and FromObject keeps numbers and
                        ' dates as typed values.
                        ws.Cell(r + 2, c + 1).Value = XLCellValue.FromObject(If(IsDBNull(tb.Rows(r)(c)), Nothing, tb.Rows(r)(c)))
                    Next
                Next
                wb.SaveAs(path)
            End Using
        End Sub

        ''' <summary>The visible columns of the grid: header texts, then the formatted cell values.</summary>
        Public Shared Sub ExportExcel(grid As DataGridView, path As String)
            Using wb As New XLWorkbook()
                Dim ws = wb.Worksheets.Add("Sheet1")
                ' The columns are ordered by DisplayIndex so the sheet matches what the user sees.
                ' Because this order can differ from the collection order, row cells are later
                ' looked up by each column's Index.
                Dim cols = grid.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).OrderBy(Function(c) c.DisplayIndex).ToList()
                For i = 0 To cols.Count - 1
                    ws.Cell(1, i + 1).Value = cols(i).HeaderText
                    ws.Cell(1, i + 1).Style.Font.Bold = True
                Next
                Dim r = 1
                For Each row As DataGridViewRow In grid.Rows
                    ' The placeholder new row and hidden rows are skipped. r grows only for rows
                    ' that are written, so the sheet has no empty gaps.
                    If row.IsNewRow OrElse Not row.Visible Then Continue For
                    r += 1
                    For i = 0 To cols.Count - 1
                        ' FormattedValue writes the text as the grid shows it, after its
                        ' formatting, and not the underlying bound value.
                        ws.Cell(r, i + 1).Value = XLCellValue.FromObject(row.Cells(cols(i).Index).FormattedValue)
                    Next
                Next
                wb.SaveAs(path)
            End Using
        End Sub
    End Class

    ''' <summary>Writes documents to .pdf (PDFsharp), one PDF page per document page, cells drawn at their positions.</summary>
    Public Class PDFHelper
        Private Sub New()
        End Sub

        ''' <summary>
        ''' settings may be Nothing. The title then comes from doc.GetDisplayText and no author is
        ''' set.
        ''' </summary>
        Public Shared Sub ExportPDF(doc As PrtDocument, path As String, settings As PdfExportSettings)
            If doc Is Nothing Then Throw New Exception("PrtDocument Nothing.")
            ' The font resolver must be registered before the first XFont is built below.
            PdfFonts.Register()
            Using pdf As New PdfDocument()
                pdf.Info.Title = If(settings IsNot Nothing AndAlso settings.Title <> "", settings.Title, doc.GetDisplayText())
                If settings IsNot Nothing Then pdf.Info.Author = settings.Author
                For Each pg In doc.Pages
                    Dim pi = pg.PaperInfo
                    Dim p = pdf.AddPage()
                    ' Paper size is in millimetres. A width or height of zero or less falls back
                    ' to A4 (210 × 297).
                    p.Width = XUnit.FromMillimeter(If(pi.PaperWidth > 0, pi.PaperWidth, 210))
                    p.Height = XUnit.FromMillimeter(If(pi.PaperHeight > 0, pi.PaperHeight, 297))
                    ' With millimetre units, the cell X, Y, Width and Height values are drawn as
                    ' millimetres directly.
                    Using g = XGraphics.FromPdfPage(p, XGraphicsUnit.Millimeter)
                        ' Each band has its own origin. Header rows start at the top of the page,
                        ' body rows start below MarginTop, and footer rows start below the body.
                        ' For example, MarginTop 20 and InnerHeight 250 put the footer origin at
                        ' 270 mm. All three bands are shifted right by MarginLeft.
                        For Each r In pg.HeaderRows
                            DrawRow(g, r, pi.MarginLeft, 0)
                        Next
                        For Each r In pg.Rows
                            DrawRow(g, r, pi.MarginLeft, pi.MarginTop)
                        Next
                        For Each r In pg.FooterRows
                            DrawRow(g, r, pi.MarginLeft, pi.MarginTop + pi.InnerHeight)
                        Next
                    End Using
                Next
                ' An empty document still gets one blank page, because PDFsharp refuses to save a
                ' document without pages.
                If pdf.PageCount = 0 Then pdf.AddPage()
                pdf.Save(path)
            End Using
        End Sub
        Public Shared Sub ExportPDF(doc As PrtDocument, path As String)
            ExportPDF(doc, path, Nothing)
        End Sub

        ''' <summary>
        ''' Each visible cell is drawn as its image, then its text, then its borders, so the borders
        ''' lie on top.
        ''' </summary>
        Private Shared Sub DrawRow(g As XGraphics, r As PrtDocumentRow, ox As Double, oy As Double)
            For Each c In r.Cells.Where(Function(x) x.Visible)
                Dim rc As New XRect(c.X + ox, c.Y + oy, c.Width, c.Height)
                ' The image is re-encoded as PNG in memory, because XImage is built from a stream
                ' here and not from the GDI+ image.
                If c.Image IsNot Nothing Then
                    Using ms As New System.IO.MemoryStream()
                        c.Image.Save(ms, Imaging.ImageFormat.Png)
                        ms.Position = 0
                        Using xi = XImage.FromStream(ms)
                            g.DrawImage(xi, rc)
                        End Using
                    End Using
                End If
                Dim t = If(c.TextInHtml, DocRenderer.StripHtml(c.Text), c.Text)
                ' Text is drawn only when the cell has no image, or when its ErrorCode is set. In
                ' the error case the message appears in red over whatever image there is.
                If Not String.IsNullOrEmpty(t) AndAlso (c.Image Is Nothing OrElse c.ErrorCode <> ErrorCodes.NO_Error) Then
                    Dim style = If(c.Font.Bold, XFontStyleEx.Bold, XFontStyleEx.Regular) Or If(c.Font.Italic, XFontStyleEx.Italic, XFontStyleEx.Regular)
                    ' Point size is converted to millimetres, so 10 pt becomes about 3.53 mm.
                    ' Unicode encoding with the complete font embedded lets the Vietnamese glyphs
                    ' show in any viewer.
                    Dim f As New XFont(PdfFonts.FamilyName, c.Font.SizeInPoints * 25.4 / 72, style, New XPdfFontOptions(PdfFontEncoding.Unicode, PdfFontEmbedding.EmbedCompleteFontFile))
                    Dim col = If(c.ErrorCode <> ErrorCodes.NO_Error, Color.Red, c.ForeColor)
                    ' The alignment value is read as bit groups. Bits &H111 mean near (left), bits
                    ' &H222 mean center, and anything else means far. Below &H10 is top, below
                    ' &H100 is middle, and above that is bottom. For example, &H20 is centered
                    ' horizontally and placed in the middle vertically.
                    Dim n = CInt(c.Alignment)
                    Dim fmt As New XStringFormat With {
                        .Alignment = If((n And &H111) <> 0, XStringAlignment.Near, If((n And &H222) <> 0, XStringAlignment.Center, XStringAlignment.Far)),
                        .LineAlignment = If(n < &H10, XLineAlignment.Near, If(n < &H100, XLineAlignment.Center, XLineAlignment.Far))}
                    ' Lines are split only at line breaks. No word wrapping is done, so a long
                    ' line is drawn in one piece past the cell edge.
                    Dim lines = t.Replace(vbCrLf, vbLf).Split(CChar(vbLf))
                    ' The line height is 1.15 times the font size. For example, with three lines
                    ' at 3.53 mm the block is about 12.2 mm tall, so a 20 mm high middle-aligned
                    ' cell starts the first line about 3.9 mm below its top.
                    Dim lh = f.Size * 1.15, y0 = rc.Y
                    If fmt.LineAlignment = XLineAlignment.Center Then y0 = rc.Y + (rc.Height - lh * lines.Length) / 2
                    If fmt.LineAlignment = XLineAlignment.Far Then y0 = rc.Bottom - lh * lines.Length
                    For i = 0 To lines.Length - 1
                        ' Each line gets its own band of height lh and is centred vertically in
                        ' it, while keeping the cell's horizontal alignment.
                        g.DrawString(lines(i), f, New XSolidBrush(XColor.FromArgb(col.ToArgb())), New XRect(rc.X, y0 + i * lh, rc.Width, lh),
                                     New XStringFormat With {.Alignment = fmt.Alignment, .LineAlignment = XLineAlignment.Center})
                    Next
                End If
                ' The pen width is 0.2 mm times BorderWeight, with a minimum of 0.2 mm, so a
                ' weight of 3 gives 0.6 mm.
                Dim pen As New XPen(XColor.FromArgb(c.BorderColor.ToArgb()), 0.2 * Math.Max(1, c.BorderWeight))
                ' Any nonzero border style draws the same solid line; the style value is not used
                ' beyond that.
                If c.BorderLeftStyle <> 0 Then g.DrawLine(pen, rc.Left, rc.Top, rc.Left, rc.Bottom)
                If c.BorderTopStyle <> 0 Then g.DrawLine(pen, rc.Left, rc.Top, rc.Right, rc.Top)
                If c.BorderRightStyle <> 0 Then g.DrawLine(pen, rc.Right, rc.Top, rc.Right, rc.Bottom)
                If c.BorderBottomStyle <> 0 Then g.DrawLine(pen, rc.Left, rc.Bottom, rc.Right, rc.Bottom)
            Next
        End Sub
    End Class

    ''' <summary>Gives PDFsharp one Unicode TrueType family (Vietnamese text) from this machine's fonts.</summary>
    Friend Class PdfFonts
        Implements PdfSharp.Fonts.IFontResolver
        ''' <summary>
        ''' Every XFont is created with this family name. ResolveTypeface ignores the family and
        ''' picks a face only by bold and italic.
        ''' </summary>
        Public Const FamilyName As String = "LrPdfFont"
        ''' <summary>
        ''' Maps the face keys "r", "b", "i" and "bi" to font file paths. It is filled by Register
        ''' and read by GetFont.
        ''' </summary>
        Private Shared _files As New Dictionary(Of String, String)

        Public Shared Sub Register()
            ' If any resolver is already set, whether this one or another, the method returns, so
            ' the search runs only until a resolver is in place.
            If PdfSharp.Fonts.GlobalFontSettings.FontResolver IsNot Nothing Then Return
            ' The Fonts special folder can be empty on some systems; empty or missing directories
            ' are filtered out below.
            Dim dirs = {Environment.GetFolderPath(Environment.SpecialFolder.Fonts), "/usr/share/fonts", "/usr/local/share/fonts", "/Library/Fonts"}
            Dim find = Function(names As String()) As String
                           For Each d In dirs.Where(Function(x) Not String.IsNullOrEmpty(x) AndAlso System.IO.Directory.Exists(x))
                               For Each n In names
                                   ' Directories are searched recursively. Every name is tried in
                                   ' one directory before moving to the next, so directory order
                                   ' wins over name order. A DejaVu file in the first directory
                                   ' beats times.ttf in a later one.
                                   Dim f = System.IO.Directory.GetFiles(d, n, System.IO.SearchOption.AllDirectories).FirstOrDefault()
                                   If f IsNot Nothing Then Return f
                               Next
                           Next
                           Return Nothing
                       End Function
            ' The final "*.ttf" pattern accepts any TrueType file as the regular face when none of
            ' the named fonts exists.
            Dim reg = find({"times.ttf", "DejaVuSerif.ttf", "DejaVuSans.ttf", "LiberationSerif-Regular.ttf", "*.ttf"})
            _files("r") = reg
            ' A missing bold face falls back to the regular file, and italic does the same.
            ' Bold-italic falls back to the bold entry, which may itself already be the regular
            ' file.
            _files("b") = If(find({"timesbd.ttf", "DejaVuSerif-Bold.ttf", "DejaVuSans-Bold.ttf", "LiberationSerif-Bold.ttf"}), reg)
            _files("i") = If(find({"timesi.ttf", "DejaVuSerif-Italic.ttf", "DejaVuSans-Oblique.ttf", "LiberationSerif-Italic.ttf"}), reg)
            _files("bi") = If(find({"timesbi.ttf", "DejaVuSerif-BoldItalic.ttf", "DejaVuSans-BoldOblique.ttf", "LiberationSerif-BoldItalic.ttf"}), _files("b"))
            ' This throws before a resolver is set, so the next export repeats the whole search.
            If reg Is Nothing Then Throw New Exception("Không tìm thấy font TrueType để xuất PDF.")
            PdfSharp.Fonts.GlobalFontSettings.FontResolver = New PdfFonts()
        End Sub

        Public Function ResolveTypeface(familyName As String, bold As Boolean, italic As Boolean) As PdfSharp.Fonts.FontResolverInfo Implements PdfSharp.Fonts.IFontResolver.ResolveTypeface
            ' The key is built from the two flags. Bold and italic give "bi", bold alone gives
            ' "b", italic alone gives "i", and neither gives "r". For bold only: "b" & If(False,
            ' "i", If(True, "", "r")) = "b".
            Return New PdfSharp.Fonts.FontResolverInfo(If(bold, "b", "") & If(italic, "i", If(bold, "", "r")))
        End Function
        Public Function GetFont(faceName As String) As Byte() Implements PdfSharp.Fonts.IFontResolver.GetFont
            ' The font file is read from disk on every call. faceName must be one of the four keys
            ' set in Register.
            Return System.IO.File.ReadAllBytes(_files(faceName))
        End Function
    End Class
End Namespace
