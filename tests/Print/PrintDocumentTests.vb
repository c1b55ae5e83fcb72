Imports System.IO
Imports CommonPrint
Imports Xunit

''' <summary>CommonPrint: filling a template, and writing documents to .xlsx and .pdf.</summary>
Public Class PrintDocumentTests
    ''' <summary>A template: a title {tieude} (D0), a table header (B0), one body band {ten}/{sl} (B1), a footer {nguoilap} (D1).</summary>
    Private Shared Function MauIn() As PrtConfig
        ' Id 7 with text BC#Phiếu thử; the display text is the part after #, as
        ' Fill_PlacesRegionsInOrderAndReplacesFields checks. All four margins are 10.
        Dim cfg As New PrtConfig With {.RptInfo = New RptInfo With {.Id = 7, .Text = "BC#Phiếu thử", .MarginLeft = 10, .MarginTop = 10, .MarginRight = 10, .MarginBottom = 10}}
        ' AreaA holds the title cell, 190 wide and 8 high.
        cfg.Cells.Add(New PrtCellInfo(0, 0, 0, ContentAreas.AreaA) With {.Text = "{tieude}", .Width = 190, .Height = 8})
        cfg.Cells.Add(New PrtCellInfo(0, 0, 0, ContentAreas.AreaB) With {.Text = "Tên", .Width = 100, .Height = 6})
        ' The second header column starts at X 100, right after the first column's width of 100.
        cfg.Cells.Add(New PrtCellInfo(0, 1, 0, ContentAreas.AreaB) With {.Text = "SL", .X = 100, .Width = 90, .Height = 6})
        ' AreaC is the body band, repeated once per data row, with {ten} and {sl} taken from that
        ' row's columns.
        cfg.Cells.Add(New PrtCellInfo(0, 0, 0, ContentAreas.AreaC) With {.Text = "{ten}", .Width = 100, .Height = 6})
        cfg.Cells.Add(New PrtCellInfo(0, 1, 0, ContentAreas.AreaC) With {.Text = "{sl}", .X = 100, .Width = 90, .Height = 6})
        ' AreaD is the footer; its field sits inside other text and is replaced in place.
        cfg.Cells.Add(New PrtCellInfo(0, 0, 0, ContentAreas.AreaD) With {.Text = "Người lập: {nguoilap}", .Width = 190, .Height = 6})
        Return cfg
    End Function

    ''' <summary>
    ''' Builds one table with n rows, Thuốc i and i for each i from 1 to n; n of 0 gives an empty
    ''' table.
    ''' </summary>
    Private Shared Function NoiDung(n As Integer) As DataSet
        Dim ds As New DataSet
        Dim t = ds.Tables.Add()
        t.Columns.Add("ten", GetType(String)) : t.Columns.Add("sl", GetType(Integer))
        For i = 1 To n
            t.Rows.Add("Thuốc " & i, i)
        Next
        Return ds
    End Function

    Private Shared Function Params() As Dictionary(Of String, Object)
        Return New Dictionary(Of String, Object) From {{"tieude", "PHIẾU XUẤT"}, {"nguoilap", "Nguyễn Văn A"}}
    End Function

    <Fact>
    Public Sub Fill_PlacesRegionsInOrderAndReplacesFields()
        ' Only the body data and the parameters are passed; the other arguments are Nothing.
        Dim doc = PrintHelper.Fill(MauIn(), Nothing, Nothing, Nothing, NoiDung(2), Nothing, Params(), Nothing, Nothing)
        Dim rows = doc.Page(0).Rows
        ' Row order follows the areas: title D0, header B0, one B1 per data row, footer D1.
        Assert.Equal({RowLocations.D0, RowLocations.B0, RowLocations.B1, RowLocations.B1, RowLocations.D1}, rows.Select(Function(r) r.Location).ToArray())
        Assert.Equal("PHIẾU XUẤT", rows(0)(0).Text)
        Assert.Equal({"Thuốc 2", "2"}, rows(3).Cells.Select(Function(c) c.Text).ToArray())
        ' Rows stack by height from 0: title 8, header 6, first body row 6, so the second body row
        ' starts at 20.
        Assert.Equal(8.0F + 6 + 6, rows(3)(0).Y)
        Assert.Equal("Người lập: Nguyễn Văn A", rows(4)(0).Text)
        Assert.Equal("Phiếu thử", doc.GetDisplayText())
    End Sub

    ''' <summary>Answers GetTableByName from in-memory tables (where as a DataTable.Select filter).</summary>
    Private Class BangNho
        Implements CommonComponents.IDatabaseAccess
        Public ReadOnly Ds As New DataSet
        ''' <summary>
        ''' Copies the schema with Clone and imports the rows the filter selects; an empty filter
        ''' selects all rows, orderBy and cols are not used, and an unknown table name fails on
        ''' Clone.
        ''' </summary>
        Public Function GetTableByName(tableName As String, [where] As String, orderBy As String, cols As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByName
            Dim t = Ds.Tables(tableName).Clone()
            For Each r In Ds.Tables(tableName).Select([where]) : t.ImportRow(r) : Next
            Return t
        End Function
        Public Function ExecuteQuery(sql As String, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteQuery
            ' Every other member throws, so a test fails at once if the code under test calls
            ' anything but GetTableByName.
            Throw New NotSupportedException()
        End Function
        Public Function GetTableByQuery(sql As String, ByRef msg As String) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByQuery
            Throw New NotSupportedException()
        End Function
        Public Function UpdateTable(tb As DataTable, tableName As String, acceptChanges As Boolean, ByRef msg As String) As Boolean Implements CommonComponents.IDatabaseAccess.UpdateTable
            Throw New NotSupportedException()
        End Function
        Public Function ExecuteProc(procName As String, ByRef msg As String, ParamArray params() As Object) As Boolean Implements CommonComponents.IDatabaseAccess.ExecuteProc
            Throw New NotSupportedException()
        End Function
        Public Function GetDataSetByProc(procName As String, ByRef msg As String, ParamArray params() As Object) As DataSet Implements CommonComponents.IDatabaseAccess.GetDataSetByProc
            Throw New NotSupportedException()
        End Function
        Public Function GetTableByProc(procName As String, ByRef msg As String, ParamArray params() As Object) As DataTable Implements CommonComponents.IDatabaseAccess.GetTableByProc
            Throw New NotSupportedException()
        End Function
        Public Function ExecuteScalarProc(procName As String, ByRef msg As String, ParamArray params() As Object) As Object Implements CommonComponents.IDatabaseAccess.ExecuteScalarProc
            Throw New NotSupportedException()
        End Function
        Public Function GenerateCode(tableName As String, columnName As String, preFixed As String, postFixed As String, [where] As String, format As String, ByRef msg As String) As String Implements CommonComponents.IDatabaseAccess.GenerateCode
            Throw New NotSupportedException()
        End Function
    End Class

    <Fact>
    Public Sub PrintDb_ReadsTemplateRowsAndFillsThem()
        Dim db As New BangNho
        Dim m = db.Ds.Tables.Add("prtdmmauin")
        m.Columns.Add("idmauin", GetType(Integer)) : m.Columns.Add("tenmauin", GetType(String)) : m.Columns.Add("khogiay", GetType(Integer)) : m.Columns.Add("inngang", GetType(Boolean))
        ' Template 3 is A5 and landscape.
        m.Rows.Add(3, "Phiếu A5", CInt(Printing.PaperKind.A5), True)
        Dim c = db.Ds.Tables.Add("prtthietlapcell")
        For Each col In {"idmauin", "vungin", "rowindex", "colindex"} : c.Columns.Add(col, GetType(Integer)) : Next
        c.Columns.Add("text", GetType(String)) : c.Columns.Add("width", GetType(Single)) : c.Columns.Add("height", GetType(Single))
        c.Rows.Add(3, CInt(ContentAreas.AreaA), 0, 0, "Bệnh nhân: {tenbn}", 100.0F, 6.0F)
        ' A cell of template 4, which must not appear in template 3's document.
        c.Rows.Add(4, CInt(ContentAreas.AreaA), 0, 0, "khác", 100.0F, 6.0F)
        Dim msg = ""
        Dim doc = PrintHelper.PrintDb(db, 3, CType(Nothing, PrintPaperInfo), Nothing, Nothing, Nothing, Nothing, New Dictionary(Of String, Object) From {{"tenbn", "B"}}, Nothing, Nothing, msg)
        Assert.Equal("", msg)
        ' Only template 3's cell comes back, with {tenbn} replaced by B.
        Assert.Equal({"Bệnh nhân: B"}, doc.GetAllCells().Select(Function(x) x.Text).ToArray())
        ' A5 is 148 by 210 mm; landscape puts the long side across, so the width is 210.
        Assert.Equal(210.0, doc.PaperInfo.PaperWidth)
        ' The document is named Prt_ followed by the template id.
        Assert.Equal("Prt_3", doc.Name)
        ' An unknown id gives Nothing, and the not-found message shows the id in brackets.
        Assert.Null(PrintHelper.PrintDb(db, 9, CType(Nothing, PrintPaperInfo), Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, msg))
        Assert.Equal("Không tìm thấy mẫu in [9].", msg)
    End Sub

    <Fact>
    Public Sub PrtReportHelperPrint_FillsTableHeaderFromItsDataSet()
        Dim db As New BangNho
        Dim m = db.Ds.Tables.Add("prtdmmauin")
        m.Columns.Add("idmauin", GetType(Integer)) : m.Columns.Add("tenmauin", GetType(String))
        m.Rows.Add(5, "Phiếu khoa")
        Dim c = db.Ds.Tables.Add("prtthietlapcell")
        For Each col In {"idmauin", "vungin", "rowindex", "colindex"} : c.Columns.Add(col, GetType(Integer)) : Next
        c.Columns.Add("text", GetType(String)) : c.Columns.Add("width", GetType(Single)) : c.Columns.Add("height", GetType(Single))
        ' The header text takes {tenkhoa} from the table passed in the header slot; the body band
        ' takes {ten} from NoiDung(1).
        c.Rows.Add(5, CInt(ContentAreas.AreaB), 0, 0, "Khoa: {tenkhoa}", 100.0F, 6.0F)
        c.Rows.Add(5, CInt(ContentAreas.AreaC), 0, 0, "{ten}", 100.0F, 6.0F)
        Dim bang As New DataSet
        bang.Tables.Add().Columns.Add("tenkhoa", GetType(String))
        bang.Tables(0).Rows.Add("Nội")
        ' DbHelper is shared, so this helper is swapped in and the old one restored in Finally,
        ' even when an assertion fails.
        Dim cu = PrintConfigs.DbHelper
        PrintConfigs.DbHelper = db
        Try
            Dim msg = ""
            Dim rpt = PrintSupport.PrtReportHelper.Print(5, Nothing, bang, NoiDung(1), Nothing, Nothing, Nothing, Nothing, msg)
            Assert.Equal("", msg)
            ' The report is turned into a PrtDocument so its cell texts can be listed.
            Dim texts = PrintSupport.PrtReportHelper.ClsPrintToPrtDocument(rpt).GetAllCells().Select(Function(x) x.Text).ToArray()
            Assert.Contains("Khoa: Nội", texts)
            Assert.Contains("Thuốc 1", texts)
        Finally
            PrintConfigs.DbHelper = cu
        End Try
    End Sub

    <Fact>
    Public Sub Fill_UnknownFieldStays()
        ' No parameters are passed, so {tieude} has no value to take and stays as written.
        Dim doc = PrintHelper.Fill(MauIn(), Nothing, Nothing, Nothing, NoiDung(1), Nothing, Nothing, Nothing, Nothing)
        Assert.Equal("{tieude}", doc.Page(0).Rows(0)(0).Text)
    End Sub

    <Fact>
    Public Sub Fill_BreaksPagesAndRepeatsTableHeader()
        Dim doc = PrintHelper.Fill(MauIn(), Nothing, Nothing, Nothing, NoiDung(100), Nothing, Params(), Nothing, Nothing)
        ' 100 body rows of height 6, 600 in all, run onto more than one page.
        Assert.True(doc.PageCount > 1)
        ' Each new page starts with the table header again.
        Assert.Equal(RowLocations.B0, doc.Page(1).Rows(0).Location)
        ' B1 rows counted over all pages come to 100, so no row is lost or repeated at a page
        ' break.
        Assert.Equal(100, doc.Pages.Sum(Function(p) p.Rows.Where(Function(r) r.Location = RowLocations.B1).Count()))
        ' On every page, the lowest cell bottom (Y plus Height) stays within the inner height.
        Assert.True(doc.Pages.All(Function(p) p.Rows.Max(Function(r) r.Cells.Max(Function(c) c.Y + c.Height)) <= doc.PaperInfo.InnerHeight))
    End Sub

    <Fact>
    Public Sub ExportExcel_WritesRowsAndCells()
        Dim doc = PrintHelper.Fill(MauIn(), Nothing, Nothing, Nothing, NoiDung(2), Nothing, Params(), Nothing, Nothing)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xlsx")
        ExcelHelper.ExportExcel(doc, path, Nothing)
        ' Each document row becomes one sheet row: title in row 1, header in row 2, the two body
        ' rows in rows 3 and 4.
        Using wb As New ClosedXML.Excel.XLWorkbook(path)
            Dim ws = wb.Worksheet(1)
            Assert.Equal("PHIẾU XUẤT", ws.Cell(1, 1).GetString())
            Assert.Equal("Thuốc 2", ws.Cell(4, 1).GetString())
            ' sl is written as a number and reads back with GetDouble as 2.
            Assert.Equal(2.0, ws.Cell(4, 2).GetDouble())
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub ExportExcel_NothingDocumentFails()
        ' Assert.Throws matches the exact type, so the method must throw a plain Exception with
        ' this message.
        Assert.Equal("PrtDocument Nothing.", Assert.Throws(Of Exception)(Sub() ExcelHelper.ExportExcel(CType(Nothing, PrtDocument), "x.xlsx", Nothing)).Message)
    End Sub

    <Fact>
    Public Sub ExportPDF_WritesOnePagePerDocumentPage()
        Dim doc = PrintHelper.Fill(MauIn(), Nothing, Nothing, Nothing, NoiDung(100), Nothing, Params(), Nothing, Nothing)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".pdf")
        PDFHelper.ExportPDF(doc, path, Nothing)
        ' A PDF file starts with the bytes %PDF.
        Assert.Equal("%PDF", Text.Encoding.ASCII.GetString(File.ReadAllBytes(path), 0, 4))
        ' The file is opened in import mode only to count its pages.
        Using pdf = PdfSharp.Pdf.IO.PdfReader.Open(path, PdfSharp.Pdf.IO.PdfDocumentOpenMode.Import)
            Assert.Equal(doc.PageCount, pdf.PageCount)
        End Using
        File.Delete(path)
    End Sub

    <Fact>
    Public Sub SavedDocument_ReadsBack()
        Dim doc = PrintHelper.Fill(MauIn(), Nothing, Nothing, Nothing, NoiDung(2), Nothing, Params(), Nothing, Nothing)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".xml")
        ' The document is saved as XML and loaded back.
        PrtFileHelper.SaveDocument(doc, path)
        Dim back = PrtFileHelper.LoadDocument(path)
        Assert.True(back.FromFile)
        ' The cell texts match, in the same order.
        Assert.Equal(doc.GetAllCells().Select(Function(c) c.Text), back.GetAllCells().Select(Function(c) c.Text))
        ' The X of the second body row's SL cell, 100 from the template, survives the round trip.
        Assert.Equal(doc.Page(0).Rows(3)(1).X, back.Page(0).Rows(3)(1).X)
        File.Delete(path)
    End Sub
End Class
