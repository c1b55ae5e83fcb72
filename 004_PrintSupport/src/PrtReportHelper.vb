' Static entry points for the print module. They render the print configuration chosen by idMauIn
' into PrtDocument objects and bridge to the LrSystemCore.clsPrint object used by older callers.
' They also export clsPrint, DataTable or DataGridView content to Excel or PDF, and create the
' module's database objects and lookup rows. Every print call runs LoadTlMacDinhPrt before handing
' off to PrintHelper, and the two clsPrint-returning calls run InitAgents before that. Exports of
' clsPrint arrays go through one merge step that turns them into a single PrtDocument, which
' ExcelHelper or PDFHelper then writes. Database setup reads XML scripts, picks CREATE or ALTER
' for each object, splits the script on a {GO} marker and runs each piece through DboAgent.
Imports CommonPrint

Public Class PrtReportHelper
    ''' <summary>
    ''' Private so the class cannot be instantiated; every member is Shared and called through the
    ''' class name.
    ''' </summary>
    Private Sub New()
    End Sub

#Region "In"

    ''' <summary>
    ''' In ra PrtDocument, load dl từ db.
    ''' </summary>
    Public Shared Function PrintPrtDb(db As CommonComponents.IDatabaseAccess, idMauIn As Integer, paperOutInfo As PrintPaperInfo,
                                      dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                      dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
        ' LoadTlMacDinhPrt must run before PrintHelper reads the configuration. This overload
        ' hands the database access object to PrintHelper.PrintDb and passes Nothing for charts.
        ' Errors come back through the ByRef msg rather than as the return value alone.
        LoadTlMacDinhPrt()

        Return PrintHelper.PrintDb(db, idMauIn, paperOutInfo, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, Nothing, msg)
    End Function

    ''' <summary>
    ''' In ra PrtDocument, dl được truyền vào.
    ''' </summary>
    Public Shared Function PrintPrt(idMauIn As Integer, paperOutInfo As PrintPaperInfo,
                                      dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                      dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
        ' Same order of steps as PrintPrtDb, but PrintHelper.Print gets no database object, only
        ' the DataSets, parameters and images given here. No chart dictionary is passed.
        LoadTlMacDinhPrt()
        Return PrintHelper.Print(idMauIn, paperOutInfo, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, msg)
    End Function

    ''' <summary>
    ''' In ra PrtDocument, load dl từ db.
    ''' </summary>
    ''' <param name="dicCharts">Đối tượng ống xả tạo từ các DataSet và XtraChart đã được nạp dữ liệu tương ứng. Key là {KeyMauIn};{IdMauIn};{TenThuNgan}</param>
    Public Shared Function PrintPrtDb(db As CommonComponents.IDatabaseAccess, idMauIn As Integer, paperOutInfo As PrintPaperInfo,
                                      dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                      dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
        ' Differs from the first PrintPrtDb only in forwarding dicCharts instead of Nothing, so
        ' chart images supplied by the caller reach PrintHelper.PrintDb.
        LoadTlMacDinhPrt()

        Return PrintHelper.PrintDb(db, idMauIn, paperOutInfo, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts, msg)
    End Function

    ''' <summary>
    ''' In ra PrtDocument, dl được truyền vào.
    ''' </summary>
    ''' <param name="dicCharts">Đối tượng ống xả tạo từ các DataSet và XtraChart đã được nạp dữ liệu tương ứng. Key là {KeyMauIn};{IdMauIn};{TenThuNgan}</param>
    Public Shared Function PrintPrt(idMauIn As Integer, paperOutInfo As PrintPaperInfo,
                                      dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                      dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image), ByRef msg As String) As PrtDocument
        ' Chart-aware counterpart of the first PrintPrt; it reaches the PrintHelper.Print overload
        ' that also takes dicCharts.
        LoadTlMacDinhPrt()
        Return PrintHelper.Print(idMauIn, paperOutInfo, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts, msg)
    End Function

    ''' <summary>
    ''' In ra PrtDocument, load dl từ db.
    ''' </summary>
    ''' <param name="dicCharts">Đối tượng ống xả tạo từ các DataSet và XtraChart đã được nạp dữ liệu tương ứng. Key là {KeyMauIn};{IdMauIn};{TenThuNgan}</param>
    Public Shared Function PrintPrtDb(db As CommonComponents.IDatabaseAccess, idMauIn As Integer,
                                      dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                      dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image),
                                      ByRef msg As String) As PrtDocument
        ' No PrintPaperInfo is passed here, so PrintHelper.PrintDb is called through its overload
        ' without paper information.
        LoadTlMacDinhPrt()
        Return PrintHelper.PrintDb(db, idMauIn, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts, msg)
    End Function

    ''' <summary>
    ''' In ra PrtDocument, dl được truyền vào.
    ''' </summary>
    ''' <param name="dicCharts">Đối tượng ống xả tạo từ các DataSet và XtraChart đã được nạp dữ liệu tương ứng. Key là {KeyMauIn};{IdMauIn};{TenThuNgan}</param>
    Public Shared Function PrintPrt(idMauIn As Integer, dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet,
                                    dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image),
                                    ByRef msg As String) As PrtDocument
        ' Like the overload above, but without paper information, so the PrintHelper.Print
        ' overload without PrintPaperInfo is used.
        LoadTlMacDinhPrt()
        Return PrintHelper.Print(idMauIn, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts, msg)
    End Function

    ''' <summary>
    ''' In rp (tương thích phiên bản cũ), trả về đối tượng LrSystem.clsPrint.
    ''' </summary>
    ''' <param name="dicCharts">Đối tượng ống xả tạo từ các DataSet và XtraChart đã được nạp dữ liệu tương ứng. Key là {KeyMauIn};{IdMauIn};{TenThuNgan}</param>
    Public Shared Function PrintPrtReport(idMauIn As Integer, _
                                          dicParams As Dictionary(Of String, Object), ByVal dicImages As Dictionary(Of String, Image), ByVal dicCharts As Dictionary(Of String, Image), ByRef msg As String) As LrSystemCore.clsPrint
        ' The order matters: InitAgents first, then LoadTlMacDinhPrt, then GetPrtConfig reads the
        ' configuration for idMauIn. If GetPrtConfig writes anything into msg, the method returns
        ' Nothing before any clsPrint is created.
        InitAgents()
        LoadTlMacDinhPrt()
        Dim rp = PrintHelper.GetPrtConfig(idMauIn, msg)
        If Not String.IsNullOrEmpty(msg) Then Return Nothing
        Dim rpInfo = rp.RptInfo
        ' The clsPrint is named "Prt_" plus the id, so idMauIn 15 gives "Prt_15", and its first
        ' caption is the configuration's Text.
        Dim clsprint = New LrSystemCore.clsPrint("Prt_" & idMauIn, Nothing, rpInfo.Text)
        ' Applies the configuration's page setup to clsprint: paper kind, orientation, the four
        ' margins and the custom width and height. The KhoGiay, InNgang, Rong, Cao, margin and
        ' inner-size properties below are read after this call.
        clsprint.NapTrangIn(0, 0, 1, 0, 1, rpInfo.PaperKind, rpInfo.Landscape, rpInfo.MarginLeft, rpInfo.MarginTop, rpInfo.MarginRight, rpInfo.MarginBottom, 6!, 0, , , rpInfo.CustomPaperWidth, rpInfo.CustomPaperHeight, _
                                  LrSystemCore.clsPrint.TypeLoad.LoadDixBandDoc, True, LrSystemCore.clsPrint.TypeLoad.LoadDixBandDb, False)
        ' paperOutInfo copies clsprint's page values. For a Custom paper kind the custom size
        ' comes from clsprint's Rong and Cao; for any other kind it comes from the configuration's
        ' CustomPaperWidth and CustomPaperHeight.
        Dim paperOutInfo = New PrintPaperInfo()
        paperOutInfo.PaperKind = clsprint.KhoGiay
        paperOutInfo.Landscape = clsprint.InNgang
        If clsprint.KhoGiay = Printing.PaperKind.Custom Then
            paperOutInfo.CustomPaperWidth = clsprint.Rong
            paperOutInfo.CustomPaperHeight = clsprint.Cao
        Else
            paperOutInfo.CustomPaperWidth = rpInfo.CustomPaperWidth
            paperOutInfo.CustomPaperHeight = rpInfo.CustomPaperHeight
        End If
        paperOutInfo.Margin = New CommonComponents.ContentHelper.PageMargins(clsprint.LeTrai, clsprint.LeTren, clsprint.LePhai, clsprint.LeDuoi)
        paperOutInfo.PaperWidth = clsprint.Rong
        paperOutInfo.PaperHeight = clsprint.Cao
        paperOutInfo.InnerWidth = clsprint.RongTrong
        paperOutInfo.InnerHeight = clsprint.CaoTrong

        ' This PrintHelper.Print overload gets no DataSets, only parameters, images and charts.
        ' Any error text in msg makes the method return Nothing. Otherwise PrtDocumentConverter
        ' writes the rendered document into clsprint.
        Dim prtDoc = PrintHelper.Print(idMauIn, dicParams, dicImages, dicCharts, msg)
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then Return Nothing
        PrtDocumentConverter.PrintDocumentToClsPrint(prtDoc, clsprint)
        ' The caption source is trimmed and everything up to and including the first "#" is
        ' dropped. For example, "A#Report" becomes "Report" and "A#B#C" becomes "B#C"; text
        ' without "#" is kept whole.
        Dim txtRp As String = LrSystemCore.ModPrirenorSys.IsNullOrEmpty(rpInfo.Text, rpInfo.Name).Trim
        If txtRp.Contains("#") Then
            txtRp = txtRp.Substring(txtRp.IndexOf("#") + 1)
        End If
        If clsprint Is Nothing Then
            If LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then msg = "Mẫu in [" & txtRp & " - " & idMauIn & "] không có dữ liệu để in."
        Else
            ' The final caption is "In " followed by that text, for example "In Report". A message
            ' set at any earlier step makes the method return Nothing instead of clsprint.
            If Not clsprint Is Nothing Then clsprint.Text = "In " & txtRp
        End If
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then Return Nothing
        Return clsprint
    End Function

    ''' <summary>
    ''' In ra PrtDocument, dl được truyền vào. In rp (tương thích phiên bản cũ), trả về đối tượng LrSystem.clsPrint.
    ''' </summary>
    ''' <param name="dicCharts">Đối tượng ống xả tạo từ các DataSet và XtraChart đã được nạp dữ liệu tương ứng. Key là {KeyMauIn};{IdMauIn};{TenThuNgan}</param>
    Public Shared Function Print(idMauIn As Integer, _
                                          dsTieuDeTren As DataSet, dsTieuDeBang As DataSet, dsNoiDung As DataSet, dsTieuDeDuoi As DataSet, _
                                          dicParams As Dictionary(Of String, Object), dicImages As Dictionary(Of String, Image), dicCharts As Dictionary(Of String, Image), ByRef msg As String) As LrSystemCore.clsPrint
        ' Same sequence as PrintPrtReport, with two differences: the four DataSets are forwarded
        ' to PrintHelper.Print, and the caption is taken from rpInfo.Text alone.
        InitAgents()
        LoadTlMacDinhPrt()
        Dim rp = PrintHelper.GetPrtConfig(idMauIn, msg)
        If Not String.IsNullOrEmpty(msg) Then Return Nothing
        Dim rpInfo = rp.RptInfo
        ' The object name follows the same "Prt_" plus id rule, for example "Prt_7" for idMauIn 7.
        Dim clsprint = New LrSystemCore.clsPrint("Prt_" & idMauIn, Nothing, rpInfo.Text)
        clsprint.NapTrangIn(0, 0, 1, 0, 1, rpInfo.PaperKind, rpInfo.Landscape, rpInfo.MarginLeft, rpInfo.MarginTop, rpInfo.MarginRight, rpInfo.MarginBottom, 6!, 0, , , rpInfo.CustomPaperWidth, rpInfo.CustomPaperHeight, _
                                  LrSystemCore.clsPrint.TypeLoad.LoadDixBandDoc, True, LrSystemCore.clsPrint.TypeLoad.LoadDixBandDb, False)
        Dim paperOutInfo = New PrintPaperInfo()
        paperOutInfo.PaperKind = clsprint.KhoGiay
        paperOutInfo.Landscape = clsprint.InNgang
        ' As in PrintPrtReport, only a Custom paper kind takes its custom size from clsprint;
        ' other kinds keep the configuration's values.
        If clsprint.KhoGiay = Printing.PaperKind.Custom Then
            paperOutInfo.CustomPaperWidth = clsprint.Rong
            paperOutInfo.CustomPaperHeight = clsprint.Cao
        Else
            paperOutInfo.CustomPaperWidth = rpInfo.CustomPaperWidth
            paperOutInfo.CustomPaperHeight = rpInfo.CustomPaperHeight
        End If
        paperOutInfo.Margin = New CommonComponents.ContentHelper.PageMargins(clsprint.LeTrai, clsprint.LeTren, clsprint.LePhai, clsprint.LeDuoi)
        paperOutInfo.PaperWidth = clsprint.Rong
        paperOutInfo.PaperHeight = clsprint.Cao
        paperOutInfo.InnerWidth = clsprint.RongTrong
        paperOutInfo.InnerHeight = clsprint.CaoTrong

        Dim prtDoc = PrintHelper.Print(idMauIn, dsTieuDeTren, dsTieuDeBang, dsNoiDung, dsTieuDeDuoi, dicParams, dicImages, dicCharts, msg)
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then Return Nothing
        PrtDocumentConverter.PrintDocumentToClsPrint(prtDoc, clsprint)
        ' Trim is called on rpInfo.Text directly, so this path needs a non-null Text in the
        ' configuration. The "#" prefix is then cut the same way as above.
        Dim txtRp As String = rpInfo.Text.Trim
        If txtRp.Contains("#") Then
            txtRp = txtRp.Substring(txtRp.IndexOf("#") + 1)
        End If

        If clsprint Is Nothing Then
            If LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then msg = "Mẫu in [" & txtRp & " - " & idMauIn & "] không có dữ liệu để in."
        Else
            If Not clsprint Is Nothing Then clsprint.Text = "In " & txtRp
        End If
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) Then Return Nothing
        Return clsprint
    End Function

