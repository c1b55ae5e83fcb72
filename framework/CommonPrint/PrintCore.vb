Imports CommonComponents
Imports System.Drawing.Printing
Imports System.Reflection
Imports CommonComponents.ContentHelper

Namespace CommonPrint
    ''' <summary>What the print module runs with; set by the host (PrintSupport.InitAgents).</summary>
    Public Class PrintConfigs
        ''' <summary>
        ''' Database that PrintHelper.GetPrtConfig and the Print overloads read templates from, and
        ''' that TransportMonitor.DbAccessHelper falls back to. It starts as Nothing, and until the
        ''' host sets it those calls return Nothing with a message instead of a document.
        ''' </summary>
        Public Shared Property DbHelper As CommonComponents.IDatabaseAccess
        ''' <summary>
        ''' Defaults to the base handler, so printing works before the host swaps in a subclass with
        ''' its own print or export behaviour.
        ''' </summary>
        Public Shared Property ActionHandler As ActionHandlerBase = New ActionHandlerBase
        Public Shared Property PermissionCheck As PermissionCheckBase = New PermissionCheckBase
        Public Shared Property SignatureCfgType As Type
        Public Shared Property FingerprintCfgType As Type
        ''' <summary>
        ''' PrintHelper.GetPrtConfigDb creates this type with Activator, passing the prtdmmauin
        ''' DataRow. A replacement type must therefore derive from RptInfo and have a public
        ''' constructor taking one DataRow; Nothing falls back to RptInfo.
        ''' </summary>
        Public Shared Property RptInfoType As Type = GetType(RptInfo)
        ''' <summary>
        ''' Same rule for template cells: the type is created with the prtthietlapcell DataRow as
        ''' its only constructor argument and cast to PrtCellInfo, and Nothing means PrtCellInfo
        ''' itself.
        ''' </summary>
        Public Shared Property PrtCellInfoType As Type = GetType(PrtCellInfo)
        ''' <summary>idloaimauin of the .prt templates (prtdmmauin).</summary>
        Public Shared Property IdLoaiMauInPrt As Integer = 1
        Public Shared Property BlankSignature As Image
        Public Shared Property BlankFingerprint As Image
    End Class

    ''' <summary>Data access the print module needs; the host maps it onto its own connection.</summary>
    Public MustInherit Class DatabaseAccessBase
        Implements CommonComponents.IDatabaseAccess
        ''' <summary>
        ''' Every operation is declared twice, plain and with a Bgw suffix. Only the plain members
        ''' that carry Implements satisfy IDatabaseAccess, so code holding the interface never
        ''' reaches a Bgw member. Errors come back through the ByRef msg.
        ''' </summary>
        Public MustOverride Function ExecuteQuery(sql As String, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteQuery
        Public MustOverride Function ExecuteQueryBgw(sql As String, ByRef msg As String) As Boolean
        Public MustOverride Function GetTableByQuery(sql As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByQuery
        Public MustOverride Function GetTableByQueryBgw(sql As String, ByRef msg As String) As DataTable
        Public MustOverride Function GetDataSetByQuery(sql As String, ByRef msg As String) As DataSet
        Public MustOverride Function GetDataSetByQueryBgw(sql As String, ByRef msg As String) As DataSet
        Public MustOverride Function UpdateRow(dr As DataRow, tableName As String, acceptChanges As Boolean, ByRef msg As String) As Boolean
        Public MustOverride Function UpdateRowBgw(dr As DataRow, tableName As String, acceptChanges As Boolean, ByRef msg As String) As Boolean
        Public MustOverride Function UpdateTable(tb As DataTable, tableName As String, acceptChanges As Boolean, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.UpdateTable
        Public MustOverride Function UpdateTableBgw(tb As DataTable, tableName As String, acceptChanges As Boolean, ByRef msg As String) As Boolean
        Public MustOverride Function GetTableByName(tableName As String, [where] As String, orderBy As String, cols As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByName
        Public MustOverride Function GetTableByNameBgw(tableName As String, [where] As String, orderBy As String, cols As String, ByRef msg As String) As DataTable
        Public MustOverride Function ExecuteProc(procName As String, ByRef msg As String, ParamArray params() As Object) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteProc
        Public MustOverride Function ExecuteProcBgw(procName As String, ByRef msg As String, ParamArray params() As Object) As Boolean
        Public MustOverride Function GetDataSetByProc(procName As String, ByRef msg As String, ParamArray params() As Object) As DataSet Implements CommonComponents.IDatabaseAccess.GetDataSetByProc
        Public MustOverride Function GetDataSetByProcBgw(procName As String, ByRef msg As String, ParamArray params() As Object) As DataSet
        Public MustOverride Function GetTableByProc(procName As String, ByRef msg As String, ParamArray params() As Object) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByProc
        Public MustOverride Function GetTableByProcBgw(procName As String, ByRef msg As String, ParamArray params() As Object) As DataTable
        Public MustOverride Function ExecuteScalarProc(procName As String, ByRef msg As String, ParamArray params() As Object) As Object Implements CommonComponents.IDatabaseAccess.ExecuteScalarProc
        Public MustOverride Function ExecuteScalarProcBgw(procName As String, ByRef msg As String, ParamArray params() As Object) As Object
        Public MustOverride Function GenerateCode(tableName As String, columnName As String, preFixed As String, postFixed As String, [where] As String, format As String, ByRef msg As String) As String Implements CommonComponents.IDatabaseAccess.GenerateCode
        Public MustOverride Function GenerateCodeBgw(tableName As String, columnName As String, preFixed As String, postFixed As String, [where] As String, format As String, ByRef msg As String) As String

        ''' <summary>
        ''' Forwards to the abstract GetTableByName with empty strings for the omitted where,
        ''' orderBy and cols, leaving each subclass to decide what an empty clause means.
        ''' </summary>
        Public Function GetTableByName(tableName As String, ByRef msg As String) As DataTable
            Return GetTableByName(tableName, "", "", "", msg)
        End Function
        Public Function GetTableByName(tableName As String, [where] As String, ByRef msg As String) As DataTable
            Return GetTableByName(tableName, [where], "", "", msg)
        End Function
    End Class

    ''' <summary>Actions of the print screens (print, export); overridable by the host.</summary>
    Public Class ActionHandlerBase
        ''' <summary>
        ''' Builds the PrintDocument through PrintUlt.CreatePrintDocument and disposes it
        ''' afterwards. With showDialog the user picks the printer, and any result other than OK
        ''' returns before anything is sent.
        ''' </summary>
        Public Overridable Sub PrintDocument(doc As PrtDocument, showDialog As Boolean)
            Using pd = PrintUlt.CreatePrintDocument(doc)
                If showDialog Then
                    ' Assigning Document lets the dialog write the chosen printer and copies into
                    ' pd's PrinterSettings, which pd.Print then uses.
                    Using dlg As New PrintDialog With {.Document = pd, .UseEXDialog = True}
                        If dlg.ShowDialog() <> DialogResult.OK Then Return
                    End Using
                End If
                ' Print raises BeginPrint, then QueryPageSettings and PrintPage once per page; the
                ' handlers set up by CreatePrintDocument do the drawing there.
                pd.Print()
            End Using
        End Sub
    End Class

    ''' <summary>Permission checks of the print screens (none here; the host may add its own).</summary>
    Public Class PermissionCheckBase
    End Class

    Public Class PrtDocumentToClsPrintSettings
        Public Property MacDinhTenDonVi As MacDinhTenDonViOptions = MacDinhTenDonViOptions.Default
        Public Property ReplaceTabChar As Boolean = True
    End Class

    Public Class ClsPrintToPrtDocumentSettings
        Public Property AutoOverflow As Boolean
        Public Property GoiClsPrintLoad As Boolean
        Public Property ReplaceTabChar As Boolean = True
    End Class

    Public Class XLSXExportSettings
        Public Property SplitSheets As XLSXSplitSheetOptions = XLSXSplitSheetOptions.AllInOneSheet
        Public Property SheetName As String = "Sheet1"
    End Class

    Public Class PdfExportSettings
        Public Property Title As String = ""
        Public Property Author As String = ""
    End Class

    Public Class ImportPrtConfig
        Implements ICloneable
        ''' <summary>
        ''' MemberwiseClone gives a shallow copy: any reference-typed member would be shared between
        ''' the copy and the original.
        ''' </summary>
        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

    Public Class ExportPrtConfig
        Implements ICloneable
        Public Property ExportSignatureConfig As Boolean = True
        Public Function Clone() As Object Implements ICloneable.Clone
            Return MemberwiseClone()
        End Function
    End Class

    ''' <summary>Paper sizes and the printing of documents on this machine's printer.</summary>
    Public Class PrintUlt
        ''' <summary>
        ''' Private constructor: the class holds only shared members and is never instantiated.
        ''' </summary>
        Private Sub New()
        End Sub

        ''' <summary>Width and height (mm, portrait) of a paper kind; unknown kinds keep the given size.</summary>
        Public Shared Sub GetPaperSize(kind As PaperKind, ByRef width As Double, ByRef height As Double)
            ' Sizes are millimetres in portrait. Any kind not listed, such as a custom size,
            ' leaves width and height exactly as the caller passed them, because the ByRef
            ' arguments are only assigned in a matching Case.
            Select Case kind
                Case PaperKind.A3 : width = 297 : height = 420
                Case PaperKind.A4 : width = 210 : height = 297
                Case PaperKind.A5 : width = 148 : height = 210
                Case PaperKind.A6 : width = 105 : height = 148
                Case PaperKind.B5 : width = 182 : height = 257
                Case PaperKind.Letter : width = 215.9 : height = 279.4
                Case PaperKind.Legal : width = 215.9 : height = 355.6
            End Select
        End Sub

        ''' <summary>Paper size of a kind with orientation, and the custom size/offsets used for it.</summary>
        Public Shared Sub CalPaperInfo(kind As PaperKind, landscape As Boolean, paperWidth As Double, paperHeight As Double, margin As PageMargins,
                                       ByRef pwCustom As Double, ByRef phCustom As Double, ByRef lMarginCustom As Double, ByRef tMarginCustom As Double)
            ' w and h start from the caller's custom size so that an unlisted kind keeps it, while
            ' a listed kind overwrites both. Example: A4 with landscape gives pwCustom 297 and
            ' phCustom 210.
            Dim w = paperWidth, h = paperHeight
            GetPaperSize(kind, w, h)
            If landscape Then
                Dim t = w : w = h : h = t
            End If
            pwCustom = w : phCustom = h
            ' Only the left and top margins are returned; a missing margin object counts as zero.
            lMarginCustom = If(margin Is Nothing, 0, margin.Left) : tMarginCustom = If(margin Is Nothing, 0, margin.Top)
        End Sub

        ''' <summary>A PrintDocument that prints the pages of doc.</summary>
        Public Shared Function CreatePrintDocument(doc As PrtDocument) As PrintDocument
            ' idx is captured by all three handlers below and is the one piece of state that ties
            ' them to the current page.
            Dim pd As New PrintDocument With {.DocumentName = doc.GetDisplayText()}
            Dim idx = 0
            ' Runs before each PrintPage for the page at idx, so orientation can differ per page.
            ' Margins are zeroed because DocRenderer places content by the document's own margins.
            AddHandler pd.QueryPageSettings, Sub(s, e)
                                                 If idx < doc.PageCount Then
                                                     Dim pi = doc.Page(idx).PaperInfo
                                                     e.PageSettings.Landscape = pi.Landscape
                                                     e.PageSettings.Margins = New Margins(0, 0, 0, 0)
                                                 End If
                                             End Sub
            AddHandler pd.PrintPage, Sub(s, e)
                                         If idx < doc.PageCount Then
                                             ' DocRenderer works in device pixels, so the page
                                             ' unit is switched to Pixel before sc (pixels per
                                             ' millimetre) is computed. Example: 600 dpi gives
                                             ' about 23.62 px/mm.
                                             e.Graphics.PageUnit = GraphicsUnit.Pixel
                                             ' The printer's origin is its printable area; HardMargin is in hundredths of an inch.
                                             Dim sc = e.Graphics.DpiX / 25.4F
                                             ' The Graphics origin sits at the printable area's
                                             ' corner; shifting by minus the hard margin puts
                                             ' (0,0) at the paper's corner. Example: HardMarginX
                                             ' 25 (a quarter inch) at 600 dpi gives an x0 of -150
                                             ' px.
                                             DocRenderer.DrawPage(e.Graphics, doc.Page(idx), sc, -e.PageSettings.HardMarginX * e.Graphics.DpiX / 100, -e.PageSettings.HardMarginY * e.Graphics.DpiY / 100)
                                         End If
                                         ' idx advances on every call, and HasMorePages turns
                                         ' False once idx reaches PageCount. A document with no
                                         ' pages still gets one PrintPage call that draws nothing.
                                         idx += 1
                                         e.HasMorePages = idx < doc.PageCount
                                     End Sub
            ' Resetting idx at BeginPrint lets the same PrintDocument be printed again from its
            ' first page.
            AddHandler pd.BeginPrint, Sub(s, e) idx = 0
            Return pd
        End Function
    End Class

    ''' <summary>Helpers the print classes share.</summary>
    Public Module ModCommonPrint
        ''' <summary>Creates an object of t with its parameterless constructor (Nothing when t is Nothing).</summary>
        Public Function CallConstructor(t As Type) As Object
            ' Delegates to ReportHelper so module code and class code create objects the same way.
            Return ReportHelper.CallConstructor(t)
        End Function
    End Module

    ''' <summary>Helpers the report classes share.</summary>
    Public Class ReportHelper
        Private Sub New()
        End Sub

        ''' <summary>Creates an object of t with its parameterless constructor (Nothing when t is Nothing).</summary>
        Public Shared Function CallConstructor(t As Type) As Object
            If t Is Nothing Then Return Nothing
            ' Passing True lets Activator use a non-public parameterless constructor as well; a
            ' type with no parameterless constructor at all makes it throw.
            Return Activator.CreateInstance(t, True)
        End Function

        Public Shared Function IsNullOrEmpty(value As Object) As Boolean
            ' Nothing, DBNull and any value whose ToString is an empty string all count as empty.
            Return value Is Nothing OrElse IsDBNull(value) OrElse value.ToString() = ""
        End Function
    End Class

    ''' <summary>Draws document pages with GDI+ (preview and printer) in device pixels: scale is pixels per millimetre and
    ''' (x0, y0) the pixel position of the paper's top-left corner (no Graphics page units, which libgdiplus mishandles for text).</summary>
    Public Class DocRenderer
        Private Sub New()
        End Sub

        ''' <summary>
        ''' Header rows are offset from the paper top, body rows from the top margin, and footer
        ''' rows from the top margin plus InnerHeight; all three get the left margin. Cell X and Y
        ''' are millimetres from that origin. Example: MarginTop 10, InnerHeight 277 and scale 10
        ''' put the footer origin at y0 + 2870 px.
        ''' </summary>
        Public Shared Sub DrawPage(g As Graphics, page As PrtDocumentContent, scale As Single, x0 As Single, y0 As Single)
            Dim pi = page.PaperInfo
            For Each r In page.HeaderRows
                DrawRow(g, r, scale, x0 + CSng(pi.MarginLeft) * scale, y0)
            Next
            For Each r In page.Rows
                DrawRow(g, r, scale, x0 + CSng(pi.MarginLeft) * scale, y0 + CSng(pi.MarginTop) * scale)
            Next
            For Each r In page.FooterRows
                DrawRow(g, r, scale, x0 + CSng(pi.MarginLeft) * scale, y0 + CSng(pi.MarginTop + pi.InnerHeight) * scale)
            Next
        End Sub

        Private Shared Sub DrawRow(g As Graphics, r As PrtDocumentRow, scale As Single, ox As Single, oy As Single)
            For Each c In r.Cells
                ' Hidden cells are skipped entirely: no fill, image, text or border.
                If c.Visible Then DrawCell(g, c, scale, ox, oy)
            Next
        End Sub

        Public Shared Sub DrawCell(g As Graphics, c As PrtDocumentCell, scale As Single, ox As Single, oy As Single)
            ' Converts the cell's millimetre box to pixels, measured from the row origin.
            Dim rc As New RectangleF(ox + c.X * scale, oy + c.Y * scale, c.Width * scale, c.Height * scale)
            ' A fully transparent back colour (alpha 0) draws no fill.
            If c.BackColor.A > 0 Then
                Using b As New SolidBrush(c.BackColor)
                    g.FillRectangle(b, rc)
                End Using
            End If
            ' The image is scaled to fit the cell while keeping its aspect ratio, then centred.
            ' Example: a 100×100 image in a 40×20 px cell gets sc 0.2, so it is drawn 20×20 with
            ' 10 px on each side.
            If c.Image IsNot Nothing AndAlso rc.Width > 0 AndAlso rc.Height > 0 Then
                Dim sc = Math.Min(rc.Width / c.Image.Width, rc.Height / c.Image.Height)
                Dim w = c.Image.Width * sc, h = c.Image.Height * sc
                g.DrawImage(c.Image, rc.X + (rc.Width - w) / 2, rc.Y + (rc.Height - h) / 2, w, h)
            End If
            ' Text is drawn when the cell has no image, or when it carries an error code. In the
            ' error case it is red and drawn over the image.
            If Not String.IsNullOrEmpty(c.Text) AndAlso (c.Image Is Nothing OrElse c.ErrorCode <> ErrorCodes.NO_Error) Then
                Using b As New SolidBrush(If(c.ErrorCode <> ErrorCodes.NO_Error, Color.Red, c.ForeColor)), sf = ToStringFormat(c.Alignment),
                      f As New Font(c.Font.FontFamily, Math.Max(1, c.Font.SizeInPoints * 25.4F / 72 * scale), c.Font.Style, GraphicsUnit.Pixel)
                    ' Character trimming is set only for cells that must not overflow; overflow
                    ' cells keep the StringFormat's default trimming.
                    If Not c.Overflow Then sf.Trimming = StringTrimming.Character
                    g.DrawString(If(c.TextInHtml, StripHtml(c.Text), c.Text), f, b, rc, sf)
                End Using
            End If
            ' Border width is 0.2 mm times BorderWeight (weights below 1 count as 1), with a
            ' minimum of 1 px. Each side is drawn as a solid line when its style is non-zero,
            ' whatever that style is.
            Using p As New Pen(c.BorderColor, Math.Max(1, 0.2F * scale * Math.Max(1, c.BorderWeight)))
                If c.BorderLeftStyle <> 0 Then g.DrawLine(p, rc.Left, rc.Top, rc.Left, rc.Bottom)
                If c.BorderTopStyle <> 0 Then g.DrawLine(p, rc.Left, rc.Top, rc.Right, rc.Top)
                If c.BorderRightStyle <> 0 Then g.DrawLine(p, rc.Right, rc.Top, rc.Right, rc.Bottom)
                If c.BorderBottomStyle <> 0 Then g.DrawLine(p, rc.Left, rc.Bottom, rc.Right, rc.Bottom)
            End Using
        End Sub

        ''' <summary>
        ''' ContentAlignment values are bit flags in three groups: 0x1/0x2/0x4 for the top row,
        ''' 0x10/0x20/0x40 for the middle row and 0x100/0x200/0x400 for the bottom row.
        ''' </summary>
        Public Shared Function ToStringFormat(a As ContentAlignment) As StringFormat
            Dim sf As New StringFormat
            Dim n = CInt(a)
            ' Masks &H111 and &H222 pick the left and centre columns; anything else is right.
            ' Example: MiddleRight (&H40) is in neither mask, giving Far, and it is below &H100
            ' but not below &H10, giving Center vertically.
            sf.Alignment = If((n And &H111) <> 0, StringAlignment.Near, If((n And &H222) <> 0, StringAlignment.Center, StringAlignment.Far))
            sf.LineAlignment = If(n < &H10, StringAlignment.Near, If(n < &H100, StringAlignment.Center, StringAlignment.Far))
            Return sf
        End Function

        ''' <summary>Text of an HTML cell without its tags (br and p become line breaks).</summary>
        Public Shared Function StripHtml(html As String) As String
            ' br tags and closing p tags become CRLF first, because the next replace removes every
            ' remaining tag, opening p included. Entities are decoded last, so an encoded &lt; is
            ' never taken for a tag. Example: "a<br/>b &amp; c" becomes "a", CRLF, "b & c".
            Dim s = Text.RegularExpressions.Regex.Replace(html, "<\s*(br|/p)\s*/?>", vbCrLf, Text.RegularExpressions.RegexOptions.IgnoreCase)
            s = Text.RegularExpressions.Regex.Replace(s, "<[^>]+>", "")
            Return Net.WebUtility.HtmlDecode(s)
        End Function
    End Class
End Namespace

Namespace CommonPrint
    ''' <summary>Transfers of templates between databases; DbAccessHelper is the database they use (PrintConfigs.DbHelper unless set).</summary>
    Public Class TransportMonitor
        ''' <summary>
        ''' Stays Nothing until set. The getter falls back to PrintConfigs.DbHelper on each read, so
        ''' a later change to DbHelper is seen, and setting Nothing restores the fallback.
        ''' </summary>
        Private Shared _db As CommonComponents.IDatabaseAccess
        Public Shared Property DbAccessHelper As CommonComponents.IDatabaseAccess
            Get
                Return If(_db, PrintConfigs.DbHelper)
            End Get
            Set(value As CommonComponents.IDatabaseAccess)
                _db = value
            End Set
        End Property
    End Class
End Namespace
