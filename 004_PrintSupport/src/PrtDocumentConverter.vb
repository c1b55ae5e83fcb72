' Converts a PrtDocument into an LrSystemCore.clsPrint print job. DoPrintDocumentToClsPrint loads
' the document's runtime data and decides whether the unit name is printed. It then sets up or
' reuses the paper setup, rebuilds clsPrint's page list from a clone of its first page, and fills
' those pages in parallel tasks. Each task runs DoSetDocPageDataToClsPrintPage over a contiguous
' page range, copying one document page's rows into its print page's row arrays by area. The tasks
' share the document and clsPrint, but each one writes only to its own pages.
Imports System.Drawing.Printing
Imports CommonComponents
Imports CommonPrint
Imports LrSystemCore
Imports LrSystemCore.clsPrint
Imports CommonPrint.PrintUlt

Partial Public Class PrtDocumentConverter
  Protected Shared _defObj As PrtDocumentConverter = Nothing
  Protected _gms As Graphics
  ''' <summary>
  ''' Optional injected connection; the DB property falls back to the shared helper when this is
  ''' Nothing.
  ''' </summary>
  Protected _DB As IDatabaseAccess
  Public Shared _textDefaultPadding As Integer = 2
  Public Shared _styleBoxDefaultPadding As Integer = 2

  ''' <summary>
  ''' Checked on every read, so setting Nothing later makes the property return
  ''' PrintConfigs.DbHelper again.
  ''' </summary>
  Public Overridable Property DB() As IDatabaseAccess
    Get
      If _DB IsNot Nothing Then
        Return _DB
      Else
        Return PrintConfigs.DbHelper
      End If
    End Get
    Set(ByVal value As IDatabaseAccess)
      _DB = value
    End Set
  End Property

  ''' <summary>
  ''' Copies one document page into the first sub-page of clsPage. Rows go to an array by area: D0
  ''' to TDT, B0 to TDB0, B1 to ND0, D1 to TDD, header rows to TDB1 and footer rows to TDB2. Each
  ''' area array that has rows is fully replaced.
  ''' </summary>
  Public Overridable Sub DoSetDocPageDataToClsPrintPage(ByVal docPage As PrtDocumentPage, ByVal clsPage As Pages, ByVal settings As PrtDocumentToClsPrintSettings)
    ' An empty page leaves every array of clsPage as it was, header and footer included.
    If (docPage.RowCount = 0) Then Return

    Dim rcnt = 0
    ' drows holds rows already placed, and rcnt counts them, so the method can stop once rcnt
    ' reaches docPage.RowCount.
    Dim drows As HashSet(Of PrtDocumentRow) = New HashSet(Of PrtDocumentRow)
    Dim rowcount As Integer = 0
    Dim drow As PrtDocumentRow = Nothing
    Dim dcell As PrtDocumentCell = Nothing
    Dim rObjs As PrtDocumentRow() = Nothing
    Dim cObjs As Rows() = Nothing
    Dim prow As Rows
    Dim pcell As Cols

    'Xử lý dữ liệu khu vực D0
    rObjs = (From r As PrtDocumentRow In docPage.Rows
      Where Not drows.Contains(r)
      Where r.Location = RowLocations.D0).ToArray()
    ' With no D0 rows, TDT keeps its existing contents.
    If rObjs.Count > 0 Then
      rowcount = rObjs.Max(Function(r) r.RowNumber)
      cObjs = clsPage.P(0).TDT
      ' This yields a new zero-length array; the page's TDT still holds its old rows until the
      ' reassignment after the loop.
      ReDim Preserve cObjs(-1)
      ' The loop below indexes cObjs(cnt).C(colCnt), so it relies on AddNewRows leaving at least
      ' rObjs.Count rows, each with a cell for every column; rowcount is the highest RowNumber in
      ' the area.
      AddNewRows(cObjs, rObjs.Count, rowcount)
      For cnt = 0 To rObjs.Count - 1
        drow = rObjs(cnt)

        For colCnt = 0 To drow.CellCount - 1
          dcell = drow(colCnt)
          SetDocCellDataToClsPrintCell(dcell, cObjs(cnt).C(colCnt), clsPage, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop, settings)
          ' Row and Col are positions inside this area's array, not the document's RowNumber.
          cObjs(cnt).C(colCnt).Row = cnt
          cObjs(cnt).C(colCnt).Col = colCnt

          ' In D0 and D1 only text cells qualify, while the other areas test TextInHtml alone. The
          ' plain content is cleared so that only the rendering added by
          ' AddHtmlTextCellToClsPrintRow remains.
          If dcell.CellType = CellTypes.TextCell AndAlso dcell.TextInHtml AndAlso dcell.ErrorCode = ErrorCodes.NO_Error Then
            cObjs(cnt).C(colCnt).ND = ""
            AddHtmlTextCellToClsPrintRow(dcell, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop)
          End If
        Next

        cObjs(cnt).Row = cnt
      Next
      clsPage.P(0).TDT = cObjs
    End If
    rcnt += rObjs.Count
    rObjs.ToList().ForEach(Sub(r) drows.Add(r))
    ' Example: 3 D0 rows and 2 B1 rows with RowCount 5 give rcnt 3, then 3, then 5, so the method
    ' returns before D1. Returning at any of these checks also skips the header and footer blocks.
    If rcnt = docPage.RowCount Then Exit Sub

    'Khu vực B0
    rObjs = (From r As PrtDocumentRow In docPage.Rows
      Where Not drows.Contains(r)
      Where r.Location = RowLocations.B0).ToArray()
    If rObjs.Count > 0 Then
      rowcount = rObjs.Max(Function(r) r.RowNumber)
      cObjs = clsPage.P(0).TDB0
      ReDim Preserve cObjs(-1)
      AddNewRows(cObjs, rObjs.Count, rowcount)
      For cnt = 0 To rObjs.Count - 1
        drow = rObjs(cnt)

        For colCnt = 0 To drow.CellCount - 1
          dcell = drow(colCnt)
          SetDocCellDataToClsPrintCell(dcell, cObjs(cnt).C(colCnt), clsPage, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop, settings)
          cObjs(cnt).C(colCnt).Row = cnt
          cObjs(cnt).C(colCnt).Col = colCnt
          If dcell.TextInHtml AndAlso dcell.ErrorCode = ErrorCodes.NO_Error Then
            cObjs(cnt).C(colCnt).ND = ""
            AddHtmlTextCellToClsPrintRow(dcell, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop)
          End If
        Next

        cObjs(cnt).Row = cnt
      Next
      clsPage.P(0).TDB0 = cObjs
    End If
    rcnt += rObjs.Count
    rObjs.ToList().ForEach(Sub(r) drows.Add(r))
    If rcnt = docPage.RowCount Then Exit Sub


    'Xử lý dữ liệu khu vực B1
    rObjs = (From r As PrtDocumentRow In docPage.Rows
      Where Not drows.Contains(r)
      Where r.Location = RowLocations.B1).ToArray()
    If rObjs.Count > 0 Then
      rowcount = rObjs.Max(Function(r) r.RowNumber)
      cObjs = clsPage.P(0).ND0
      ReDim Preserve cObjs(-1)
      AddNewRows(cObjs, rObjs.Count, rowcount)
      For cnt = 0 To rObjs.Count - 1
        drow = rObjs(cnt)

        For colCnt = 0 To drow.CellCount - 1
          dcell = drow(colCnt)
          SetDocCellDataToClsPrintCell(drow(colCnt), cObjs(cnt).C(colCnt), clsPage, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop, settings)
          cObjs(cnt).C(colCnt).Row = cnt
          cObjs(cnt).C(colCnt).Col = colCnt
          If dcell.TextInHtml AndAlso dcell.ErrorCode = ErrorCodes.NO_Error Then
            cObjs(cnt).C(colCnt).ND = ""
            AddHtmlTextCellToClsPrintRow(dcell, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop)
          End If
        Next

        cObjs(cnt).Row = cnt
      Next
      clsPage.P(0).ND0 = cObjs
    End If
    rcnt += rObjs.Count
    rObjs.ToList().ForEach(Sub(r) drows.Add(r))
    If rcnt = docPage.RowCount Then Exit Sub

    'Xử lý dữ liệu khu vực D1
    rObjs = (From r As PrtDocumentRow In docPage.Rows
             Where Not drows.Contains(r)
             Where r.Location = RowLocations.D1).ToArray()
    If rObjs.Count > 0 Then
      rowcount = rObjs.Max(Function(r) r.RowNumber)
      cObjs = clsPage.P(0).TDD
      ReDim Preserve cObjs(-1)
      AddNewRows(cObjs, rObjs.Count, rowcount)
      For cnt = 0 To rObjs.Count - 1
        drow = rObjs(cnt)

        For colCnt = 0 To drow.CellCount - 1
          dcell = drow(colCnt)
          SetDocCellDataToClsPrintCell(drow(colCnt), cObjs(cnt).C(colCnt), clsPage, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop, settings)
          cObjs(cnt).C(colCnt).Row = cnt
          cObjs(cnt).C(colCnt).Col = colCnt

          If dcell.CellType = CellTypes.TextCell AndAlso dcell.TextInHtml AndAlso dcell.ErrorCode = ErrorCodes.NO_Error Then
            cObjs(cnt).C(colCnt).ND = ""
            AddHtmlTextCellToClsPrintRow(dcell, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop)
          End If
        Next

        cObjs(cnt).Row = cnt
      Next
      clsPage.P(0).TDD = cObjs
    End If
    rcnt += rObjs.Count
    rObjs.ToList().ForEach(Sub(r) drows.Add(r))
    If rcnt = docPage.RowCount Then Exit Sub

    'Xử lý cho khu vực header
    If docPage.HeaderRowCount > 0 Then
      ' Header rows come straight from HeaderRows, with no drows or location filter. A top offset
      ' of 0 places them from the paper's top edge rather than below the top margin.
      rObjs = docPage.HeaderRows.ToArray()
      If rObjs.Count > 0 Then
        rowcount = rObjs.Max(Function(r) r.RowNumber)
        cObjs = clsPage.P(0).TDB1
        ReDim Preserve cObjs(-1)
        AddNewRows(cObjs, rObjs.Count, rowcount)
        For cnt = 0 To rObjs.Count - 1
          drow = rObjs(cnt)

          For colCnt = 0 To drow.CellCount - 1
            dcell = drow(colCnt)

            SetDocCellDataToClsPrintCell(dcell, cObjs(cnt).C(colCnt), clsPage, cObjs(cnt), docPage.PaperInfo.MarginLeft, 0, settings)
            cObjs(cnt).C(colCnt).Row = cnt
            cObjs(cnt).C(colCnt).Col = colCnt
            If dcell.TextInHtml AndAlso dcell.ErrorCode = ErrorCodes.NO_Error Then
              cObjs(cnt).C(colCnt).ND = ""
              AddHtmlTextCellToClsPrintRow(dcell, cObjs(cnt), docPage.PaperInfo.MarginLeft, 0)
            End If
          Next

          cObjs(cnt).Row = cnt
        Next
        clsPage.P(0).TDB1 = cObjs
      End If
    End If

    'Xử lý cho khu vực footer
    If docPage.FooterRowCount > 0 Then
      rObjs = docPage.FooterRows.ToArray()
      If rObjs.Count > 0 Then
        rowcount = rObjs.Max(Function(r) r.RowNumber)
        cObjs = clsPage.P(0).TDB2
        ReDim Preserve cObjs(-1)
        AddNewRows(cObjs, rObjs.Count, rowcount)
        For cnt = 0 To rObjs.Count - 1
          drow = rObjs(cnt)

          For colCnt = 0 To drow.CellCount - 1
            dcell = drow(colCnt)
            ' Footer rows are offset to MarginTop + InnerHeight, just below the printable area.
            ' For example, a margin of 20 and an inner height of 250 put them at 270.
            SetDocCellDataToClsPrintCell(dcell, cObjs(cnt).C(colCnt), clsPage, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop + docPage.PaperInfo.InnerHeight, settings)
            cObjs(cnt).C(colCnt).Row = cnt
            cObjs(cnt).C(colCnt).Col = colCnt
            If dcell.TextInHtml AndAlso dcell.ErrorCode = ErrorCodes.NO_Error Then
              cObjs(cnt).C(colCnt).ND = ""
              AddHtmlTextCellToClsPrintRow(dcell, cObjs(cnt), docPage.PaperInfo.MarginLeft, docPage.PaperInfo.MarginTop + docPage.PaperInfo.InnerHeight)
            End If
          Next

          cObjs(cnt).Row = cnt
        Next
        clsPage.P(0).TDB2 = cObjs
      End If
    End If
  End Sub

  ''' <summary>
  ''' clsPrint is ByRef and is replaced with a new job unless an existing one is reused for page
  ''' merging. A Nothing doc returns without touching it, and Nothing settings fall back to
  ''' defaults.
  ''' </summary>
  Public Overridable Sub DoPrintDocumentToClsPrint(ByVal doc As PrtDocument, ByRef clsPrint As LrSystemCore.clsPrint, ByVal settings As PrtDocumentToClsPrintSettings)
    If doc Is Nothing Then Return
    If settings Is Nothing Then settings = New PrtDocumentToClsPrintSettings

    Dim errorText As String = ""
    LoadPrtDocumentRuntimeData(doc, errorText)
    ' A load error is only shown to the user; the conversion still goes on with whatever data was
    ' loaded.
    If Not IsNullOrEmpty(errorText) Then MessageBox.Show(errorText, "PrintDocumentToClsPrint", MessageBoxButtons.OK, MessageBoxIcon.Error)

    ' Tham số không xác định. Đáp án: Xác định lại giá trị tham số từ mẫu in
    If (settings.MacDinhTenDonVi = MacDinhTenDonViOptions.Default AndAlso doc.Name.IndexOf("Prt_") = 0) Then
      Dim idmauin = doc.Name.Substring(4)

      Dim theid As Integer = Integer.MinValue
      If Integer.TryParse(idmauin, theid) Then
        Dim err As String = ""
        Dim tbAIN As DataTable = DB.GetTableByName("prtdmmauin", "idmauin = " & theid, err)
        ' A query error, no matching row, a missing intendonvi column or a DBNull value all leave
        ' the setting at Default.
        If String.IsNullOrEmpty(err) AndAlso tbAIN.Rows.Count > 0 AndAlso tbAIN.Columns.Contains("intendonvi") Then
          Dim mauinRow As DataRow = tbAIN.Rows(0)

          If Not ModSystem.IsDBNull(mauinRow("intendonvi")) Then
            Dim is_inTenDonVi As Boolean = mauinRow("intendonvi")
            If is_inTenDonVi Then
              settings.MacDinhTenDonVi = MacDinhTenDonViOptions.InTenDonVi
            Else
              settings.MacDinhTenDonVi = MacDinhTenDonViOptions.KhongInTenDonVi
            End If
          End If
        End If
      End If
    End If

    'Lấy giấy in từ tài liệu
    If clsPrint Is Nothing OrElse Not doc.HasPageMerge Then
      clsPrint = New LrSystemCore.clsPrint(doc.Name, New Button(), doc.Text)
      Dim ptype As PaperKind = doc.PaperInfo.PaperKind, islandscape As Boolean = doc.PaperInfo.Landscape
      Dim paperwidth As Double = doc.PaperInfo.CustomPaperWidth, paperheight As Double = doc.PaperInfo.CustomPaperHeight
      Dim pwCustom As Double = paperwidth, phCustom As Double = paperheight
      If ptype = Printing.PaperKind.Letter Then
        Dim lMarginCustom As Double, tMarginCustom As Double
        CalPaperInfo(ptype, False, paperwidth, paperheight, doc.PaperInfo.Margin, pwCustom, phCustom, lMarginCustom, tMarginCustom)
        ptype = Printing.PaperKind.Custom
      End If
      clsPrint.NapTrangIn(0, 0, 1, 0, 1, ptype, islandscape, doc.PaperInfo.MarginLeft, doc.PaperInfo.MarginTop, doc.PaperInfo.MarginRight, doc.PaperInfo.MarginBottom, 6, 0, 0, 0, pwCustom, phCustom, TypeLoad.ApDung, True, TypeLoad.ChuyenTu, False)
    Else
      ' The merge path needs at least one page because page 0 becomes the template below.
      If clsPrint.P.Count = 0 Then Throw New Exception("clsPrint truyền vào bắt buộc phải được nạp trang in và có ít nhất 1 trang.")
      clsPrint.Name = doc.Name
      clsPrint.Text = doc.Text
    End If

    Dim pPage As Pages = Nothing
    ' Page 0 is cloned as the template, with its ND0 rows cleared and InCTy off, so every rebuilt
    ' page starts without body rows or the unit name.
    pPage = CType(clsPrint.P(0).Clone(), Pages)
    ReDim Preserve pPage.P(0).ND0(-1)
    pPage.InCTy = False
    ' Empties the page array; AddNewPages then rebuilds doc.PageCount pages from the template, so
    ' page indexes match document page numbers.
    ReDim Preserve clsPrint.P(-1)

    AddNewPages(clsPrint, doc.PageCount, pPage)

    Dim pagecollect As List(Of Task) = Nothing
    Dim numOfPages = doc.PageCount
    ' Example: 8 processors give Min(7.6, 7) = 7 threads, and 1 or 2 processors give Min(...) ≤ 1,
    ' so the floor of 2 applies.
    Dim numOfThreads As Integer = System.Math.Max(2, System.Math.Min(Environment.ProcessorCount * 0.95F, Environment.ProcessorCount - 1))
    Dim numOfPagesPerThreads As Integer = System.Math.Max(1, numOfPages \ numOfThreads), thisThread As Integer
    Dim ___culture = System.Threading.Thread.CurrentThread.CurrentCulture

    Console.WriteLine("NumOfThreads: " & numOfThreads & "/" & Environment.ProcessorCount & "; NumOfPages: " & numOfPages)

    pagecollect = New List(Of Task)
    ' Each task gets at least 100 pages. Example: 250 pages on 7 threads gives ceil(35.7) = 36,
    ' raised to 100. That yields ranges 0–99, 100–199 and 200–249, and the fourth start of 300
    ' ends the loop.
    Dim pageCount As Integer = System.Math.Max(CInt(System.Math.Ceiling(numOfPages / numOfThreads)), 100)
    For cnt = 0 To numOfThreads - 1
      ' Locals declared in the loop body are new on each pass, so each lambda captures its own
      ' range and not the last one.
      Dim ___mainClsPrint = clsPrint
      Dim startPageNumber = pageCount * cnt, endPageNumber = pageCount * (cnt + 1) - 1
      endPageNumber = System.Math.Min(numOfPages - 1, pageCount * (cnt + 1) - 1)
      ' Makes sure the final range reaches the last page even when the ranges computed above stop
      ' short of it.
      If cnt = numOfThreads - 1 Then endPageNumber = System.Math.Max(endPageNumber, numOfPages - 1)
      If startPageNumber > numOfPages - 1 Then Exit For
      If startPageNumber > endPageNumber Then Exit For
      thisThread = cnt
      ' Created unstarted. The ranges don't overlap, so each task writes only to clsPrint.P
      ' entries of its own pages.
      Dim pageTask = New Task(Sub()
                                For pnumber = startPageNumber To endPageNumber
                                  Dim content As PrtDocumentContent = doc.Page(pnumber)
                                  Dim clsPage = ___mainClsPrint.P(pnumber)
                                  DoSetDocPageDataToClsPrintPage(content, clsPage, settings)
                                Next
                              End Sub)

      pagecollect.Add(pageTask)
    Next

    ' All tasks are started and then awaited. An exception thrown inside a task comes back out of
    ' WaitAll as an AggregateException.
    Parallel.ForEach(pagecollect, Sub(pageTask) pageTask.Start())

    Task.WaitAll(pagecollect.ToArray())

    ' Only the first page gets InCTy set, and the rebuilt pages keep the template's False. An
    ' explicit setting wins; otherwise a boMacDinhTenDonViCsXemIn value of 1 turns the unit name
    ' off.
    If clsPrint.P.Count > 0 Then
      If settings.MacDinhTenDonVi = MacDinhTenDonViOptions.InTenDonVi Then
        clsPrint.P(0).InCTy = True
      ElseIf settings.MacDinhTenDonVi = MacDinhTenDonViOptions.KhongInTenDonVi Then
        clsPrint.P(0).InCTy = False
      ElseIf ModThietLap.boMacDinhTenDonViCsXemIn = 1 Then
        clsPrint.P(0).InCTy = False
      Else
        clsPrint.P(0).InCTy = True
      End If
    End If

  End Sub
  ''' <summary>
  ''' Passes Nothing settings, so defaults are used.
  ''' </summary>
  Public Overridable Sub DoPrintDocumentToClsPrint(ByVal doc As PrtDocument, ByRef clsPrint As LrSystemCore.clsPrint)
    DoPrintDocumentToClsPrint(doc, clsPrint, Nothing)
  End Sub
  ''' <summary>
  ''' clsPrint starts as Nothing, so this always takes the new-job branch; it returns Nothing when
  ''' doc is Nothing.
  ''' </summary>
  Public Overridable Function DoPrintDocumentToClsPrint(ByVal doc As PrtDocument, ByVal settings As PrtDocumentToClsPrintSettings) As LrSystemCore.clsPrint
    Dim clsPrint As LrSystemCore.clsPrint = Nothing
    DoPrintDocumentToClsPrint(doc, clsPrint, settings)
    Return clsPrint
  End Function
End Class
