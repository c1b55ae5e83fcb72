Imports CommonComponents.ContentHelper
Imports CommonPrint
Imports LrSystemCore

' The pieces of the clsPrint -> PrtDocument conversion that DoClsPrintToPrintDocument uses: the per-task page
' builder, the conversion of one clsPrint page, and the state it shares.
Partial Public Class PrtDocumentConverter
    ''' <summary>The document being built by DoClsPrintToPrintDocument.</summary>
    Protected _doc As PrtDocument
    ''' <summary>
    ''' When not Nothing, each page-building task copies this culture onto its own thread before
    ''' building, so culture-dependent formatting there matches it; Nothing leaves the task thread's
    ''' culture unchanged.
    ''' </summary>
    Protected _currentThreadCulture As Globalization.CultureInfo
    ''' <summary>Text printed at the top of every page (time, user, machine...), and whether page numbers are printed.</summary>
    Protected _strHeaderWaterMark As String = ""
    ''' <summary>
    ''' When True the page counter is appended even if the header text is empty, so every page then
    ''' gets a watermark header row.
    ''' </summary>
    Protected _showHeaderWaterMark As Boolean

    ''' <summary>Converts page pageIndex of rpt into a document page (rows TDT→D0, TDB0→B0, ND0→B1, TDD→D1, TDB1→header, TDB2→footer).</summary>
    Protected Overridable Function CreateDocPage(rpt As clsPrint, pageIndex As Integer, settings As ClsPrintToPrtDocumentSettings) As PrtDocumentPage
        Dim pg As New PrtDocumentPage With {.Document = _doc}
        ' Only the first part, P(0), of the requested page is converted.
        Dim part = rpt.P(pageIndex).P(0)
        ' Body rows are made relative to the top margin and footer rows to the bottom of the
        ' content area, while header rows keep origin 0; e.g. with LeTren 20 a body column at Y 35
        ' becomes a cell at Y 15.
        Dim top = rpt.LeTren, bottom = rpt.LeTren + rpt.CaoTrong
        ' The call order fixes the order of rows in pg.Rows: D0, then B0, B1 and D1.
        AddRows(pg.Rows, part.TDT, RowLocations.D0, rpt, top, settings)
        AddRows(pg.Rows, part.TDB0, RowLocations.B0, rpt, top, settings)
        AddRows(pg.Rows, part.ND0, RowLocations.B1, rpt, top, settings)
        AddRows(pg.Rows, part.TDD, RowLocations.D1, rpt, top, settings)
        AddRows(pg.HeaderRows, part.TDB1, RowLocations.Header, rpt, 0, settings)
        AddRows(pg.FooterRows, part.TDB2, RowLocations.Footer, rpt, bottom, settings)
        If part.A IsNot Nothing Then
            ' Images without the Print flag or without a bitmap are skipped; offset 0 means only
            ' the paper margins shift them.
            For Each img In part.A.Where(Function(a) a.Print AndAlso a.Image IsNot Nothing)
                AddImagesFromOverflowToPage(pg, img, 0)
            Next
        End If
        If part.Note IsNot Nothing Then
            ' Only notes of type Circle_2 become cells; other note types are not carried over.
            For Each n In part.Note.Where(Function(x) x.Type = clsPrint.TypeDraw.Circle_2)
                AddNotesFromOverflowToPage(pg, n)
            Next
        End If
        If part.MV IsNot Nothing Then
            ' Barcodes with an empty or Nothing value are skipped.
            For Each b In part.MV.Where(Function(x) Not String.IsNullOrEmpty(x.BarCode))
                AddBarCodeFromOverflowToPage(pg, b)
            Next
        End If
        Dim mark = _strHeaderWaterMark
        ' pageIndex is zero-based, so index 2 of a 5 page report with header "admin" gives "admin
        ' - Trang 3/5", and an empty header gives "Trang 3/5".
        If _showHeaderWaterMark Then mark = If(mark = "", "", mark & " - ") & "Trang " & (pageIndex + 1) & "/" & rpt.P.Length
        If mark <> "" Then
            Dim r As New PrtDocumentRow(RowLocations.Header)
            ' The height is LeTren-1 but at least 3, e.g. 9 for a top margin of 10 and 3 for a
            ' margin of 2; the width is the content width.
            r.Add(New PrtDocumentCell With {.Name = "HeaderWaterMark", .Text = mark, .X = 0, .Y = 0, .Width = CSng(rpt.RongTrong), .Height = CSng(Math.Max(3, rpt.LeTren - 1)),
                .Font = New Font("Times New Roman", 7), .ForeColor = Color.Gray, .Alignment = ContentAlignment.TopRight, .ContentArea = ContentAreas.HeaderArea, .Document = _doc})
            ' Added after the TDB1 header rows, so it comes last in HeaderRows.
            pg.HeaderRows.Add(r)
        End If
        Return pg
    End Function

    ''' <summary>
    ''' One document row is added per clsPrint row even when no column passes the filter, so row
    ''' count and order are kept.
    ''' </summary>
    Private Sub AddRows(target As List(Of PrtDocumentRow), rows() As clsPrint.Rows, loc As RowLocations, rpt As clsPrint, oy As Double, settings As ClsPrintToPrtDocumentSettings)
        If rows Is Nothing Then Return
        For Each r In rows
            Dim row As New PrtDocumentRow(loc)
            If r.C IsNot Nothing Then
                ' Columns with In off, a Nothing font name or a zero or negative width are
                ' dropped; an empty font name still passes and falls back to Times New Roman in
                ' ColumnToCell.
                For Each c In r.C.Where(Function(x) x.[In] AndAlso x.FN IsNot Nothing AndAlso x.Rong > 0)
                    row.Add(ColumnToCell(c, loc, rpt.LeTrai, oy, settings))
                Next
            End If
            target.Add(row)
        Next
    End Sub

    ''' <summary>A clsPrint column as a document cell (position made relative to the origin ox, oy).</summary>
    Protected Overridable Function ColumnToCell(c As clsPrint.Columns, loc As RowLocations, ox As Double, oy As Double, settings As ClsPrintToPrtDocumentSettings) As PrtDocumentCell
        ' D0 and any location not listed below map to AreaA.
        Dim area = ContentAreas.AreaA
        Select Case loc
            Case RowLocations.B0 : area = ContentAreas.AreaB
            Case RowLocations.B1 : area = ContentAreas.AreaC
            Case RowLocations.D1 : area = ContentAreas.AreaD
            Case RowLocations.Header : area = ContentAreas.HeaderArea
            Case RowLocations.Footer : area = ContentAreas.FooterArea
        End Select
        ' Each border is either SolidLine_5 or None; no other style is produced.
        Dim style = Function(show As Boolean) If(show, CellBorderStyles.SolidLine_5, CellBorderStyles.None)
        Dim fnt As Font
        ' If the named font rejects the size or style with ArgumentException, the font is rebuilt
        ' as Times New Roman with the same size and style; a zero or negative FS becomes 10.
        Try
            fnt = New Font(If(String.IsNullOrEmpty(c.FN), "Times New Roman", c.FN), If(c.FS > 0, c.FS, 10), c.FSt)
        Catch ex As ArgumentException
            fnt = New Font("Times New Roman", If(c.FS > 0, c.FS, 10), c.FSt)
        End Try
        ' X is shifted by ox and Y by oy; Nothing text becomes "", empty colours fall back to
        ' black text, a transparent background and black borders, a border weight of 0 or less
        ' becomes 1, and overflow is on if either the column's TrO or settings.AutoOverflow is
        ' set.
        Return New PrtDocumentCell With {.Name = c.Name, .Text = If(c.ND, ""), .X = CSng(c.X - ox), .Y = CSng(c.Y - oy), .Width = CSng(c.Rong), .Height = CSng(c.Cao),
            .Font = fnt, .ForeColor = If(c.FC.IsEmpty, Color.Black, c.FC), .BackColor = If(c.BC.IsEmpty, Color.Transparent, c.BC), .Alignment = ClsPrintAlignToPrtAlign(c.L, c.Vol),
            .RotateAngle = c.Vol, .Overflow = c.TrO OrElse settings.AutoOverflow, .Justify = c.Justify, .ContentArea = area, .Document = _doc,
            .BorderTopStyle = style(c.LineX1), .BorderBottomStyle = style(c.LineX2), .BorderLeftStyle = style(c.LineY1), .BorderRightStyle = style(c.LineY2),
            .BorderColor = If(c.MauX1.IsEmpty, Color.Black, c.MauX1), .BorderWeight = If(c.Day > 0, c.Day, 1)}
    End Function

    ''' <summary>Adds rows that did not fit on the previous page.</summary>
    Protected Overridable Sub AddRowsFromOverflowToPage(pg As PrtDocumentPage, rows() As clsPrint.Rows)
        ' A new clsPrint and new settings supply the origin margins and AutoOverflow, so these
        ' rows use their default values rather than those of the report being converted, and
        ' always land in B1.
        Dim rpt As New clsPrint
        AddRows(pg.Rows, rows, RowLocations.B1, rpt, rpt.LeTren, New ClsPrintToPrtDocumentSettings)
    End Sub

    Protected Overridable Sub AddImagesFromOverflowToPage(pg As PrtDocumentPage, image As clsPrint.Images, chieuDuChuaDung As Integer)
        Dim pi = pg.PaperInfo
        Dim r As New PrtDocumentRow(RowLocations.D0)
        ' X1 and Y1 are page positions made relative to the paper margins, and chieuDuChuaDung
        ' moves the image further up; X2 and Y2 are used as width and height, e.g. X1 50 with
        ' MarginLeft 20 gives X 30.
        r.Add(New PrtDocumentCell With {.CellType = CellTypes.Image, .Image = image.Image, .X = CSng(image.X1 - pi.MarginLeft), .Y = CSng(image.Y1 - pi.MarginTop - chieuDuChuaDung),
            .Width = CSng(image.X2), .Height = CSng(image.Y2), .Document = _doc, .Tag = image.Tag})
        pg.Rows.Add(r)
    End Sub

    Protected Overridable Sub AddNotesFromOverflowToPage(pg As PrtDocumentPage, note As clsPrint.Notes)
        Dim pi = pg.PaperInfo
        Dim r As New PrtDocumentRow(RowLocations.D0)
        ' The note cell carries only its position and size; no text or colour is set.
        r.Add(New PrtDocumentCell With {.CellType = CellTypes.TextCircle, .X = CSng(note.X1 - pi.MarginLeft), .Y = CSng(note.Y1 - pi.MarginTop), .Width = CSng(note.Width), .Height = CSng(note.Height), .Document = _doc})
        pg.Rows.Add(r)
    End Sub

    Protected Overridable Sub AddBarCodeFromOverflowToPage(pg As PrtDocumentPage, barCodes As clsPrint.BarCodes)
        Dim pi = pg.PaperInfo
        Dim r As New PrtDocumentRow(RowLocations.D0)
        ' The barcode value goes in as the cell text, centred in its box.
        r.Add(New PrtDocumentCell With {.CellType = CellTypes.Barcode, .Text = barCodes.BarCode, .X = CSng(barCodes.X1 - pi.MarginLeft), .Y = CSng(barCodes.Y1 - pi.MarginTop),
            .Width = CSng(barCodes.Width), .Height = CSng(barCodes.Height), .Alignment = ContentAlignment.MiddleCenter, .Document = _doc})
        pg.Rows.Add(r)
    End Sub

    ''' <summary>Serialises the page builders that touch shared state.</summary>
    Protected Class LockPageObject
    End Class

    ''' <summary>Keeps a background worker alive until every page is added (isFinished).</summary>
    Protected Class Handler_MakeSureItemCanAdd
        ''' <summary>
        ''' DoWork spins on this flag, checking every 5 ms, so the worker ends about one poll after
        ''' another thread sets it True.
        ''' </summary>
        Public isFinished As Boolean
        Public Sub DoWork(sender As Object, e As ComponentModel.DoWorkEventArgs)
            While Not isFinished
                Threading.Thread.Sleep(5)
            End While
        End Sub
    End Class

    ''' <summary>Builds pages start..stop of one clsPrint in a task (with the caller's culture).</summary>
    Protected Class PrtDocumentConverter_CreatePage_Wrapper
        ''' <summary>
        ''' start and stop are zero-based page indexes, both inclusive.
        ''' </summary>
        Public ReadOnly start As Integer
        Public ReadOnly [stop] As Integer
        ''' <summary>
        ''' The caller must assign this list before CreatePage runs; pages are appended in index
        ''' order.
        ''' </summary>
        Public ResultPages As List(Of PrtDocumentPage)
        Private ReadOnly _owner As PrtDocumentConverter, _rpt As clsPrint, _settings As ClsPrintToPrtDocumentSettings, _lock As LockPageObject

        Public Sub New(owner As PrtDocumentConverter, rpt As clsPrint, settings As ClsPrintToPrtDocumentSettings, start As Integer, [stop] As Integer, lockPage As LockPageObject)
            _owner = owner : _rpt = rpt : _settings = settings : Me.start = start : Me.stop = [stop] : _lock = lockPage
        End Sub

        Public Sub CreatePage()
            ' The culture is set on the task's own thread before any page is built, so conversions
            ' inside CreateDocPage use it.
            If _owner._currentThreadCulture IsNot Nothing Then Threading.Thread.CurrentThread.CurrentCulture = _owner._currentThreadCulture
            For i = start To [stop]
                ResultPages.Add(_owner.CreateDocPage(_rpt, i, _settings))
            Next
        End Sub
    End Class
End Class