#End Region

#Region "Input"

    ''' <summary>
    ''' Mở form nhập liệu (thiết kế dl cho mẫu in).
    ''' </summary>
    Public Shared Function ShowInputDesigner(info As CommonInput.ShowInputDesignerInfo, owner As System.Windows.Forms.IWin32Window) As DialogResult
        ' Pass-through to DynVelvaZaHelper; the form's DialogResult is returned unchanged to the
        ' caller.
        Return DynVelvaZaHelper.ShowInputDesigner(info, owner)
    End Function

    ''' <summary>
    ''' Mở form nhập liệu (thiết kế dl cho mẫu in).
    ''' </summary>
    Public Shared Function ShowInputDesigner(keyInput As String, idForm As Integer, idMauIn As Integer, idLoaiMauIn As Integer, params As Dictionary(Of String, Object), images As Dictionary(Of String, Image), smartObjectNames As Dictionary(Of String, String), keyData As String, subKeyData As String, owner As System.Windows.Forms.IWin32Window) As DialogResult
        ' Opens the same designer from loose arguments instead of a ShowInputDesignerInfo object;
        ' every argument is forwarded in the same order.
        Return DynVelvaZaHelper.ShowInputDesigner(keyInput, idForm, idMauIn, idLoaiMauIn, params, images, smartObjectNames, keyData, subKeyData, owner)
    End Function

    ''' <summary>
    ''' Mở form tạo bộ 3 kho dữ liệu nhập liệu.
    ''' </summary>
    Public Shared Function ShowInputManager(info As CommonInput.ShowInputManagerInfo, owner As System.Windows.Forms.IWin32Window) As DialogResult
        ' Pass-through to DynVelvaZaHelper.ShowInputManager; the DialogResult is returned as is.
        Return DynVelvaZaHelper.ShowInputManager(info, owner)
    End Function
    ''' <summary>
    ''' Mở form tạo bộ 3 kho dữ liệu nhập liệu.
    ''' </summary>
    Public Shared Function ShowInputManager(keyInput As String, idForm As Integer, idMauIn As Integer, idLoaiMauIn As Integer, params As Dictionary(Of String, Object), images As Dictionary(Of String, Image), smartObjectNames As Dictionary(Of String, String), keyData As String, subKeyData As String, owner As System.Windows.Forms.IWin32Window) As DialogResult
        ' Loose-argument form of the manager call, forwarded unchanged in the same order.
        Return DynVelvaZaHelper.ShowInputManager(keyInput, idForm, idMauIn, idLoaiMauIn, params, images, smartObjectNames, keyData, subKeyData, owner)
    End Function

