Imports CommonComponents
Imports System.Drawing.Printing

Namespace CommonPrint
    ''' <summary>A template (prtdmmauin row): name, paper and default cell size.</summary>
    Public Class RptInfo
        Implements ICloneable

        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property PaperKind As PaperKind = PaperKind.A4
        Public Property Landscape As Boolean
        ''' <summary>
        ''' Margins and custom paper size are millimetres, matching PrintUlt.GetPaperSize; the
        ''' defaults give an A4 portrait page with 10 mm on each side.
        ''' </summary>
        Public Property MarginLeft As Double = 10
        Public Property MarginTop As Double = 10
        Public Property MarginRight As Double = 10
        Public Property MarginBottom As Double = 10
        Public Property CustomPaperWidth As Double = 210
        Public Property CustomPaperHeight As Double = 297
        ''' <summary>
        ''' Millimetres; copied into the document's DefaultCellHeight and into cells created from
        ''' this template.
        ''' </summary>
        Public Property DefaultCellHeight As Double = 6
        ''' <summary>
        ''' Not in ColMap, so reading a prtdmmauin row never changes it; only the constructors set
        ''' it.
        ''' </summary>
        Public Property DefaultFont As Font = New Font("Times New Roman", 10)
        ''' <summary>The prtdmmauin row the template was read from.</summary>
        Public Property CfgRow As DataRow

        ''' <summary>Columns of prtdmmauin and the properties they hold.</summary>
        Protected Shared ReadOnly ColMap As String(,) = {{"idmauin", "Id"}, {"keymauin", "Name"}, {"tenmauin", "Text"}, {"khogiay", "PaperKind"}, {"inngang", "Landscape"},
            {"letrai", "MarginLeft"}, {"letren", "MarginTop"}, {"lephai", "MarginRight"}, {"leduoi", "MarginBottom"}, {"rong", "CustomPaperWidth"}, {"cao", "CustomPaperHeight"},
            {"docaomacdinh", "DefaultCellHeight"}}

        Public Sub New()
        End Sub
        Public Sub New(name As String, text As String, defaultCellHeight As Double, defaultFont As Font)
            ' A Nothing font keeps the Times New Roman 10 default.
            Me.Name = name : Me.Text = text : Me.DefaultCellHeight = defaultCellHeight : If defaultFont IsNot Nothing Then Me.DefaultFont = defaultFont
        End Sub
        Public Sub New(name As String, text As String, paperKind As PaperKind, landscape As Boolean, marginLeft As Double, marginTop As Double, marginRight As Double, marginBottom As Double, defaultCellHeight As Double, defaultFont As Font)
            Me.New(name, text, defaultCellHeight, defaultFont)
            Me.PaperKind = paperKind : Me.Landscape = landscape : Me.MarginLeft = marginLeft : Me.MarginTop = marginTop : Me.MarginRight = marginRight : Me.MarginBottom = marginBottom
        End Sub
        Public Sub New(row As DataRow, excCols As String)
            ' The reading is done by the Overridable GetData, so a subclass can change how a row
            ' is read.
            GetData(row, excCols)
        End Sub
        Public Sub New(row As DataRow)
            Me.New(row, "")
        End Sub
        Public Sub New(obj As RptInfo)
            ' Copies each writable public property of RptInfo by reference, so DefaultFont and
            ' CfgRow are shared with obj rather than duplicated. Properties declared only on a
            ' subclass are not copied.
            For Each p In GetType(RptInfo).GetProperties()
                If p.CanWrite Then p.SetValue(Me, p.GetValue(obj, Nothing), Nothing)
            Next
        End Sub

        ''' <summary>Reads the mapped columns of row, except the comma-separated excCols.</summary>
        Public Overridable Sub GetData(row As DataRow, excCols As String)
            ' The row is kept in CfgRow, then every ColMap column present in the table is read
            ' except those in excCols. Example: excCols "khogiay, inngang" leaves PaperKind and
            ' Landscape at their current values.
            CfgRow = row
            ReadCols(row, Cols(row).Except(SplitCols(excCols)))
        End Sub
        ''' <summary>Reads only the comma-separated cols.</summary>
        Public Overridable Sub GetDataFromColumns(row As DataRow, cols As String)
            CfgRow = row
            ' Names in cols that are not in ColMap are ignored, because ReadCols walks ColMap
            ' rather than cols.
            ReadCols(row, SplitCols(cols))
        End Sub
        Public Overridable Sub SetData(row As DataRow, excCols As String)
            ' Writes each mapped property back into the row's existing columns, minus excCols;
            ' columns the table lacks are skipped.
            WriteCols(row, Cols(row).Except(SplitCols(excCols)))
        End Sub
        Public Overridable Sub SetDataToColumns(row As DataRow, cols As String)
            WriteCols(row, SplitCols(cols))
        End Sub
        Public Overridable Function Clone() As Object Implements ICloneable.Clone
            ' Goes through the copy constructor, so the result is a plain RptInfo unless a
            ' subclass overrides Clone.
            Return New RptInfo(Me)
        End Function

        Protected Function Cols(row As DataRow) As IEnumerable(Of String)
            ' Returns the ColMap column names, in ColMap order, that the row's table actually has.
            Return Enumerable.Range(0, ColMap.GetLength(0)).Select(Function(i) ColMap(i, 0)).Where(Function(c) row.Table.Columns.Contains(c))
        End Function
        Protected Shared Function SplitCols(cols As String) As IEnumerable(Of String)
            ' Nothing becomes an empty list; names are lower-cased and trimmed, and blank entries
            ' are dropped. Example: "KhoGiay, ,inngang" gives "khogiay" and "inngang".
            Return If(cols, "").ToLower().Split(","c).Select(Function(c) c.Trim()).Where(Function(c) c <> "")
        End Function
        Private Sub ReadCols(row As DataRow, cols As IEnumerable(Of String))
            For i = 0 To ColMap.GetLength(0) - 1
                Dim c = ColMap(i, 0)
                ' A missing column, an excluded name or DBNull leaves the property at its current
                ' value, so nulls in the database keep the defaults.
                If Not cols.Contains(c) OrElse Not row.Table.Columns.Contains(c) OrElse IsDBNull(row(c)) Then Continue For
                Dim p = GetType(RptInfo).GetProperty(ColMap(i, 1))
                ' Enums are read through CInt and Enum.ToObject, and everything else through
                ' Convert.ChangeType; for example, a decimal letrai becomes a Double. A value that
                ' cannot be converted throws.
                p.SetValue(Me, If(p.PropertyType.IsEnum, [Enum].ToObject(p.PropertyType, CInt(row(c))), Convert.ChangeType(row(c), p.PropertyType)), Nothing)
            Next
        End Sub
        Private Sub WriteCols(row As DataRow, cols As IEnumerable(Of String))
            For i = 0 To ColMap.GetLength(0) - 1
                Dim c = ColMap(i, 0)
                If Not cols.Contains(c) OrElse Not row.Table.Columns.Contains(c) Then Continue For
                Dim v = GetType(RptInfo).GetProperty(ColMap(i, 1)).GetValue(Me, Nothing)
                ' Enums are stored as Integer so that ReadCols can turn them back with CInt.
                row(c) = If(TypeOf v Is [Enum], CInt(v), v)
            Next
        End Sub
    End Class

    ''' <summary>A cell of a template (prtthietlapcell row).</summary>
    Public Class PrtCellInfo
        Public Property RowIndex As Integer
        Public Property ColIndex As Integer
        Public Property BlockNo As Integer
        Public Property ContentArea As ContentAreas = ContentAreas.AreaA
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property CellType As CellTypes = CellTypes.Text
        ''' <summary>
        ''' X, Y, Width and Height are millimetres that DocRenderer multiplies by pixels per
        ''' millimetre. X counts from the left margin; Y is re-based per band by
        ''' PrintHelper.AddBand.
        ''' </summary>
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single = 20
        Public Property Height As Single = 6
        Public Property FontName As String = "Times New Roman"
        ''' <summary>
        ''' Points; DocRenderer converts them to pixels.
        ''' </summary>
        Public Property FontSize As Single = 10
        Public Property FontStyle As FontStyle = FontStyle.Regular
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property Border As Boolean
        Public Property SmartCellConfig As String = ""
        ''' <summary>
        ''' Not in ColMap. It is read from the smartcellexcfg column by the DataRow constructor and
        ''' copied explicitly by the copy constructor, because reflection over properties would miss
        ''' a field.
        ''' </summary>
        Protected _SmartCellExConfig As String = ""

        Protected Shared ReadOnly ColMap As String(,) = {{"rowindex", "RowIndex"}, {"colindex", "ColIndex"}, {"blockno", "BlockNo"}, {"vungin", "ContentArea"}, {"name", "Name"},
            {"text", "Text"}, {"celltype", "CellType"}, {"x", "X"}, {"y", "Y"}, {"width", "Width"}, {"height", "Height"}, {"fontname", "FontName"}, {"fontsize", "FontSize"},
            {"fontstyle", "FontStyle"}, {"alignment", "Alignment"}, {"border", "Border"}, {"smartcellconfig", "SmartCellConfig"}}

        Public Sub New()
        End Sub
        Public Sub New(rowIndex As Integer, colIndex As Integer, blockNo As Integer, contentArea As ContentAreas, name As String)
            Me.RowIndex = rowIndex : Me.ColIndex = colIndex : Me.BlockNo = blockNo : Me.ContentArea = contentArea : Me.Name = name
        End Sub
        Public Sub New(rowIndex As Integer, colIndex As Integer, blockNo As Integer, contentArea As ContentAreas)
            Me.New(rowIndex, colIndex, blockNo, contentArea, "")
        End Sub
        Public Sub New(row As DataRow, excCols As String)
            ' Excluded names are lower-cased and trimmed to match the lower-case ColMap keys.
            Dim exc = If(excCols, "").ToLower().Split(","c).Select(Function(c) c.Trim())
            For i = 0 To ColMap.GetLength(0) - 1
                Dim c = ColMap(i, 0)
                ' Same skip rules as RptInfo.ReadCols: excluded, absent or DBNull columns keep the
                ' property defaults.
                If exc.Contains(c) OrElse Not row.Table.Columns.Contains(c) OrElse IsDBNull(row(c)) Then Continue For
                Dim p = GetType(PrtCellInfo).GetProperty(ColMap(i, 1))
                p.SetValue(Me, If(p.PropertyType.IsEnum, [Enum].ToObject(p.PropertyType, CInt(row(c))), Convert.ChangeType(row(c), p.PropertyType)), Nothing)
            Next
            If row.Table.Columns.Contains("smartcellexcfg") AndAlso Not IsDBNull(row("smartcellexcfg")) Then _SmartCellExConfig = CStr(row("smartcellexcfg"))
        End Sub
        Public Sub New(row As DataRow)
            Me.New(row, "")
        End Sub
        Public Sub New(obj As PrtCellInfo)
            For Each p In GetType(PrtCellInfo).GetProperties()
                ' Copies writable public properties by reference; the protected field is copied
                ' separately below.
                If p.CanWrite Then p.SetValue(Me, p.GetValue(obj, Nothing), Nothing)
            Next
            _SmartCellExConfig = obj._SmartCellExConfig
        End Sub
        Public Sub New(obj As PrtCell)
            ' Builds a new PrtCellInfo from the designer cell's Info, so later changes to the copy
            ' do not reach the designer cell.
            Me.New(obj.Info)
        End Sub
        Public Sub New(rptInfo As RptInfo, area As ContentAreas)
            ContentArea = area
            ' Only the height and the font name and size come from the template; the font style
            ' stays Regular. A Nothing template keeps the class defaults.
            If rptInfo IsNot Nothing Then Height = CSng(rptInfo.DefaultCellHeight) : FontName = rptInfo.DefaultFont.Name : FontSize = rptInfo.DefaultFont.Size
        End Sub
        Public Sub New(rptInfo As RptInfo)
            Me.New(rptInfo, ContentAreas.AreaA)
        End Sub

        Public Overridable Function Copy() As PrtCellInfo
            Return New PrtCellInfo(Me)
        End Function

        ''' <summary>A document cell with this cell's look and the given text.</summary>
        Public Function ToDocumentCell(text As String) As PrtDocumentCell
            ' Border maps to SolidLine_5 on every side; otherwise the style is 0, which
            ' DocRenderer treats as no line.
            Dim b = If(Border, CommonComponents.ContentHelper.CellBorderStyles.SolidLine_5, CType(0, CommonComponents.ContentHelper.CellBorderStyles))
            ' A new Font is created on each call. Y is overwritten afterwards by AddBand with the
            ' cell's position on the page.
            Return New PrtDocumentCell With {.Name = Name, .Text = text, .CellType = CellType, .X = X, .Y = Y, .Width = Width, .Height = Height,
                .Font = New Font(FontName, FontSize, FontStyle), .Alignment = Alignment, .ContentArea = ContentArea, .SmartCellConfig = SmartCellConfig,
                .SmartCellExConfig = _SmartCellExConfig, .BorderLeftStyle = b, .BorderTopStyle = b, .BorderRightStyle = b, .BorderBottomStyle = b}
        End Function
    End Class

    ''' <summary>A template cell on the designer's surface.</summary>
    Public Class PrtCell
        Public Property Info As PrtCellInfo
        Public Sub New(info As PrtCellInfo)
            Me.Info = info
        End Sub
    End Class

    ''' <summary>A template read from the database: its RptInfo, cells and signature slots.</summary>
    Public Class PrtConfig
        Public Property RptInfo As RptInfo
        Public Property Cells As New List(Of PrtCellInfo)
        ''' <summary>
        ''' Not filled by GetPrtConfigDb; stays empty unless a caller adds slots.
        ''' </summary>
        Public Property SignatureConfigs As New List(Of ISignatureConfig)
    End Class

    ''' <summary>Builds documents from templates (prtdmmauin, prtthietlapcell) and data.</summary>
    ''' <remarks>A cell's text may hold {name}: it is replaced by the column name of its region's data row
    ''' (D0: dsTieuDeTren, B0: dsTieuDeBang, B1: one row per row of dsNoiDung, D1: dsTieuDeDuoi), else by the
    ''' parameter name. An image cell whose text is {name} shows images(name) or charts(name).</remarks>
    Public Class PrintHelper
        Private Sub New()
        End Sub

        ''' <summary>The rows of table whose idmauin is idMauIn. The id goes as a parameter where the database is the data
        ''' layer's ConnectData (BtnPrint prints through duLieuLamViec_); IDatabaseAccess takes no parameters.</summary>
        Friend Shared Function BangTheoMauIn(db As CommonComponents.IDatabaseAccess, table As String, idMauIn As Integer, ByRef msg As String) As DataTable
            ' With the data layer's ConnectData, the id goes as an @idmauin Int parameter. Any
            ' other IDatabaseAccess gets the integer concatenated into the where text.
            Dim cd = TryCast(db, LrSystemCore.ConnectData)
            If cd IsNot Nothing Then Return cd.LayBangTheoTenThamSo(table, msg, "idmauin = @idmauin", "idmauin", SqlDbType.Int, idMauIn)
            Return db.GetTableByName(table, "idmauin = " & idMauIn, msg)
        End Function

        Public Shared Function CreateInputDialogKey(keyMauIn As String, idMauIn As Integer, idLoaiMauIn As Integer) As String
            ' Example: ("abc", 12, 1) gives "abc_12_1".
            Return keyMauIn & "_" & idMauIn & "_" & idLoaiMauIn
        End Function

        Public Shared Function GetPrtConfig(idMauIn As Integer, ByRef msg As String) As PrtConfig
            Return GetPrtConfigDb(PrintConfigs.DbHelper, idMauIn, msg)
        End Function

        Public Shared Function GetPrtConfigDb(db As CommonComponents.IDatabaseAccess, idMauIn As Integer, ByRef msg As String) As PrtConfig
            ' Errors return Nothing with msg set: no database, a failed query (msg left non-empty
            ' by the data layer), or no prtdmmauin row. If several rows match, only the first is
            ' used.
            msg = ""
            If db Is Nothing Then msg = "PrintConfigs.DbHelper Nothing." : Return Nothing
            Dim tb = BangTheoMauIn(db, "prtdmmauin", idMauIn, msg)
            If Not String.IsNullOrEmpty(msg) Then Return Nothing
            If tb Is Nothing OrElse tb.Rows.Count = 0 Then msg = "Không tìm thấy mẫu in [" & idMauIn & "]." : Return Nothing
            Dim cfg As New PrtConfig
            ' Creates the configured RptInfoType with the row as its constructor argument; see
            ' PrintConfigs.RptInfoType for what that type must provide.
            cfg.RptInfo = CType(Activator.CreateInstance(If(PrintConfigs.RptInfoType, GetType(RptInfo)), tb.Rows(0)), RptInfo)
            Dim tbCell = BangTheoMauIn(db, "prtthietlapcell", idMauIn, msg)
            If Not String.IsNullOrEmpty(msg) Then Return Nothing
            ' A Nothing cells table yields a template with no cells rather than an error.
            If tbCell IsNot Nothing Then
                For Each r As DataRow In tbCell.Rows
                    cfg.Cells.Add(CType(Activator.CreateInstance(If(PrintConfigs.PrtCellInfoType, GetType(PrtCellInfo)), r), PrtCellInfo))
                Next
            End If
            Return cfg
        End Function

        Public Shared Function Print(idMauIn As Integer, dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
            ' Each Print overload routes to PrintDb with PrintConfigs.DbHelper, passing Nothing
            ' for whatever it omits. With no data sets, every {name} can only come from dicParams.
            Return PrintDb(PrintConfigs.DbHelper, idMauIn, Nothing, Nothing, Nothing, Nothing, Nothing, dicParams, dicImages, dicCharts, msg)
        End Function
        Public Shared Function Print(idMauIn As Integer, dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                     dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
            Return PrintDb(PrintConfigs.DbHelper, idMauIn, Nothing, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts, msg)
        End Function
        Public Shared Function Print(idMauIn As Integer, paperOutInfo As PrintPaperInfo, dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                     dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
            Return PrintDb(PrintConfigs.DbHelper, idMauIn, paperOutInfo, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, Nothing, msg)
        End Function
        Public Shared Function Print(idMauIn As Integer, paperOutInfo As PrintPaperInfo, dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                     dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
            Return PrintDb(PrintConfigs.DbHelper, idMauIn, paperOutInfo, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts, msg)
        End Function
        Public Shared Function PrintDb(db As Object, idMauIn As Integer, dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                       dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
            Return PrintDb(db, idMauIn, Nothing, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts, msg)
        End Function
        Public Shared Function PrintDb(db As Object, idMauIn As Integer, paperOutInfo As PrintPaperInfo, dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                       dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
            Return PrintDb(db, idMauIn, paperOutInfo, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, Nothing, msg)
        End Function

        ''' <summary>Reads template idMauIn from db and fills it; Nothing with msg set on error.</summary>
        Public Shared Function PrintDb(db As Object, idMauIn As Integer, paperOutInfo As PrintPaperInfo, dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                       dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
            ' db is taken as Object; anything that is not an IDatabaseAccess becomes Nothing and
            ' ends with the "PrintConfigs.DbHelper Nothing." message.
            Dim cfg = GetPrtConfigDb(TryCast(db, CommonComponents.IDatabaseAccess), idMauIn, msg)
            If cfg Is Nothing Then Return Nothing
            Return Fill(cfg, paperOutInfo, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts)
        End Function

        ''' <summary>Fills a template: D0, B0, one B1 band per content row, D1, breaking pages when the inner height is used up (B0 repeats on each page).</summary>
        Public Shared Function Fill(cfg As PrtConfig, paperOutInfo As PrintPaperInfo, dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                    dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image)) As PrtDocument
            Dim ri = cfg.RptInfo
            Dim doc As New PrtDocument With {.Name = "Prt_" & ri.Id, .Text = ri.Text, .DefaultCellHeight = CSng(ri.DefaultCellHeight)}
            ' paperOutInfo is used as passed. CalculateData is called only on the paper built from
            ' the template, before InnerHeight is read below.
            If paperOutInfo IsNot Nothing Then
                doc.PaperInfo = paperOutInfo
            Else
                doc.PaperInfo = New PrintPaperInfo With {.PaperKind = ri.PaperKind, .Landscape = ri.Landscape, .CustomPaperWidth = ri.CustomPaperWidth, .CustomPaperHeight = ri.CustomPaperHeight,
                    .Margin = New CommonComponents.ContentHelper.PageMargins(ri.MarginLeft, ri.MarginTop, ri.MarginRight, ri.MarginBottom)}
                doc.PaperInfo.CalculateData()
            End If
            If dicParams IsNot Nothing Then
                ' An entry with the same key overwrites an earlier one.
                For Each kv In dicParams : doc.Parameters(kv.Key) = kv.Value : Next
            End If
            If dicImages IsNot Nothing Then
                For Each kv In dicImages : doc.Images(kv.Key) = kv.Value : Next
            End If
            If dicCharts IsNot Nothing Then
                ' Charts share doc.Images with images and are added after them, so a chart
                ' replaces an image with the same key.
                For Each kv In dicCharts : doc.Images(kv.Key) = kv.Value : Next
            End If

            ' Filters the template's cells by area; it runs again on every newPage call.
            Dim cellsOf = Function(a As ContentAreas) cfg.Cells.Where(Function(c) c.ContentArea = a).ToList()
            ' Only the first row of the first table feeds the single-row bands. When that row is
            ' absent the result is Nothing, so their {name} placeholders fall back to parameters.
            Dim firstRow = Function(ds As DataSet) As DataRow
                               If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return Nothing
                               Return ds.Tables(0).Rows(0)
                           End Function
            Dim innerH = doc.PaperInfo.InnerHeight
            Dim page As PrtDocumentPage = Nothing, y As Single = 0
            Dim header = cellsOf(ContentAreas.AreaB), body = cellsOf(ContentAreas.AreaC)
            ' Starts a page with y back at 0 and fills HeaderArea and FooterArea into their own
            ' row lists with no data row. Those bands take parameters only and never move y.
            Dim newPage = Sub()
                              page = doc.AddPage() : y = 0
                              AddBand(page, cellsOf(ContentAreas.HeaderArea), RowLocations.Header, 0, Nothing, doc, page.HeaderRows)
                              AddBand(page, cellsOf(ContentAreas.FooterArea), RowLocations.Footer, 0, Nothing, doc, page.FooterRows)
                          End Sub
            newPage()
            ' D0 is placed only on the first page; B0 follows it and is repeated after each page
            ' break.
            y += AddBand(page, cellsOf(ContentAreas.AreaA), RowLocations.D0, y, firstRow(dsTieuDeTren), doc, page.Rows)
            y += AddBand(page, header, RowLocations.B0, y, firstRow(dsTieuDeBang), doc, page.Rows)
            ' There are three cases. A content table gives one B1 band per row. No dsNoiDung at
            ' all, with B1 cells present, gives one band with no data (parameters only). A
            ' dsNoiDung without tables, or no dsNoiDung and no B1 cells, gives no bands.
            Dim bodyRows As IEnumerable(Of DataRow) = If(dsNoiDung Is Nothing OrElse dsNoiDung.Tables.Count = 0, If(body.Count > 0 AndAlso dsNoiDung Is Nothing, {CType(Nothing, DataRow)}, {}), dsNoiDung.Tables(0).Rows.Cast(Of DataRow)())
            ' All B1 bands have the same height, taken once from the template.
            Dim bandH = BandHeight(body)
            For Each r In bodyRows
                ' Breaks when the next band would pass the inner height, but never on an empty
                ' page, so a band taller than the page is placed and overflows instead of looping.
                ' Example: innerH 277, y 270 and bandH 8 give 278 > 277, so a new page starts and
                ' B0 is repeated before the row.
                If y + bandH > innerH AndAlso y > 0 Then
                    newPage()
                    y += AddBand(page, header, RowLocations.B0, y, firstRow(dsTieuDeBang), doc, page.Rows)
                End If
                y += AddBand(page, body, RowLocations.B1, y, r, doc, page.Rows)
            Next
            Dim footer = cellsOf(ContentAreas.AreaD)
            ' D1 follows the last band where it fits and moves to a new page when it does not; it
            ' is not pinned to the page bottom.
            If y + BandHeight(footer) > innerH AndAlso y > 0 Then newPage()
            AddBand(page, footer, RowLocations.D1, y, firstRow(dsTieuDeDuoi), doc, page.Rows)
            Return doc
        End Function

        Private Shared Function BandHeight(cells As List(Of PrtCellInfo)) As Single
            If cells.Count = 0 Then Return 0
            ' Measures from the top of the highest cell to the bottom of the lowest. Example:
            ' cells at Y 50 with height 6 and Y 56 with height 8 give 64 - 50 = 14.
            Return cells.Max(Function(c) c.Y + c.Height) - cells.Min(Function(c) c.Y)
        End Function

        ''' <summary>Adds the cells of one band (grouped in rows by RowIndex) at offset y; returns the band's height.</summary>
        Private Shared Function AddBand(page As PrtDocumentPage, cells As List(Of PrtCellInfo), loc As RowLocations, y As Single, data As DataRow, doc As PrtDocument, target As List(Of PrtDocumentRow)) As Single
            ' An empty band adds no rows and takes no height.
            If cells.Count = 0 Then Return 0
            ' top re-bases the band so its highest cell lands exactly at y; X is kept from the
            ' template.
            Dim top = cells.Min(Function(c) c.Y)
            ' Makes one document row per RowIndex, with rows in ascending RowIndex and cells in
            ' ascending ColIndex.
            For Each grp In cells.GroupBy(Function(c) c.RowIndex).OrderBy(Function(g) g.Key)
                Dim row As New PrtDocumentRow(loc)
                For Each ci In grp.OrderBy(Function(c) c.ColIndex)
                    Dim cell = ci.ToDocumentCell(FillText(ci.Text, data, doc.Parameters))
                    cell.Y = ci.Y - top + y
                    cell.Document = doc
                    If ci.CellType = CellTypes.Image Then
                        ' The key is the template text without braces or spaces; for example,
                        ' "{logo}" gives "logo". It is looked up in doc.Images, which also holds
                        ' charts. Without a match the cell keeps its filled text.
                        Dim key = ci.Text.Trim("{"c, "}"c, " "c)
                        If doc.Images.ContainsKey(key) Then cell.Image = doc.Images(key) : cell.Text = ""
                    End If
                    row.Add(cell)
                Next
                target.Add(row)
            Next
            Return BandHeight(cells)
        End Function

        ''' <summary>Replaces each {name} of text by data(name) when data has that column, else by params(name); unknown names stay.</summary>
        Public Shared Function FillText(text As String, data As DataRow, params As Dictionary(Of String, Object)) As String
            ' Nothing or empty text gives "".
            If String.IsNullOrEmpty(text) Then Return ""
            ' Matches innermost braces with at least one character between them; the name inside
            ' is trimmed.
            Return System.Text.RegularExpressions.Regex.Replace(text, "\{([^{}]+)\}",
                Function(m)
                    Dim key = m.Groups(1).Value.Trim()
                    ' A data column wins over a parameter of the same name. Parameters are matched
                    ' ignoring case.
                    If data IsNot Nothing AndAlso data.Table.Columns.Contains(key) Then Return FormatValue(data(key))
                    If params IsNot Nothing Then
                        Dim k = params.Keys.FirstOrDefault(Function(x) String.Equals(x, key, StringComparison.OrdinalIgnoreCase))
                        If k IsNot Nothing Then Return FormatValue(params(k))
                    End If
                    ' Unknown names stay as written, braces included. Example: "{a} / {b}" with
                    ' column a = 5 and no b gives "5 / {b}".
                    Return m.Value
                End Function)
        End Function

        Private Shared Function FormatValue(v As Object) As String
            ' Nothing and DBNull become "".
            If v Is Nothing OrElse IsDBNull(v) Then Return ""
            ' Dates show day, month and year only; the time of day is dropped.
            If TypeOf v Is DateTime Then Return CDate(v).ToString("dd/MM/yyyy")
            ' Decimal and Double get group separators and at most two decimals, in the current
            ' culture. For example, 1234.567 gives "1,234.57" where the comma groups digits and
            ' the point marks decimals. Other numeric types fall through to ToString.
            If TypeOf v Is Decimal OrElse TypeOf v Is Double Then Return CDec(v).ToString("#,##0.##")
            Return v.ToString()
        End Function
    End Class
End Namespace
