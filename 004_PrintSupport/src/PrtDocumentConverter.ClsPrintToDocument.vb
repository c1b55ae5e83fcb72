' Converts between the report model (clsPrint) and PrtDocument, prepares a PrtDocument for signed
' printing or display, and provides image scaling and signature-note styling helpers.
' DoClsPrintToPrintDocument copies paper and margin data into the converter's _doc field and
' resolves a default cell height. It then splits the source pages into contiguous ranges, each
' converted by its own task into its own list. The lists are appended to _doc in range order. The
' header watermark fields and the captured culture are instance state, reset or set on every
' conversion and read by the page wrappers, which receive Me.
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports CommonComponents.ModSystem
Imports CommonComponents.ModEnumUlt
Imports CommonComponents.ModConst
Imports CommonComponents.StrUlt
Imports CommonComponents.TypeUtils
Imports CommonComponents.FontUlt
Imports CommonComponents.MoneyFormatter
Imports CommonComponents.NumberFormatter
Imports CommonComponents
Imports CommonPrint
Imports System.Drawing.Drawing2D
Imports System.Collections.Generic
Imports System.Threading.Tasks
Imports System.ComponentModel

Partial Public Class PrtDocumentConverter

    ''' <summary>
    ''' Chuyển đổi nội dung của PrtDocument thành clsPrint
    ''' </summary>
    Public Overridable Function DoPrintDocumentToClsPrint(doc As PrtDocument) As LrSystemCore.clsPrint
        ' rpt starts as Nothing and is passed to the three-argument overload; whatever it holds
        ' after that call is returned.
        Dim rpt As LrSystemCore.clsPrint = Nothing
        DoPrintDocumentToClsPrint(doc, rpt, Nothing)
        Return rpt
    End Function

    Public Overridable Function DoClsPrintToPrintDocument(rpt As LrSystemCore.clsPrint, settings As ClsPrintToPrtDocumentSettings) As PrtDocument
        ' A missing report yields Nothing, while missing settings fall back to a default settings
        ' object.
        If rpt Is Nothing Then Return Nothing
        If settings Is Nothing Then settings = New ClsPrintToPrtDocumentSettings

        ' Reports named with the Prt_, Report_ or PhieuKB- patterns keep the caller's AutoOverflow
        ' value; every other name forces AutoOverflow on.
        If (rpt.Name Like "Prt_*" OrElse rpt.Name Like "Report_*" OrElse rpt.Name Like "PhieuKB-*") Then
        Else
            settings.AutoOverflow = True
        End If

        If settings.GoiClsPrintLoad Then
            'Gọi frmXemIn_Load nếu cần (chỉ load cho clsPrint từ module clsPrintConfig)
            Dim tmC = Stopwatch.StartNew
            Try
                Dim type = GetType(LrSystemCore.frmXemIn)
                ' The report is put in the form's Tag before the load handler runs, so the handler
                ' can reach it from the control.
                CType(rpt.mF, Control).Tag = rpt
                ' The handler is looked up by name including non-public instance members, and is
                ' invoked with null sender and event arguments; if it is not found, nothing is
                ' invoked.
                Dim method = type.GetMethod("frmXemIn_Load", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public Or Reflection.BindingFlags.NonPublic)
                If method IsNot Nothing Then method.Invoke(rpt.mF, New Object() {Nothing, Nothing})

            Catch ex As Exception
                ' A failure in the load handler is only written to the console, and the conversion
                ' continues with the report as it stands.
                Console.WriteLine("Lỗi khi thực thi Load trên frmXemIn: " & ex.ToString)
            End Try

            tmC.Stop()
            Console.WriteLine("FrmXemIn_Load - Time: " & tmC.ElapsedMilliseconds.ToString("N0") & "ms")
        End If

        Dim cell As New PrtDocumentCell ' Dùng để kiểm tra

        Dim doc As New PrtDocument
        doc.Name = rpt.Name
        doc.Text = rpt.Text
        ' The new document is kept in the instance field that the rest of this method fills and
        ' finally returns.
        _doc = doc
        ' Printable width and height are the paper size minus both margins, clamped at zero; for
        ' example Rong 210 with LeTrai 20 and LePhai 15 gives 175.
        _doc.PaperInfo = New PrintPaperInfo(rpt.KhoGiay, rpt.InNgang, rpt.Rong, rpt.Cao, New ContentHelper.PageMargins(rpt.LeTrai, rpt.LeTren, rpt.LePhai, rpt.LeDuoi),
                                           rpt.Rong, rpt.Cao,
                                           Math.Max(0, rpt.Rong - rpt.LeTrai - rpt.LePhai),
                                           Math.Max(0, rpt.Cao - rpt.LeTren - rpt.LeDuoi))
        _doc.Margin = New ContentHelper.PageMargins(rpt.LeTrai, rpt.LeTren, rpt.LePhai, rpt.LeDuoi)
        _doc.PaperInfo.CalculateData()

        ' The message is stored under the key "msg" only when the report has a non-empty one.
        If (Not String.IsNullOrEmpty(rpt.Msg)) Then
            _doc.ExtendedProperties.Add("msg", rpt.Msg)
        End If

        Dim oneCell As New LrSystemCore.clsPrint.Columns
        ' The default cell height comes from the first data row of the first page section; because
        ' the loop does not exit early, the last column with non-empty content sets the value.
        If _doc.DefaultCellHeight = -1 AndAlso rpt.P.Count > 0 AndAlso rpt.P(0).P(0).ND0 IsNot Nothing AndAlso rpt.P(0).P(0).ND0.Count > 0 Then
            If rpt.P(0).P(0).ND0(0).C IsNot Nothing Then
                For Each col In rpt.P(0).P(0).ND0(0).C
                    If Not String.IsNullOrEmpty(col.ND) Then
                        _doc.DefaultCellHeight = CSng(col.Cao)
                    End If
                Next
            End If
        End If
        ' If the data rows gave no height, the first TDT row is tried the same way.
        If _doc.DefaultCellHeight = -1 AndAlso rpt.P.Count > 0 AndAlso rpt.P(0).P(0).TDT.Count > 0 Then
            If rpt.P(0).P(0).TDT(0).C IsNot Nothing Then
                For Each col In rpt.P(0).P(0).TDT(0).C
                    If Not String.IsNullOrEmpty(col.ND) Then
                        _doc.DefaultCellHeight = CSng(col.Cao)
                    End If
                Next
            End If
        End If
        ' When neither source supplies a height, it falls back to 6.
        If _doc.DefaultCellHeight = -1 Then
            _doc.DefaultCellHeight = 6
        End If

        Dim addRowsFromOverflow = New Action(Of PrtDocumentPage, LrSystemCore.clsPrint.Rows())(Sub(pg, rows) Me.AddRowsFromOverflowToPage(pg, rows))
        Dim addImagesFromOverflow = New Action(Of PrtDocumentPage, LrSystemCore.clsPrint.Images, Integer)(Sub(pg, image, chieuDuChuaDung) Me.AddImagesFromOverflowToPage(pg, image, chieuDuChuaDung))
        Dim addNotesFromOverflow = New Action(Of PrtDocumentPage, LrSystemCore.clsPrint.Notes)(Sub(pg, note) Me.AddNotesFromOverflowToPage(pg, note))
        Dim addBarCodeFromOverflow = New Action(Of PrtDocumentPage, LrSystemCore.clsPrint.BarCodes)(Sub(pg, barCodes) Me.AddBarCodeFromOverflowToPage(pg, barCodes))

        ' Convert nội dung, tất cả thao tác ngầm bằng parallel thì tốc độ có thể nhanh hơn 1.5 lần đến 2 lần
        Dim allTask As List(Of Task) = Nothing
        Dim all = rpt.P.Count

        ' Each task gets at least this many pages, so small reports use fewer tasks than threads.
        Const maxNumOfPagesToRemainForOneThread = 100

        ' One core is left free, with at least one thread: 8 processors give min(7.6, 7) = 7
        ' threads, 4 give 3, and 1 gives max(1, 0) = 1.
        Dim numOfThreads = CInt(Math.Max(1, Math.Min(Environment.ProcessorCount * 0.95F, Environment.ProcessorCount - 1)))

        Dim numOfPagesPerThread = Math.Max(1, all \ numOfThreads)

        ' The calling thread's culture is stored in a field, where code running on the task
        ' threads can read it.
        _currentThreadCulture = System.Threading.Thread.CurrentThread.CurrentCulture

        ' Under a debugger, all pages go through a single task.
        If Debugger.IsAttached Then
            numOfThreads = 1
        End If

        Console.WriteLine("NumOfThreads: " & CStr(numOfThreads) & "/" & CStr(Environment.ProcessorCount) & "; NumOfPages: " & CStr(all))

        ' The watermark fields are reset on every call, so a previous report's values do not carry
        ' over.
        _strHeaderWaterMark = ""

        Dim strExtendWaterMark As New List(Of String)
        _showHeaderWaterMark = False

        ' The watermark text is only built when the viewer setting is 0 or the report name does
        ' not match Prt_*; otherwise it stays empty and hidden.
        If LrSystemCore.ModThietLap.sdCuaSoXemInV2 = 0 OrElse Not (rpt.Name Like "Prt_*") Then
            Dim tenDangNhap = LrSystemCore.modReport.TenDangNhap
            Dim idNguoiDung = CStr(LrSystemCore.modReport.idNguoiDung)
            Dim tenMayCon = LrSystemCore.modReport.TenMayCon
            ' Each rpt.Config lookup takes the report's own flag as its default value.
            _showHeaderWaterMark = CBool(rpt.Config("OptionsCheckchkDSTrang", rpt.DanhSoTrang))
            If CBool(rpt.Config("OptionsCheckchkInThoiGianIn", rpt.InThoiGianIn)) Then
                strExtendWaterMark.Add(DateTime.Now.ToString("dd.MM.yyyy HH:mm:ss"))
            End If
            If CBool(rpt.Config("OptionsCheckchkTenDN", rpt.InThoiGianIn)) Then
                strExtendWaterMark.Add(tenDangNhap)
            End If
            If CBool(rpt.Config("OptionsCheckchkIDNguoiDung", rpt.InThoiGianIn)) Then
                strExtendWaterMark.Add(idNguoiDung)
            End If
            If CBool(rpt.Config("OptionsCheckchkMayClient", rpt.InThoiGianIn)) Then
                strExtendWaterMark.Add(tenMayCon)
            End If
            If rpt.ExtentObject.ContainsKey("ChuoiNoiThemWTM") Then
                strExtendWaterMark.Add(rpt.ExtentObject.Item("ChuoiNoiThemWTM").ToString())
            End If
            ' The enabled parts are joined in the order added: parts A and B give "A - B", and no
            ' parts give an empty string.
            _strHeaderWaterMark = Join(strExtendWaterMark.ToArray, " - ")
        End If

        Dim tmS = DateTime.Now

        allTask = New List(Of Task)

        If rpt.P.Count > 0 Then

            ' One lock object is shared by all page wrappers.
            Dim lockPageByType As New LockPageObject
            ' The range size is the larger of an even split and the minimum: 250 pages on 7
            ' threads give max(36, 100) = 100, so the ranges are 0-99, 100-199 and 200-249.
            Dim numOfPagesPerClone = CInt(Math.Max(Math.Ceiling(all / numOfThreads), maxNumOfPagesToRemainForOneThread))
            Dim resultPage As New List(Of List(Of PrtDocumentPage))
            For idxThread = 0 To numOfThreads - 1

                Dim pageStart = numOfPagesPerClone * idxThread
                ' The end of each range is clamped to the last page index.
                Dim pageStop = Math.Min(all - 1, numOfPagesPerClone * (idxThread + 1) - 1)
                ' The last thread's range is extended to the final page, so no trailing page is
                ' left out.
                If idxThread = numOfThreads - 1 Then pageStop = Math.Max(pageStop, all - 1)

                Dim PageHandler As PrtDocumentConverter_CreatePage_Wrapper
                PageHandler = New PrtDocumentConverter_CreatePage_Wrapper(Me,
                                                rpt, settings,
                                                pageStart,
                                                pageStop,
                                                lockPageByType)

                ' Once a range starts past the last page, later ranges would start even further
                ' out, so the loop stops; in the 250-page example, the fourth range starts at 300
                ' and ends the loop.
                If PageHandler.start > all - 1 OrElse PageHandler.start > PageHandler.stop Then Exit For

                Dim taskIndex = idxThread
                ' Each task writes to its own list, so no two tasks add to the same collection.
                Dim listResultItem = New List(Of PrtDocumentPage)
                PageHandler.ResultPages = listResultItem
                ' The lists are added in range order, which fixes the final page order regardless
                ' of which task finishes first.
                resultPage.Add(listResultItem)

                ' Add task để có thể đánh số task
                Dim pageTask = New Task(AddressOf PageHandler.CreatePage)
                allTask.Add(pageTask)
            Next

            ' Cho phép add item vào danh sách -> Tối ưu tốc độ. 
            Dim forceFinishHandler As New Handler_MakeSureItemCanAdd
            forceFinishHandler.isFinished = False
            Dim bw = New BackgroundWorker With {
                .WorkerReportsProgress = True,
                .WorkerSupportsCancellation = True
            }
            ' The worker is started before the page tasks, and its handler's isFinished flag is
            ' set to True only after all pages are added to the document.
            AddHandler bw.DoWork, AddressOf forceFinishHandler.DoWork
            bw.RunWorkerAsync()

            ' và run luôn task để nó chạy cho nhanh
            Parallel.ForEach(allTask, Sub(t) t.Start())
            Task.WaitAll(allTask.ToArray())

            ' Pages are appended on the calling thread, list by list and then in each list's
            ' order, which rebuilds the source page sequence.
            For Each lstItem In resultPage
                For Each p In lstItem
                    _doc.Add(p)
                Next
            Next

            forceFinishHandler.isFinished = True
        End If
        Dim tmE = DateTime.Now
        ' The elapsed time covers the work from the timestamp taken after the watermark was built.
        Console.WriteLine("ClsPrintToPrintDocument - Time: " & CStr((tmE - tmS).TotalMilliseconds))
        Return _doc
    End Function


    Public Overridable Function DoClsPrintToPrintDocument(rpt As LrSystemCore.clsPrint) As PrtDocument
        Return DoClsPrintToPrintDocument(rpt, Nothing)
    End Function

    ''' <summary>
    ''' Chuẩn bị đối tượng PrtDocument để in kí số
    ''' </summary>
    ''' <param name="doc">Là đối tượng PrtDocument sẽ cần in, cần được chuẩn bị trước để in</param>
    Public Overridable Sub DoPreparePrtPrintDocument(doc As PrtDocument, clsPrint As LrSystemCore.clsPrint)
        ' A missing document is ignored.
        If doc Is Nothing Then Exit Sub

        Try
            ' Signature data is only applied when signing is enabled in the settings and the
            ' signature list exists.
            If LrSystemCore.ModThietLap.iSuDungKySo_ <> 0 AndAlso LrSystemCore.modReport.ListCK IsNot Nothing Then
                Dim listSign = LrSystemCore.modReport.ListCK

                Dim lstCells() As PrtDocumentCell = Nothing
                For Each pg As PrtDocumentPage In doc.Pages

                    lstCells = pg.GetAllCells
                    For Each cell In lstCells
                        ' Only cells whose name is a key in the signature list are touched:
                        ' signature cells get the looked-up image, text cells are blanked, and
                        ' both are marked Normal.
                        If Not IsNullOrEmpty(cell.Name) AndAlso listSign IsNot Nothing AndAlso listSign.ContainsKey(cell.Name) Then
                            ' Kiểm tra nếu là chữ kí
                            If cell.CellType = CellTypes.Signature Then
                                cell.Image = GetSignImageFromName(cell)
                                cell.ErrorCode = ErrorCodes.Normal
                            ElseIf cell.CellType = CellTypes.Text Then
                                cell.Text = ""
                                cell.ErrorCode = ErrorCodes.Normal
                            End If
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            ' Any exception is logged, and cells already updated before it keep their changes.
            Logs.SaveLog("Lỗi nạp dữ liệu chữ kí số: " & vbCrLf & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Chuẩn bị đối tượng PrtDocument để in kí số
    ''' </summary>
    ''' <param name="doc">Là đối tượng PrtDocument sẽ cần in, cần được chuẩn bị trước để in</param>
    Public Overridable Sub DoPreparePrtPrintDocument(doc As PrtDocument)
        DoPreparePrtPrintDocument(doc, Nothing)
    End Sub

    ''' <summary>
    ''' Chuẩn bị đối tượng PrtDocument để hiển thị
    ''' </summary>
    ''' <param name="doc">Là đối tượng PrtDocument sẽ cần hiển thị, cần được chuẩn bị trước để hiển thị</param>
    Public Overridable Sub DoPrepareShowingPrtDocument(doc As PrtDocument, clsPrint As LrSystemCore.clsPrint)
        If doc Is Nothing Then
            Exit Sub
        End If

        If clsPrint IsNot Nothing Then
            ' The report message is added only when it is non-empty and the document has no
            ' message yet, so an existing one is kept and the key is never added twice.
            If Not String.IsNullOrEmpty(clsPrint.Msg) AndAlso Not doc.ExtendedProperties.ContainsKey(PrtDocExProperties.Msg) Then
                ' Cập nhật message
                doc.ExtendedProperties.Add(PrtDocExProperties.Msg, clsPrint.Msg)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chuẩn bị đối tượng PrtDocument để hiển thị
    ''' </summary>
    ''' <param name="doc">Là đối tượng PrtDocument sẽ cần hiển thị, cần được chuẩn bị trước để hiển thị</param>
    Public Overridable Sub DoPrepareShowingPrtDocument(doc As PrtDocument)
        DoPrepareShowingPrtDocument(doc, Nothing)
    End Sub

    Protected Overridable Function GetErrorText(ByVal err As CommonPrint.ErrorCodes, Optional ByVal msg As String = "") As String
        ' The code is zero-padded to two digits: an error with value 3 and message "x" gives
        ' "Err03 - <description>: x", and values of 100 or more keep all their digits.
        Return "Err" & ModEnumUlt.IntVal(err).ToString().PadLeft(2, "0"c) & " - " & ModEnumUlt.Description(err) & If(IsNullOrEmpty(msg), "", ": " & msg)
    End Function

    ''' <summary>
    ''' Thêm số trang mới vào cuối đối tượng clsPrint để tăng số trang của báo cáo lên, chép template từ pageTemplate
    ''' </summary>
    ''' <param name="rpt">Đối tượng clsPrint</param>
    ''' <param name="numOfAddedPages">Số trang cần thêm vào</param>
    ''' <param name="pageTemplate">Mẫu trang cần chép vào</param>
    Protected Overridable Sub AddNewPages(ByRef rpt As LrSystemCore.clsPrint, numOfAddedPages As Integer, pageTemplate As LrSystemCore.clsPrint.Pages)
        ' Adding zero pages leaves the array untouched.
        If numOfAddedPages = 0 Then Return

        Dim preCount = rpt.P.Length
        ' The array grows in place, keeping the existing pages; with 3 pages and 2 added, the
        ' clones go to indexes 3 and 4.
        ReDim Preserve rpt.P(rpt.P.Length + numOfAddedPages - 1)
        For idx = 0 To numOfAddedPages - 1
            ' Each new page is a separate clone of the template.
            rpt.P(preCount + idx) = CType(pageTemplate.Clone, LrSystemCore.clsPrint.Pages)
        Next
    End Sub

    ''' <summary>
    ''' Thêm dòng mới vào đối tượng rows để thêm dòng
    ''' </summary>
    ''' <param name="crRows">Đối tượng Rows để thêm vào</param>
    ''' <param name="numOfAddedRows">Số dòng cần thêm</param>
    ''' <param name="numOfColumn">Số cột của bảng</param>
    Protected Overridable Sub AddNewRows(ByRef crRows() As LrSystemCore.clsPrint.Rows,
                                         numOfAddedRows As Integer, numOfColumn As Integer)

        ' Adding zero rows leaves the array untouched.
        If numOfAddedRows = 0 Then Exit Sub

        Dim preCount = crRows.Length
        If numOfAddedRows <> 0 Then ReDim Preserve crRows(preCount + numOfAddedRows - 1)
        For idx = 0 To numOfAddedRows - 1
            ' Each new row gets a column array of numOfColumn entries, every one set to
            ' Columns.Default; for example, 5 rows plus 2 with 4 columns fills rows 5 and 6 with
            ' columns 0 to 3.
            ReDim Preserve crRows(preCount + idx).C(numOfColumn - 1)
            For idxCol = 0 To crRows(preCount + idx).C.Length - 1
                crRows(preCount + idx).C(idxCol) = LrSystemCore.clsPrint.Columns.Default
            Next
        Next
    End Sub

    ''' <summary>
    ''' Lấy hình ảnh đã chỉnh kích thước và căn vào kích thước mới
    ''' </summary>
    ''' <param name="srcImage">Ảnh gốc</param>
    ''' <param name="targetSize">Kích thước chuẩn</param>
    ''' <param name="imageLayout">Kiểu chỉnh ảnh vào kích thước mới</param>
    ''' <returns>Ảnh đã được thay đổi kích thước và chỉnh cho phù hợp với kích thước mới</returns>
    Protected Overridable Function GetScaledImageF(srcImage As Image, targetSize As SizeF, Optional imageLayout As ImageLayout = ImageLayout.Zoom, Optional resizeImage As Boolean = False) As Image
        ' A missing image, or a target with zero width or height, returns Nothing.
        If srcImage Is Nothing Then Return Nothing
        If targetSize.Width = 0 OrElse targetSize.Height = 0 Then Return Nothing

        ' The source format is recorded so the result can be converted back to it at the end.
        Dim imageFmt = ImageUlt.GetImageFormat(srcImage)

        Dim result As Image = Nothing

        Select Case imageLayout

            Case ImageLayout.Tile
                ' Each layout builds a canvas with the target's aspect ratio that keeps one source
                ' dimension; a 200x100 source and a 100x100 target give 0.5 < 1, so the canvas is
                ' 200x200.
                Dim isXMatchedShorterImage As Boolean = targetSize.Width / srcImage.Width < targetSize.Height / srcImage.Height
                result = New Bitmap(If(isXMatchedShorterImage, CInt(srcImage.Width), CInt(srcImage.Height * targetSize.Width / targetSize.Height)), _
                                    If(isXMatchedShorterImage, CInt(srcImage.Width * targetSize.Height / targetSize.Width), CInt(srcImage.Height)))
                ' The canvas starts transparent; a JPEG source has it filled white, since JPEG has
                ' no transparency.
                CType(result, Bitmap).MakeTransparent()

                Using g = Graphics.FromImage(result)
                    If imageFmt.Equals(ImageFormat.Jpeg) Then g.Clear(Color.White)
                    Using br = New TextureBrush(srcImage)
                        br.WrapMode = WrapMode.Tile
                        g.FillRectangle(br, 0, 0, result.Width, result.Height)
                    End Using
                End Using

            Case ImageLayout.Center
                ' The comparison is reversed here (>=), so the canvas is cropped rather than
                ' padded: the 200x100 source on a 100x100 target gets a 100x100 canvas and is
                ' drawn at x = -50.
                Dim isXMatchedShorterImage As Boolean = targetSize.Width / srcImage.Width >= targetSize.Height / srcImage.Height
                result = New Bitmap(If(isXMatchedShorterImage, CInt(srcImage.Width), CInt(srcImage.Height * targetSize.Width / targetSize.Height)), _
                                    If(isXMatchedShorterImage, CInt(srcImage.Width * targetSize.Height / targetSize.Width), CInt(srcImage.Height)))
                CType(result, Bitmap).MakeTransparent()

                ' The unscaled source is centered on the axis where the canvas is larger or
                ' smaller, and sits at 0 on the other axis.
                Dim r = New Rectangle(
                          CInt(If(isXMatchedShorterImage, 0, (result.Width - srcImage.Width) / 2)),
                          CInt(If(isXMatchedShorterImage, (result.Height - srcImage.Height) / 2, 0)),
                          srcImage.Width,
                          srcImage.Height)

                Using g = Graphics.FromImage(result)
                    If imageFmt.Equals(ImageFormat.Jpeg) Then g.Clear(Color.White)
                    g.DrawImage(srcImage, r)
                End Using
            Case ImageLayout.Stretch

                Dim isXMatchedShorterImage As Boolean = targetSize.Width / srcImage.Width < targetSize.Height / srcImage.Height
                result = New Bitmap(If(isXMatchedShorterImage, CInt(srcImage.Width), CInt(srcImage.Height * targetSize.Width / targetSize.Height)), _
                                    If(isXMatchedShorterImage, CInt(srcImage.Width * targetSize.Height / targetSize.Width), CInt(srcImage.Height)))
                CType(result, Bitmap).MakeTransparent()

                Using g = Graphics.FromImage(result)
                    If imageFmt.Equals(ImageFormat.Jpeg) Then g.Clear(Color.White)
                    ' The source is stretched to fill the whole canvas.
                    g.DrawImage(srcImage, 0, 0, result.Width, result.Height)
                End Using

            Case ImageLayout.Zoom

                Dim isXMatchedShorterImage As Boolean = targetSize.Width / srcImage.Width < targetSize.Height / srcImage.Height
                result = New Bitmap(If(isXMatchedShorterImage, CInt(srcImage.Width), CInt(srcImage.Height * targetSize.Width / targetSize.Height)), _
                                    If(isXMatchedShorterImage, CInt(srcImage.Width * targetSize.Height / targetSize.Width), CInt(srcImage.Height)))
                CType(result, Bitmap).MakeTransparent()

                ' In the 200x200 example, the 200x100 source is drawn unscaled at y = (200 - 100)
                ' / 2 = 50, which leaves padding above and below.
                Dim r = New Rectangle(
                          CInt(If(isXMatchedShorterImage, 0, (result.Width - srcImage.Width) / 2)),
                          CInt(If(isXMatchedShorterImage, (result.Height - srcImage.Height) / 2, 0)),
                          srcImage.Width,
                          srcImage.Height)

                Using g = Graphics.FromImage(result)
                    If imageFmt.Equals(ImageFormat.Jpeg) Then g.Clear(Color.White)
                    g.DrawImage(srcImage, r)
                End Using
            Case Else
                ' Any other layout uses a canvas of exactly the target size, with the source drawn
                ' unscaled at the top-left corner.
                result = New Bitmap(CInt(targetSize.Width), CInt(targetSize.Height))
                CType(result, Bitmap).MakeTransparent()
                Using g = Graphics.FromImage(result)
                    If imageFmt.Equals(ImageFormat.Jpeg) Then g.Clear(Color.White)
                    g.DrawImage(srcImage, 0, 0)
                End Using
        End Select
        If result Is Nothing Then Return Nothing

        ' Resizing to the target size happens only when asked for and the width differs; the
        ' intermediate bitmap is disposed.
        If resizeImage AndAlso result.Width <> targetSize.Width Then
            Dim resized As Image = New Bitmap(result, CInt(targetSize.Width), CInt(targetSize.Height))
            result.Dispose()
            result = resized
        End If

        ' Non-BMP results are converted back to the source format, and the intermediate image is
        ' disposed only when the conversion returns a different object.
        If Not imageFmt.Equals(ImageFormat.Bmp) Then
            Dim converted As Image = ImageUlt.ChangeImageFormat(result, imageFmt)
            If converted IsNot result Then result.Dispose()
            result = converted
        End If

        Return result
    End Function

    Protected Overridable Function GetCellSignNoteStyleBox(signData As CommonPrint.ISignatureData, smartInfo As TORSATECSmartSignatureCellInfo, zoomFactor As Single, opacity As Single) As ContentHelper.TextStyleBox
        Dim rptFont = smartInfo.SignedNoteFont
        ' zoomFactor is a percentage: at 100 the report font is reused, otherwise its size is
        ' scaled, so size 10 at zoom 150 becomes 15.
        Dim txtFont = If(zoomFactor = 100, rptFont, New Font(rptFont.Name, rptFont.Size * zoomFactor / 100, rptFont.Style, rptFont.Unit))

        Dim result = New ContentHelper.TextStyleBox With {
            .Font = txtFont,
            .ForeColor = smartInfo.SignedNoteForeColor,
            .Opacity = opacity
        }

        ' Horizontal alignment maps to left, right or center; vertical placement is always middle.
        Select Case smartInfo.SignedNoteTextAlign
            Case HorizontalAlignment.Left
                result.Alignment = ContentAlignment.MiddleLeft
            Case HorizontalAlignment.Right
                result.Alignment = ContentAlignment.MiddleRight
            Case Else
                result.Alignment = ContentAlignment.MiddleCenter
        End Select
        ' The note text is produced for the given signature data and parsed as HTML into the style
        ' box.
        Dim txt = smartInfo.GetSignedNoteText(signData, True)
        result.ParseHtmlText(txt)
        Return result
    End Function
End Class