#End Region

#Region "Config"

    ''' <summary>
    ''' Delegates to PrintHelper, which builds the key from keyMauIn, idMauIn and idLoaiMauIn. The
    ''' same inputs give the same key that PrintHelper produces elsewhere.
    ''' </summary>
    Public Shared Function CreateInputDialogKey(keyMauIn As String, idMauIn As Integer, idLoaiMauIn As Integer) As String
        Return PrintHelper.CreateInputDialogKey(keyMauIn, idMauIn, idLoaiMauIn)
    End Function

#End Region

#Region "Print Core"

    ''' <summary>
    ''' Hàm chuyển ts Rp thành Rpt (LrSystemCore.clsPrint)
    ''' </summary>
    Public Shared Function ClsPrintToPrtDocument(arRpt() As LrSystemCore.clsPrint) As PrtDocument
        ' Nothing entries are skipped, so they produce no pages and take no block number. An empty
        ' array, or one holding only Nothing, returns an empty PrtDocument.
        Dim lsPrtDoc As New List(Of PrtDocument)
        For Each rpt In arRpt
            If rpt Is Nothing Then Continue For
            Dim prtDoc = PrtDocumentConverter.ClsPrintToPrintDocument(rpt)
            lsPrtDoc.Add(prtDoc)
        Next
        Dim docCombine = New PrtDocument()

        Dim _prvPages() As PrtDocumentCell = Nothing

        Dim i As Integer = 0
        For Each prtDoc In lsPrtDoc
            ' The first converted document's PaperInfo becomes the paper setup of the merged
            ' document.
            If i = 0 Then docCombine.PaperInfo = prtDoc.PaperInfo
            ' Every cell on every page of this document is tagged with the document's position
            ' among the converted ones. For input {A, Nothing, B}, the cells of A get
            ' ContentBlockNo 0 and those of B get 1.
            _prvPages = prtDoc.Pages.SelectMany(Function(p) p.Rows.SelectMany(Function(r) r.Cells.ToArray)).ToArray
            For Each c In _prvPages
                c.ContentBlockNo = i
            Next
            ' IsNot compares references, so this runs whenever a document's PaperInfo is a
            ' different object from the first one's, even if the values are equal. Pages with no
            ' CustomPaperInfo of their own get their document's PaperInfo, so they keep their
            ' original paper setup under the merged document. Pages that already have one are left
            ' as they are.
            If prtDoc.PaperInfo IsNot docCombine.PaperInfo Then
                For Each p As PrtDocumentPage In prtDoc
                    If p.CustomPaperInfo IsNot Nothing Then Continue For
                    p.CustomPaperInfo = prtDoc.PaperInfo
                Next
            End If
            ' Pages are appended in input order, so the merged page order follows the array order.
            docCombine.Pages.AddRange(prtDoc.Pages)
            i += 1
        Next

        Return docCombine
    End Function

    ''' <summary>
    ''' Hàm chuyển ts Rpt thành Rp (LrSystemCore.clsPrint)
    ''' </summary>
    Public Shared Function ClsPrintToPrtDocument(ByVal rpt As LrSystemCore.clsPrint) As PrtDocument
        ' A Nothing report gives an empty PrtDocument instead of an exception. Otherwise the
        ' report is wrapped in a one-element array so the merge path above handles it.
        If rpt Is Nothing Then Return New PrtDocument()
        Return ClsPrintToPrtDocument(New LrSystemCore.clsPrint() {rpt})
    End Function

