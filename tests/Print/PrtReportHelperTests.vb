Imports CommonPrint
Imports LrSystemCore
Imports PrintSupport
Imports Xunit

''' <summary>PrintSupport: clsPrint ↔ PrtDocument conversion and the export checks.</summary>
Public Class PrtReportHelperTests
    ''' <summary>An A4 clsPrint of one page: 1 title row, 1 table header row, 2 body rows, 2 columns of 100 and 90 mm.</summary>
    Private Shared Function TaoClsPrint() As clsPrint
        Dim rpt As New clsPrint("BaoCaoThu", Nothing, "Báo cáo thử")
        rpt.NapTrangIn(1, 1, 2, 0, 2, Printing.PaperKind.A4, False, 15, 10, 10, 10, 6, 0)
        Dim w = {100D, 90D}
        rpt.NapCotIn(0, 0, clsPrint.IsND.TieuDeTrang, 2, rpt.LeTrai, 1, rpt.LeTren, "Times New Roman", 12, FontStyle.Bold, ContentAlignment.MiddleCenter, False, w)
        ' The body rows start 12 past LeTren, and that 12 comes back as the Y the converted cell
        ' is expected at.
        rpt.NapCotIn(0, 0, clsPrint.IsND.NoiDungBang, 2, rpt.LeTrai, 2, rpt.LeTren + 12, "Times New Roman", 10, FontStyle.Regular, ContentAlignment.MiddleLeft, True, w)
        ' Text is set after NapCotIn has laid out the cells, because the conversion copies
        ' whatever ND holds at that point.
        rpt.P(0).P(0).TDT(0).C(0).ND = "BÁO CÁO"
        rpt.P(0).P(0).ND0(1).C(1).ND = "42"
        Return rpt
    End Function

    <Fact>
    Public Sub ClsPrintToPrtDocument_KeepsTextAndPositions()
        Dim doc = PrtReportHelper.ClsPrintToPrtDocument(TaoClsPrint())
        Assert.Equal(1, doc.PageCount)
        Dim cell = doc.GetAllCells().Single(Function(c) c.Text = "42")
        Assert.Equal(100.0F, cell.X)
        Assert.Equal(12.0F + 6, cell.Y)
        Assert.Equal(ContentAreas.AreaC, cell.ContentArea)
        ' A body row loaded with the line flag set must come out with a SolidLine_5 top border.
        Assert.Equal(CellBorderStylesOf(True), cell.BorderTopStyle)
        Assert.Equal(FontStyle.Bold, doc.GetAllCells().Single(Function(c) c.Text = "BÁO CÁO").Font.Style)
    End Sub

    ''' <summary>
    ''' Maps a line flag to the border style the conversion is expected to give, so the assertion
    ''' reads as the flag passed to NapCotIn.
    ''' </summary>
    Private Shared Function CellBorderStylesOf(line As Boolean) As CommonComponents.ContentHelper.CellBorderStyles
        Return If(line, CommonComponents.ContentHelper.CellBorderStyles.SolidLine_5, CommonComponents.ContentHelper.CellBorderStyles.None)
    End Function

    <Fact>
    Public Sub ClsPrintToPrtDocument_NothingGivesEmptyDocument()
        ' CType picks the single-report overload over the array overload; a Nothing report yields
        ' a document with no pages instead of an exception.
        Assert.Equal(0, PrtReportHelper.ClsPrintToPrtDocument(CType(Nothing, clsPrint)).PageCount)
    End Sub

    <Fact>
    Public Sub ClsPrintToPrtDocument_MergedDocumentTakesFirstReportsPaper()
        Dim ngang As New clsPrint("BaoCaoNgang", Nothing, "Báo cáo ngang")
        ' The True after the paper size makes this report landscape on A5, so its paper differs
        ' from the A4 portrait that TaoClsPrint builds.
        ngang.NapTrangIn(1, 1, 2, 0, 2, Printing.PaperKind.A5, True, 15, 10, 10, 10, 6, 0)
        Dim w = {100D, 90D}
        ngang.NapCotIn(0, 0, clsPrint.IsND.TieuDeTrang, 2, ngang.LeTrai, 1, ngang.LeTren, "Times New Roman", 12, FontStyle.Bold, ContentAlignment.MiddleCenter, False, w)
        ngang.P(0).P(0).TDT(0).C(0).ND = "NGANG"
        ' The landscape A5 report comes first in the array. The asserts show that the merged
        ' document's paper comes from element 0, not from the later A4 report.
        Dim doc = PrtReportHelper.ClsPrintToPrtDocument({ngang, TaoClsPrint()})
        Assert.Equal(Printing.PaperKind.A5, doc.PaperInfo.PaperKind)
        Assert.True(doc.PaperInfo.Landscape)
    End Sub

    <Fact>
    Public Sub PrtDocumentToClsPrint_PutsRowsInTheirRegions()
        Dim doc As New PrtDocument With {.Name = "Thu", .Text = "Thử"}
        ' PaperInfo is computed before any page exists, and the last assert reads MarginLeft from
        ' this same PaperInfo.
        doc.PaperInfo.CalculateData()
        Dim pg = doc.AddPage()
        ' A D0 row comes back as title row TDT(0), and a B1 row as body row ND0(0), with its cells
        ' in their added order.
        Dim d0 = pg.AddRow(RowLocations.D0)
        d0.Add(New PrtDocumentCell With {.Text = "TIÊU ĐỀ", .X = 0, .Y = 0, .Width = 190, .Height = 8})
        Dim b1 = pg.AddRow(RowLocations.B1)
        b1.Add(New PrtDocumentCell With {.Text = "a", .X = 0, .Y = 8, .Width = 50, .Height = 6})
        b1.Add(New PrtDocumentCell With {.Text = "b", .X = 50, .Y = 8, .Width = 50, .Height = 6})
        Dim rpt = PrtDocumentConverter.PrintDocumentToClsPrint(doc)
        Assert.Equal(1, rpt.P.Length)
        Assert.Equal("TIÊU ĐỀ", rpt.P(0).P(0).TDT(0).C(0).ND)
        Assert.Equal({"a", "b"}, rpt.P(0).P(0).ND0(0).C.Select(Function(c) c.ND).ToArray())
        Assert.Equal(50.0 + doc.PaperInfo.MarginLeft, rpt.P(0).P(0).ND0(0).C(1).X)
    End Sub

    <Fact>
    Public Sub ExportExcel_NoClsPrint()
        ' Messages are compared word for word, so a change to the exporter's wording breaks this
        ' test. An empty array and a Nothing array give the same text.
        Dim ex = Assert.Throws(Of Exception)(Sub() PrtReportHelper.ExportExcel(New clsPrint() {}, "x.xlsx"))
        Assert.Equal("Không có ClsPrint nào được truyền vào để xuất Excel.", ex.Message)
        ex = Assert.Throws(Of Exception)(Sub() PrtReportHelper.ExportExcel(CType(Nothing, clsPrint()), "x.xlsx"))
        Assert.Equal("Không có ClsPrint nào được truyền vào để xuất Excel.", ex.Message)
    End Sub

    <Fact>
    Public Sub ExportPDF_NoClsPrint()
        Dim ex = Assert.Throws(Of Exception)(Sub() PrtReportHelper.ExportPDF(New clsPrint() {}, "x.pdf"))
        Assert.Equal("Không có ClsPrint nào được truyền vào để xuất PDF.", ex.Message)
    End Sub

    <Fact>
    Public Sub Export_NothingClsPrint()
        ' A single Nothing report is rejected by both exporters with the same short message, which
        ' differs from the empty-array message.
        Assert.Equal("ClsPrint Nothing.", Assert.Throws(Of Exception)(Sub() PrtReportHelper.ExportExcel(CType(Nothing, clsPrint), "x.xlsx")).Message)
        Assert.Equal("ClsPrint Nothing.", Assert.Throws(Of Exception)(Sub() PrtReportHelper.ExportPDF(CType(Nothing, clsPrint), "x.pdf")).Message)
    End Sub

    <Fact>
    Public Sub ExportExcelAndPdf_FromClsPrint()
        ' A GUID base name keeps runs from overwriting each other's files; the two extensions are
        ' added to the same base.
        Dim x = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        PrtReportHelper.ExportExcel(TaoClsPrint(), x & ".xlsx")
        PrtReportHelper.ExportPDF(TaoClsPrint(), x & ".pdf")
        Using wb As New ClosedXML.Excel.XLWorkbook(x & ".xlsx")
            ' The title text must reach some used cell of the first worksheet; its address is not
            ' checked.
            Assert.Contains(wb.Worksheet(1).CellsUsed(), Function(c) c.GetString() = "BÁO CÁO")
        End Using
        ' For the PDF, only a non-empty file is required.
        Assert.True(New IO.FileInfo(x & ".pdf").Length > 0)
        IO.File.Delete(x & ".xlsx") : IO.File.Delete(x & ".pdf")
    End Sub
End Class