#End Region

#Region "Export Excel"

    ''' <summary>
    ''' Xuất Rpt ra file excel.
    ''' </summary>
    Public Shared Sub ExportExcel(ByVal arRpt() As LrSystemCore.clsPrint, ByVal path As String, ByVal settings As XLSXExportSettings)
        ' Nothing or an empty array throws. When settings is Nothing, defaults are created, and
        ' with more than one report each report goes to its own sheet. Settings supplied by the
        ' caller are used exactly as given, even for several reports.
        If arRpt Is Nothing OrElse arRpt.Count = 0 Then Throw New Exception("Không có ClsPrint nào được truyền vào để xuất Excel.")
        If settings Is Nothing Then
            settings = New XLSXExportSettings()
            If arRpt.Count > 1 Then
                settings.SplitSheets = XLSXSplitSheetOptions.OnePrintToOneSheet
            End If
        End If

        ' InitAgents runs before conversion and export, after the argument checks, so an invalid
        ' call throws without touching the agents.
        InitAgents()
        Dim prtDoc = ClsPrintToPrtDocument(arRpt)
        ExcelHelper.ExportExcel(prtDoc, path, settings)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file excel.
    ''' </summary>
    Public Shared Sub ExportExcel(ByVal arRpt() As LrSystemCore.clsPrint, ByVal path As String)
        ' Passing Nothing lets the overload above choose the default settings, including the
        ' one-sheet-per-report split for several reports.
        ExportExcel(arRpt, path, Nothing)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file excel.
    ''' </summary>
    Public Shared Sub ExportExcel(ByVal rpt As LrSystemCore.clsPrint, ByVal path As String, ByVal settings As XLSXExportSettings)
        ' A Nothing report throws here instead of producing an empty workbook; otherwise it
        ' becomes a one-element array.
        If rpt Is Nothing Then Throw New Exception("ClsPrint Nothing.")
        ExportExcel(New LrSystemCore.clsPrint() {rpt}, path, settings)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file excel.
    ''' </summary>
    Public Shared Sub ExportExcel(ByVal rpt As LrSystemCore.clsPrint, ByVal path As String)
        ' Nothing for settings again means the defaults are built in the array overload.
        ExportExcel(rpt, path, Nothing)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file excel, hiện dlg chọn file.
    ''' </summary>
    Public Shared Sub ExportExcelDialog(ByVal arRpt() As LrSystemCore.clsPrint)
        ' The merged document is built before the dialog so that its display text can name the
        ' default file. Every character that is invalid in a file name becomes a space, so a
        ' display text of "A/B" gives "A B.xlsx".
        If arRpt Is Nothing OrElse arRpt.Count = 0 Then Throw New Exception("Không có ClsPrint nào được truyền vào để xuất Excel.")

        Dim prtDoc = ClsPrintToPrtDocument(arRpt)

        Dim defaultFileName = prtDoc.GetDisplayText() & ".xlsx"
        Dim invalidPathChars = IO.Path.GetInvalidFileNameChars
        For Each ic As Char In invalidPathChars
            If defaultFileName.Contains(ic) Then defaultFileName = defaultFileName.Replace(ic, " "c)
        Next

        Dim settings As XLSXExportSettings = Nothing
        Dim f As New frmXLSXExportSettings(defaultFileName)
        ' MoDialogChonFile is attached to the form's Shown event, so it runs as soon as the form
        ' is first displayed.
        AddHandler f.Shown, AddressOf f.MoDialogChonFile
        ' Only an OK result exports. The FileName chosen in the form replaces the suggested name,
        ' and the form's settings are used for the export. On cancel, the code goes straight to
        ' disposing the form and resetting the cursor.
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            defaultFileName = f.FileName
            settings = f.GetXLSXExportSettings

            InitAgents()
            LrSystemCore.ModPrirenorSys.SetCursor(Cursors.WaitCursor)

            ' The stopwatch times only the ExcelHelper call. The elapsed milliseconds are
            ' formatted with N2, so 1234 shows as "1,234.00" under an en-US culture.
            Dim sw As New Stopwatch
            sw.Start()

            ExcelHelper.ExportExcel(prtDoc, defaultFileName, settings)

            sw.Stop()

            If MessageBox.Show("Export thành công!!! (Time: " & sw.ElapsedMilliseconds.ToString("N2") & "ms)" & vbCrLf _
                               & "Bạn có muốn mở file vừa được Export?", "Export Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                ' Process.Start with a file path opens the file in the program associated with its
                ' extension.
                Process.Start(defaultFileName)
            End If
        End If
        f.Dispose()

        ' The cursor is reset on both the OK path and the cancel path.
        LrSystemCore.ModPrirenorSys.SetCursor(Nothing)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file excel, hiện dlg chọn file.
    ''' </summary>
    Public Shared Sub ExportExcelDialog(ByVal rpt As LrSystemCore.clsPrint)
        ' Nothing throws instead of opening the dialog; a single report is wrapped into a
        ' one-element array.
        If rpt Is Nothing Then Throw New Exception("ClsPrint Nothing.")
        ExportExcelDialog(New LrSystemCore.clsPrint() {rpt})
    End Sub

    ''' <summary>
    ''' Xuất ts ra file excel.
    ''' </summary>
    Public Shared Sub ExportExcel(ByVal tb As DataTable, ByVal path As String)
        ' InitAgents runs first, as in the report export; ExcelHelper receives only the table and
        ' the path.
        InitAgents()
        ExcelHelper.ExportExcel(tb, path)
    End Sub

    ''' <summary>
    ''' Xuất ts ra file excel, hiện dlg chọn file.
    ''' </summary>
    Public Shared Sub ExportExcelDialog(ByVal tb As DataTable)
        ' With this fixed default name, the invalid-character loop leaves it unchanged; the file
        ' chooser's result decides the target.
        Dim defaultFileName = "Untilted.xlsx"
        Dim invalidPathChars = IO.Path.GetInvalidFileNameChars
        For Each ic As Char In invalidPathChars
            If defaultFileName.Contains(ic) Then defaultFileName = defaultFileName.Replace(ic, " "c)
        Next

        Dim settings As XLSXExportSettings = Nothing
        Dim f As New frmXLSXExportSettings(defaultFileName)
        AddHandler f.Shown, AddressOf f.MoDialogChonFile
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            defaultFileName = f.FileName
            settings = f.GetXLSXExportSettings

            InitAgents()
            LrSystemCore.ModPrirenorSys.SetCursor(Cursors.WaitCursor)

            Dim sw As New Stopwatch
            sw.Start()

            ' ExcelHelper receives only the table and the chosen path.
            ExcelHelper.ExportExcel(tb, defaultFileName)

            sw.Stop()

            If MessageBox.Show("Export thành công!!! (Time: " & sw.ElapsedMilliseconds.ToString("N2") & "ms)" & vbCrLf _
                               & "Bạn có muốn mở file vừa được Export?", "Export Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                Process.Start(defaultFileName)
            End If
        End If

        ' The cursor reset runs whether or not the user confirmed the dialog.
        LrSystemCore.ModPrirenorSys.SetCursor(Nothing)
    End Sub

    ''' <summary>
    ''' Xuất dữ liệu từ DataGridView ra file excel. Xử lý phân trang (clip tùy khổ giấy, trường hợp SizeMode là AutoFill), merge cell cho các cell mang giá trị giống nhau, tùy theo cột được thiết lập Merge.
    ''' </summary>
    ''' <param name="grid">Nguồn</param>
    ''' <param name="path">Đường dẫn file Excel.</param>
    Public Shared Sub ExportExcel(ByVal grid As DataGridView, ByVal path As String)
        ' Paging, clipping and merging of equal cells happen inside ExcelHelper.ExportExcel; this
        ' method only runs InitAgents before it.
        InitAgents()
        ExcelHelper.ExportExcel(grid, path)
    End Sub

    ''' <summary>
    ''' Xuất dữ liệu từ DataGridView ra file excel, hiện dlg chọn file. Xử lý phân trang (clip tùy khổ giấy, trường hợp SizeMode là AutoFill), merge cell cho các cell mang giá trị giống nhau, tùy theo cột được thiết lập Merge.
    ''' </summary>
    ''' <param name="grid">Nguồn.</param>
    Public Shared Sub ExportExcelDialog(ByVal grid As DataGridView)
        ' Same dialog flow as the DataTable version: fixed default name, file chooser on Shown,
        ' export only on OK.
        Dim defaultFileName = "Untilted.xlsx"
        Dim invalidPathChars = IO.Path.GetInvalidFileNameChars
        For Each ic As Char In invalidPathChars
            If defaultFileName.Contains(ic) Then defaultFileName = defaultFileName.Replace(ic, " "c)
        Next

        Dim settings As XLSXExportSettings = Nothing
        Dim f As New frmXLSXExportSettings(defaultFileName)
        AddHandler f.Shown, AddressOf f.MoDialogChonFile
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            defaultFileName = f.FileName
            settings = f.GetXLSXExportSettings

            InitAgents()
            LrSystemCore.ModPrirenorSys.SetCursor(Cursors.WaitCursor)

            Dim sw As New Stopwatch
            sw.Start()

            ' The grid and the chosen path go to ExcelHelper, and the stopwatch around the call
            ' measures only the export.
            ExcelHelper.ExportExcel(grid, defaultFileName)

            sw.Stop()

            If MessageBox.Show("Export thành công!!! (Time: " & sw.ElapsedMilliseconds.ToString("N2") & "ms)" & vbCrLf _
                               & "Bạn có muốn mở file vừa được Export?", "Export Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                Process.Start(defaultFileName)
            End If
        End If

        LrSystemCore.ModPrirenorSys.SetCursor(Nothing)
    End Sub

#End Region

#Region "Export PDF"
    ''' <summary>
    ''' Xuất Rpt ra file PDF.
    ''' </summary>
    Public Shared Sub ExportPDF(ByVal arRpt() As LrSystemCore.clsPrint, ByVal path As String, ByVal settings As PdfExportSettings)
        ' Same guards as the Excel export: Nothing or an empty array throws, and missing settings
        ' fall back to a new PdfExportSettings. There is no per-sheet choice here; all reports are
        ' merged into one PrtDocument for PDFHelper.
        If arRpt Is Nothing OrElse arRpt.Count = 0 Then Throw New Exception("Không có ClsPrint nào được truyền vào để xuất PDF.")
        If settings Is Nothing Then settings = New PdfExportSettings()

        Dim prtDoc = ClsPrintToPrtDocument(arRpt)
        PDFHelper.ExportPDF(prtDoc, path, settings)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file PDF.
    ''' </summary>
    Public Shared Sub ExportPDF(ByVal arRpt() As LrSystemCore.clsPrint, ByVal path As String)
        ' Nothing means a new PdfExportSettings is created in the array overload.
        ExportPDF(arRpt, path, Nothing)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file PDF.
    ''' </summary>
    Public Shared Sub ExportPDF(ByVal rpt As LrSystemCore.clsPrint, ByVal path As String, ByVal settings As PdfExportSettings)
        ' A Nothing report throws instead of writing an empty PDF.
        If rpt Is Nothing Then Throw New Exception("ClsPrint Nothing.")
        ExportPDF(New LrSystemCore.clsPrint() {rpt}, path, settings)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file PDF.
    ''' </summary>
    Public Shared Sub ExportPDF(ByVal rpt As LrSystemCore.clsPrint, ByVal path As String)
        ' Nothing again selects default PDF settings further down.
        ExportPDF(rpt, path, Nothing)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file PDF, hiện dlg chọn file.
    ''' </summary>
    Public Shared Sub ExportPDFDialog(ByVal arRpt() As LrSystemCore.clsPrint)
        ' Nothing or an empty array throws before any dialog is shown.
        If arRpt Is Nothing OrElse arRpt.Count = 0 Then Throw New Exception("Không có ClsPrint nào được truyền vào để xuất PDF.")

        Dim prtDoc = ClsPrintToPrtDocument(arRpt)

        ' The default name comes from the merged document's display text, with invalid file-name
        ' characters replaced by spaces; for example, "A:B" gives "A B.pdf".
        Dim defaultFileName = prtDoc.GetDisplayText() & ".pdf"
        Dim invalidPathChars = IO.Path.GetInvalidFileNameChars
        For Each ic As Char In invalidPathChars
            If defaultFileName.Contains(ic) Then defaultFileName = defaultFileName.Replace(ic, " "c)
        Next

        Dim settings As PdfExportSettings = Nothing
        Dim f As New frmPDFExportSettings(defaultFileName)
        AddHandler f.Shown, AddressOf f.MoDialogChonFile
        ' Only OK exports, to the file and with the settings chosen in frmPDFExportSettings.
        If f.ShowDialog() = Windows.Forms.DialogResult.OK Then
            defaultFileName = f.FileName
            settings = f.GetPDFExportSettings

            LrSystemCore.ModPrirenorSys.SetCursor(Cursors.WaitCursor)

            Dim sw As New Stopwatch
            sw.Start()

            PDFHelper.ExportPDF(prtDoc, defaultFileName, settings)

            sw.Stop()

            ' The message shows how long PDFHelper.ExportPDF took. Answering Yes opens the file
            ' with its associated program.
            If MessageBox.Show("Export thành công!!! (Time: " & sw.ElapsedMilliseconds.ToString("N2") & "ms)" & vbCrLf _
                               & "Bạn có muốn mở file vừa được Export?", "Export Excel", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then

                Process.Start(defaultFileName)
            End If
        End If
        f.Dispose()

        ' The cursor is reset after the form is disposed, on both the OK and the cancel path.
        LrSystemCore.ModPrirenorSys.SetCursor(Nothing)
    End Sub

    ''' <summary>
    ''' Xuất Rpt ra file PDF, hiện dlg chọn file.
    ''' </summary>
    Public Shared Sub ExportPDFDialog(ByVal rpt As LrSystemCore.clsPrint)
        ' Nothing throws; otherwise the report is wrapped in a one-element array for the dialog
        ' above.
        If rpt Is Nothing Then Throw New Exception("ClsPrint Nothing.")
        ExportPDFDialog(New LrSystemCore.clsPrint() {rpt})
    End Sub

#End Region

#Region "Update Db Structure"


    ''' <summary>
    ''' Kind of script set, chosen from the suffix of the root node's name attribute. Unknown is the
    ''' starting value and is kept when no suffix matches.
    ''' </summary>
    Private Enum StructureObjs
        [Unknown] = 4
        Schema = 1
        Func = 2
        Proc = 3
    End Enum

    ''' <summary>
    ''' Khoi tạo cấu trúc dữ liệu của module in ở lần chạy đầu tiên hoặc sau khi cập nhật.
    ''' </summary>
    Public Shared Sub InitDbStructure(ByVal strXml As String, ByVal version As String)
        ' DboAgent runs every generated command, so it must be set before this call. If LoadXml
        ' cannot parse the string, it throws before anything runs.
        If DboAgent Is Nothing Then Throw New Exception("DboAgent Nothing.")
        Dim xmlDoc As New Xml.XmlDocument
        xmlDoc.LoadXml(strXml)
        ' The root is read as the second top-level node. A document with only one top-level node,
        ' such as a root with no declaration before it, is ignored.
        If xmlDoc.ChildNodes.Count < 2 Then Return
        Dim xmlNodeRoot As Xml.XmlNode = xmlDoc.ChildNodes(1)
        Dim structureName As String = xmlNodeRoot.Attributes("name").InnerText
        Dim strType = StructureObjs.Unknown
        ' Like uses wildcard matching, so a name such as "X_Func" selects Func. Names with none of
        ' the three suffixes stay Unknown.
        If structureName Like "*_Table" Then
            strType = StructureObjs.Schema
        ElseIf structureName Like "*_Func" Then
            strType = StructureObjs.Func
        ElseIf structureName Like "*_Proc" Then
            strType = StructureObjs.Proc
        End If
        Dim strVersion As String = ""
        Dim strName As String = ""
        Dim strData As String = ""
        Dim strCmds() As String = Nothing
        Dim bIsExists As Boolean = False
        ' Each child of the root is one version with a name attribute. When version is non-empty,
        ' only children whose name equals it are applied; when it is empty, every version is
        ' applied in document order.
        For Each xmlNode As Xml.XmlNode In xmlNodeRoot.ChildNodes
            strVersion = xmlNode.Name
            Try
                strVersion = xmlNode.Attributes("name").InnerText
                If Not String.IsNullOrEmpty(version) AndAlso strVersion <> version Then Continue For
                ' Each child of a version describes one object: a name attribute plus a data
                ' element whose text is the script.
                For Each xmlNodeChild As Xml.XmlNode In xmlNode.ChildNodes
                    strName = xmlNodeChild.Attributes("name").InnerText
                    strData = xmlNodeChild.SelectSingleNode("data").InnerText
                    Select Case strType
                        ' Table scripts are always turned into CREATE form. Functions and
                        ' procedures are looked up in sys.objects: an existing one gets ALTER and
                        ' a missing one gets CREATE, so running the same script again updates the
                        ' object. The lookup's message is discarded, so a failed lookup counts as
                        ' not existing.
                        Case StructureObjs.Schema
                            bIsExists = False
                            strCmds = GetCreateProcCmds(strData, bIsExists)
                        Case StructureObjs.Func
                            bIsExists = CheckObjectExists(strName, "")
                            strCmds = GetCreateProcCmds(strData, bIsExists)
                        Case StructureObjs.Proc
                            bIsExists = CheckObjectExists(strName, "")
                            strCmds = GetCreateProcCmds(strData, bIsExists)
                    End Select
                    ' Each {GO}-separated piece runs as its own command, in script order.
                    For Each sql As String In strCmds
                        DboAgent.ExecuteQuery(sql, "")
                    Next
                Next
            Catch ex As Exception
                ' Any exception in a version ends the loop over versions. This includes a missing
                ' attribute, a missing data node or a failing command. Later versions are not
                ' applied, commands already run stay applied, and no error reaches the caller.
                Exit For
            End Try
        Next
    End Sub


    ''' <summary>
    ''' Applies all versions of the embedded table, function and procedure scripts, in that order,
    ''' then seeds the lookup tables. Each seed block is guarded by IF NOT EXISTS, so it inserts
    ''' only into an empty table. A second run adds no duplicates, and a table that already has some
    ''' rows is not topped up.
    ''' </summary>
    Public Shared Sub InitDbStructure()
        Dim sql As String = ""
        Dim strXmlSchema = My.Resources.ResStructure.UpdateData_Prirenor_Table
        InitDbStructure(strXmlSchema, "")

        Dim strXmlFunc = My.Resources.ResStructure.UpdateData_Prirenor_Func
        InitDbStructure(strXmlFunc, "")

        Dim strXmlProc = My.Resources.ResStructure.UpdateData_Prirenor_Proc
        InitDbStructure(strXmlProc, "")


        ' The XML literal is converted to its text content, so sql holds plain T-SQL.
        sql = <s>
IF NOT EXISTS(SELECT TOP 1 1 FROM prtdmkieudulieu)
BEGIN
    INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (0, N'String')
    INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (1, N'Integer')
    INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (2, N'Float')
    INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (3, N'DateTime')
    INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (4, N'Date')
    INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (5, N'Time')
    INSERT [dbo].[prtdmkieudulieu] ([kieudulieu], [tenkieudulieu]) VALUES (6, N'Currency')
END
</s>
        DboAgent.ExecuteQuery(sql, "")

        sql = <s>
IF NOT EXISTS(SELECT TOP 1 1 FROM prtdmkieunapdl)
BEGIN
    INSERT [dbo].[prtdmkieunapdl] ([kieunapdl], [tenkieunapdl]) VALUES (1, N'Nạp dữ liệu bằng Procedure')
    INSERT [dbo].[prtdmkieunapdl] ([kieunapdl], [tenkieunapdl]) VALUES (2, N'Nạp dữ liệu bằng lệnh SQL')
END
</s>
        DboAgent.ExecuteQuery(sql, "")


        sql = <s>
IF NOT EXISTS(SELECT TOP 1 1 FROM prtdmvungin)
BEGIN
    INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (1, N'Tiêu điề trên')
    INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (2, N'Tiêu đề bảng')
    INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (3, N'Nội dung bảng')
    INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (4, N'Tiêu đề dưới')
    INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (5, N'Các dòng nhóm')
    INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (6, N'Các dòng thống kê')
    INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (10, N'Header')
    INSERT [dbo].[prtdmvungin] ([vungin], [tenvungin]) VALUES (11, N'Footer')
END
</s>
        DboAgent.ExecuteQuery(sql, "")


        sql = <s>
IF NOT EXISTS(SELECT TOP 1 1 FROM prtdmvunginsd)
BEGIN
    INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (0, N'Không sử dụng')
    INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (1, N'Chỉ sử dụng cho Block hiện tại')
    INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (2, N'Sử dụng cho tất cả các Block')
    INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (3, N'Chỉ sử dụng cho Block đầu tiên')
    INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (4, N'Chỉ sử dụng cho Block cuối cùng')
    INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (5, N'Sử dụng cho tất cả các Block trừ Block đầu tiên')
    INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (6, N'Sử dụng cho tất cả các Block trừ Block cuối cùng')
    INSERT [dbo].[prtdmvunginsd] ([vunginsd], [tenvunginsd]) VALUES (7, N'Sử dụng cho tất cả các Block trừ Block đầu tiên và Block cuối cùng')
END
</s>
        DboAgent.ExecuteQuery(sql, "")


        ' This block also fills prtdmwraptextmode, under its own guard.
        ' prtdmwraptextmode is therefore seeded whenever it is empty.
        sql = <s>
IF NOT EXISTS(SELECT TOP 1 1 FROM prtdmwrapsizemode)
BEGIN
    INSERT [dbo].[prtdmwrapsizemode] ([wrapsizemode], [tenkieusinhdong]) VALUES (1, N'Mặc định độ rộng của Cell  được sinh ra khi WrapText bằng với Cell ban đầu cộng với LeftIndet và RightIndent')
    INSERT [dbo].[prtdmwrapsizemode] ([wrapsizemode], [tenkieusinhdong]) VALUES (2, N'Mặc định độ rộng của Cell được sinh ra khi WrapText bằng với độ rộng trong của trang in')
END
IF NOT EXISTS(SELECT TOP 1 1 FROM prtdmwraptextmode)
BEGIN
    INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (0, N'Không tự động xuống dòng')
    INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (1, N'Xuống dòng mà không đẩy các dòng nội dung phía dưới xuống')
    INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (2, N'Xuống dòng đồng thời đẩy các dòng phía dưới xuống')
    INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (3, N'Tự động xuống dòng nội dung Text bên trong Cell')
    INSERT [dbo].[prtdmwraptextmode] ([wraptextmode], [tenkieuwraptext]) VALUES (4, N'Xuống dòng với các Cell in nằm trong Cell thiết kế với độ cao bằng độ cao mặc định của Cell')
END
</s>
        DboAgent.ExecuteQuery(sql, "")
    End Sub

    ''' <summary>
    ''' Lấy giá trị chuỗi của 1 key từ chuỗi giá trị. Ex: value như sau "(TenThuNgan)={value}\n(IdThuNgan)=99\n", rgstr="(TenThuNgan)={value}"
    ''' </summary>
    Private Shared Function RegexGetValue(value As String, rgstr As String, Optional ByVal dfVal As String = "", Optional ByRef result As String = "", Optional ByRef options As System.Text.RegularExpressions.RegexOptions = Text.RegularExpressions.RegexOptions.IgnoreCase) As Boolean
        ' result starts at dfVal, so a failed match leaves the default. The listed regex
        ' metacharacters are escaped first, CRLF becomes \n, and {value} is replaced last with a
        ' named group ketqua matching one or more characters, so the group itself is not escaped.
        ' For example, "(TenThuNgan)={value}" becomes "\(TenThuNgan\)\=(?<ketqua>.+)". On
        ' "(TenThuNgan)=abc\n(IdThuNgan)=99", that pattern captures "abc", because . does not
        ' cross a newline.
        result = dfVal
        Dim exp As String = rgstr.Replace("(", "\(").Replace(")", "\)").Replace("=", "\=") _
            .Replace("<", "\<").Replace(">", "\>").Replace(".", "\.").Replace("*", "\*") _
            .Replace("+", "\+").Replace("^", "\^").Replace("$", "\$").Replace("?", "\?") _
            .Replace(vbCrLf, "\n").Replace("{value}", "(?<ketqua>.+)")
        ' options defaults to IgnoreCase, so key text matches regardless of letter case.
        Dim mc As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(value, exp, options)
        If mc.Success Then
            result = CStr(LrSystemCore.ModPrirenorSys.IsNullOrEmpty(mc.Groups("ketqua").Value, dfVal))
        End If
        Return mc.Success
    End Function

    Private Shared Function GetCreateProcCmds(ByVal sql As String, ByVal alter As Boolean) As String()
        ' alter True rewrites CREATE PROCEDURE, PROC, FUNCTION and FUNC to ALTER; False does the
        ' reverse. Matching is case-insensitive and covers every occurrence. The long form is
        ' replaced first, and the result no longer contains the short form, since "ALTER
        ' PROCEDURE" holds no "CREATE PROC".
        If alter Then
            sql = Replace(sql, "CREATE PROCEDURE", "ALTER PROCEDURE", 1, -1, CompareMethod.Text)
            sql = Replace(sql, "CREATE PROC", "ALTER PROC", 1, -1, CompareMethod.Text)

            sql = Replace(sql, "CREATE FUNCTION", "ALTER FUNCTION", 1, -1, CompareMethod.Text)
            sql = Replace(sql, "CREATE FUNC", "ALTER FUNC", 1, -1, CompareMethod.Text)
        Else
            sql = sql
            sql = Replace(sql, "ALTER PROCEDURE", "CREATE PROCEDURE", 1, -1, CompareMethod.Text)
            sql = Replace(sql, "ALTER PROC", "CREATE PROC", 1, -1, CompareMethod.Text)

            sql = Replace(sql, "ALTER FUNCTION", "CREATE FUNCTION", 1, -1, CompareMethod.Text)
            sql = Replace(sql, "ALTER FUNC", "CREATE FUNC", 1, -1, CompareMethod.Text)
        End If

        Dim txtverzion As String = ""
        While RegexGetValue(sql, "/****** Object:{value}******/", "", txtverzion)
            sql = sql.Replace("/****** Object:" & txtverzion & "******/", "").TrimStart(vbCr, vbLf).TrimEnd(" "c, vbCr, vbLf)
        End While

        ' {{GO}} is swapped for a placeholder before splitting on {GO} and restored as {GO}
        ' afterwards, so a script can contain a literal {GO}. For example, "A{GO}B{{GO}}C" gives
        ' "A" and "B{GO}C". Pieces are trimmed, and empty pieces between adjacent separators are
        ' dropped.
        sql = sql.Replace("{{GO}}", "{@spl}")
        Dim cmdtxt As String() = sql.Split(New String() {"{GO}"}, StringSplitOptions.RemoveEmptyEntries)
        cmdtxt = (From s As String In cmdtxt Select s.Trim.Trim(vbCr).Replace("{@spl}", "{GO}")).ToArray
        Return cmdtxt
    End Function

    Private Shared Function CheckObjectExistsDb(db As CommonComponents.IDatabaseAccess, objName As String, ByRef msg As String) As Boolean
        ' Single quotes in objName are doubled before being embedded, so a name like O'x stays
        ' inside the string literal. Any object in sys.objects with that name counts, whatever its
        ' type or schema.
        Dim sql As String = <s>
SELECT CAST((CASE WHEN EXISTS(SELECT TOP 1 1 FROM sys.objects WHERE NAME = '<%= Replace(objName, "'", "''") %>' ) THEN 1 ELSE 0 END) AS BIT) objexists
</s>
        Dim tb = db.GetTableByQuery(sql, msg)
        ' On a query error or a missing table, msg gets the object name as a prefix and the result
        ' is False. Callers that ignore msg therefore treat the object as absent.
        If Not LrSystemCore.ModPrirenorSys.IsNullOrEmpty(msg) OrElse tb Is Nothing Then
            msg = "Lỗi khi kiểm tra tồn tại cho đối tượng [" & objName & "]: " & msg
            Return False
        End If
        ' The query returns one row with a BIT column named objexists, read here as Boolean.
        Return CBool(tb.Rows(0)("objexists"))
    End Function

    Private Shared Function CheckObjectExists(objName As String, ByRef msg As String) As Boolean
        ' Checks existence through PrintConfigs.DbHelper, while InitDbStructure runs its commands
        ' through DboAgent.
        Return CheckObjectExistsDb(CommonPrint.PrintConfigs.DbHelper, objName, msg)
    End Function


#End Region

End Class
