' Builds the printed output for this form's tracked rows, held in oDtDS_, in two ways that share
' the same paging. When the print button is in same-template mode, btnInPhieu_PrePrintAll cancels
' the default print, renders one image per page with VeBieuDo and passes images, signatures and
' names to ModSelteTroHel.InPhieuTheoDoiLM. Otherwise btnInPhieu_PrintParamNeeded asks NapDuLieuIn
' for a DataSet that holds page images, a logo table and the stored-procedure tables. Both paths
' copy oDtDS_ first, optionally reload it with LayTheoDoiDeIn, and read the page size from
' txtTLSoCot and the page and note options from the check boxes. The remaining helpers draw
' rotated text or a fitted signature, centre the preview panel and select the saved print
' template.
#Region " Options, imports "
Imports LrSystemCore
Imports LrHelperCore

#End Region


Partial Public Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

#Region " Declares, variables "

    'Su dung cac bien cuc bo de tang van toc xu ly.
#End Region

    ''' <summary>
    ''' Draws sNoiDung rotated by iGocQuay degrees inside a box whose top-left is (iX, iY). iDai is
    ''' the box width and iRong its height. The text is measured, placed in the box by iCanChinh,
    ''' and then rotated about the centre of its own rectangle. The caller's oStringFormat is
    ''' changed in place.
    ''' </summary>
    Private Sub VeTheoGocQuay(ByVal oGraphics As Graphics, ByVal sNoiDung As String, ByVal oStringFormat As StringFormat, ByVal iGocQuay As Integer, ByVal iCanChinh As ContentAlignment, ByVal oFont As Font, ByVal iX As Double, ByVal iY As Double, ByVal iRong As Double, ByVal iDai As Double)
        Dim iGocQuayChieuKim As Integer                                                         'Neu goc quay theo chieu kim dong ho thi - nguoc chieu thi +
        Dim fCos As Single, fSin As Single                                                      'Gia tri Cos cua goc quay, gia tri Sin cua goc quay.
        Dim lWidthRuong As Long, lHeightRuong As Long                                           'Kich thuoc hinh chu nhat ma ta quay.
        Dim nGocQuayChiTiet As Single                                                           'Goc quay trong khoang -180 * N -> +180 * N.
        Dim oKichThuocNoiDung As SizeF = oGraphics.MeasureString(sNoiDung, oFont)               'Kich thuoc trong hinh chu nhat ban dau cua noi dung.
        Dim iRongNoiDung As Double = oKichThuocNoiDung.Width + 5                                'Kich thuoc noi dung trong hinh chu nhat ban dau.
        Dim iDaiNoiDung As Double = oKichThuocNoiDung.Height                                    'Kich thuoc noi dung trong hinh chu nhat ban dau.

        iGocQuayChieuKim = Math.Sign(iGocQuay)                                                  'Lay chieu quay cua goc
        ' Folds the angle into -180..180 while keeping its sign, since VB Mod keeps the sign of
        ' the dividend. For example, 90 gives (270 Mod 360) - 180 = 90, 270 gives (450 Mod 360) -
        ' 180 = -90, -90 gives (-270 Mod 360) + 180 = -90, and 0 gives 0.
        nGocQuayChiTiet = (iGocQuay + iGocQuayChieuKim * 180) Mod 360 - iGocQuayChieuKim * 180  'Tinh goc quay chi tiet (-180 * N -> +180 * N)

        fCos = CSng(Math.Cos(nGocQuayChiTiet / 180 * Math.PI))
        fSin = CSng(Math.Sin(nGocQuayChiTiet / 180 * Math.PI))

        ' Despite the names, lHeightRuong is the width of the rotated text's bounding box and
        ' lWidthRuong its height. For text measuring 100 x 20 at 90 degrees, lHeightRuong = 20 and
        ' lWidthRuong = 100.
        lHeightRuong = CLng(Math.Abs(iDaiNoiDung * fSin) + Math.Abs(iRongNoiDung * fCos))       'Kich thuoc hinh chu nhat tinh duoc sau khi quay.
        lWidthRuong = CLng(Math.Abs(iRongNoiDung * fSin) + Math.Abs(iDaiNoiDung * fCos))        'Kich thuoc hinh chu nhat tinh duoc sau khi quay.

        ' oSize is therefore (rotated width, rotated height), and the pivot and draw rectangle
        ' below read it that way.
        Dim oSize As New Size(CInt(lHeightRuong), CInt(lWidthRuong))

        ' Centres the unrotated text rectangle across the box width iDai. Every alignment case
        ' starts from this x.
        iX += (iDai - iRongNoiDung) / 2
        Select Case iCanChinh
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                iY += iRong - iDaiNoiDung
                oStringFormat.Alignment = StringAlignment.Near
                oStringFormat.LineAlignment = StringAlignment.Center

                ' Only for angles that are multiples of 90 do the Left/Right variants move x by
                ' half the free width measured against the text height, because the text then
                ' stands upright. Other angles ignore the horizontal part of iCanChinh.
                If Math.Abs(iGocQuay) Mod 90 = 0 And iCanChinh = ContentAlignment.BottomLeft Then iX -= (iDai - iDaiNoiDung) / 2
                If Math.Abs(iGocQuay) Mod 90 = 0 And iCanChinh = ContentAlignment.BottomRight Then iX += (iDai - iDaiNoiDung) / 2

            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                ' Puts the text centre at the box's vertical middle, measured with the text width,
                ' since the text is drawn rotated.
                iY = iY + iRong / 2 + iRongNoiDung / 2 - iDaiNoiDung
                oStringFormat.Alignment = StringAlignment.Center
                oStringFormat.LineAlignment = StringAlignment.Center

                If Math.Abs(iGocQuay) Mod 90 = 0 And iCanChinh = ContentAlignment.MiddleLeft Then iX -= (iDai - iDaiNoiDung) / 2
                If Math.Abs(iGocQuay) Mod 90 = 0 And iCanChinh = ContentAlignment.MiddleRight Then iX += (iDai - iDaiNoiDung) / 2

            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                iY += iRongNoiDung - iDaiNoiDung
                oStringFormat.Alignment = StringAlignment.Far
                oStringFormat.LineAlignment = StringAlignment.Center

                If Math.Abs(iGocQuay) Mod 90 = 0 And iCanChinh = ContentAlignment.TopLeft Then iX -= (iDai - iDaiNoiDung) / 2
                If Math.Abs(iGocQuay) Mod 90 = 0 And iCanChinh = ContentAlignment.TopRight Then iX += (iDai - iDaiNoiDung) / 2
        End Select

        ' For zero and positive angles Near and Far are swapped, so Bottom cases end Far and Top
        ' cases end Near. LineAlignment is Center in every case, so only Alignment actually
        ' changes.
        If nGocQuayChiTiet >= 0 Then
            oStringFormat.Alignment = CType(If(oStringFormat.Alignment = StringAlignment.Far, StringAlignment.Near, (If(oStringFormat.Alignment = StringAlignment.Near, StringAlignment.Far, StringAlignment.Center))), StringAlignment)
            oStringFormat.LineAlignment = CType(If(oStringFormat.LineAlignment = StringAlignment.Far, StringAlignment.Near, (If(oStringFormat.LineAlignment = StringAlignment.Near, StringAlignment.Far, StringAlignment.Center))), StringAlignment)
        End If

        Dim oMatrix As New System.Drawing.Drawing2D.Matrix

        ' The pivot simplifies to (iX + iRongNoiDung / 2, iY + iDaiNoiDung - oSize.Height / 2),
        ' and the rectangle drawn on the next lines has that same centre. The text therefore turns
        ' about its own middle and not about the box corner.
        oMatrix.RotateAt(iGocQuay, New PointF(CSng(iX + (iRongNoiDung - oSize.Width) / 2 + oSize.Width / 2), CSng(iY - (oSize.Height - iDaiNoiDung) + oSize.Height / 2)))
        ' Setting Transform replaces any transform already on oGraphics, and ResetTransform
        ' afterwards leaves the identity. A transform the caller had set is not restored.
        oGraphics.Transform = oMatrix
        oGraphics.DrawString(sNoiDung, oFont, Brushes.Black, New RectangleF(CSng(iX), CSng(iY - (oSize.Height - iDaiNoiDung) / 2), CSng(iRongNoiDung), CSng(iDaiNoiDung)), oStringFormat)
        oGraphics.ResetTransform()
        oMatrix.Dispose()
    End Sub
    ''' <summary>
    ''' Draws oAnh scaled to fit a box iDai wide and iRong high, keeping its aspect ratio and
    ''' centring it. For a 300 x 100 image in a 120 x 50 box, the width is first 150, which is
    ''' clamped to 120, so the height becomes 40 and y moves down by 5.
    ''' </summary>
    Private Sub HienAnhChuKy(ByVal oGraphics As Graphics, ByVal oAnh As Image, ByVal iX As Single, ByVal iY As Single, ByVal iRong As Double, ByVal iDai As Double)
        Dim oBanSao As Image = Nothing
        Try
            ' Draws from a clone, which the Finally block disposes, so the caller's image is never
            ' drawn or disposed here.
            oBanSao = DirectCast(oAnh.Clone, Image)
            oAnh = oBanSao

            Dim iRongChuKy As Double = oAnh.Width / oAnh.Height * iRong
            Dim iDaiChuKy As Double = iRong

            If iRongChuKy > iDai Then
                iRongChuKy = iDai
                iDaiChuKy = oAnh.Height / oAnh.Width * iRongChuKy
            End If

            If iRongChuKy < iDai Then iX += CSng((iDai - iRongChuKy) / 2)
            If iDaiChuKy < iRong Then iY += CSng((iRong - iDaiChuKy) / 2)

            ' Any exception in this block, including a Nothing image failing at Clone, is
            ' swallowed and nothing is drawn.
            oGraphics.DrawImage(oAnh, iX, iY, CInt(iRongChuKy), CInt(iDaiChuKy))
        Catch ex As Exception
            'Khong in duoc cung dung thoi.
        Finally
            If oBanSao IsNot Nothing Then oBanSao.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Centres pnBitmap inside pnHienThi on each axis where it is smaller. Where it is larger, that
    ''' coordinate stays 0 so the image starts at the panel's origin.
    ''' </summary>
    Private Sub ViTriAnh()
        Dim iX As Integer = 0
        Dim iY As Integer = 0

        If pnBitmap.Width < pnHienThi.Width Then iX = CInt(((pnHienThi.Width - pnBitmap.Width) / 2))
        If pnBitmap.Height < pnHienThi.Height Then iY = CInt(((pnHienThi.Height - pnBitmap.Height) / 2))

        pnBitmap.Location = New Point(iX, iY)
    End Sub

    Private Sub txtTLMangLoc_ReadOnlyChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTLMangLoc.ReadOnlyChanged
    End Sub

    ''' <summary>
    ''' Handles only the same-template print mode: menu-triggered prints and prints with InMauCung
    ''' off return without setting Cancel, so the button's normal printing continues.
    ''' </summary>
    Private Sub btnInPhieu_PrePrintAll(sender As Object, e As LrHelperCore.PrePrintAllEventArgs) Handles btnInPhieu.PrePrintAll
        If oDtDS_ Is Nothing Then Return
        ' Ẩn popup menu
        btnInPhieu.HidePopup()
        If e.KeuIn = LrHelperCore.KieuIns.MnuIns Then Return
        If Not btnInPhieu.InMauCung Then Return

        ' From here the default print is cancelled, and every exit goes through CleanUp so the
        ' wait cursor is reset.
        e.Cancel = True
        Cursor = Cursors.WaitCursor

        ' The default single page is the image already held in oBitmap_. The paging branch below
        ' replaces it.
        Dim oBitMaps() As Bitmap = New Bitmap() {oBitmap_}
        ' Works on a copy, so LayTheoDoiDeIn and paging never change oDtDS_.
        Dim oDtDSTheoDoeInTK As DataTable = oDtDS_.Copy

        ''Ket Xuat bao cao de in theo khoa.
        If chkIPInTatCaKhoa.Checked Then
            If Not LayTheoDoiDeIn(oDtDSTheoDoeInTK) Then
                ThongBao.Hien(53185)
                GoTo CleanUp
            End If
        End If

        ''Khong co du lieu in thi thoi.
        If oDtDSTheoDoeInTK Is Nothing OrElse oDtDSTheoDoeInTK.Rows.Count = 0 Then
            ThongBao.Hien(51111)
            GoTo CleanUp
        End If

        ''Duoc cac key can thiet cho viec in theo dulieu
        Dim lMaKhamBenh As Long = CLng(ValNothing(oDtDSTheoDoeInTK.Rows(0)("makhambenh")))
        Dim lMaDieuTri As Long = CLng(ValNothing(oDtDSTheoDoeInTK.Rows(0)("madieutri")))

        'Lấy chuỗi tên cộng với list ký
        Dim sTenBSDT As String() = New String() {oDtDSTheoDoeInTK.Rows(0)("tenbsdt").ToString}
        Dim oBMAnhBSDT As Bitmap = Nothing
        ' The signature image comes from the row of the signature table whose vaiky is 'mabsdt'.
        ' It stays Nothing if the table or the row is missing.
        Dim oDtChuKy As DataTable = ModSelteTroHel.LayAnhChuKy(oDtDSTheoDoeInTK.Rows(0)("daky").ToString)
        If oDtChuKy IsNot Nothing Then
            Dim oCachRowKy() As DataRow = oDtChuKy.Select("vaiky = 'mabsdt'")

            If oCachRowKy.Length > 0 Then oBMAnhBSDT = DirectCast(oCachRowKy(0).Item("AnhChuKy"), Bitmap)
        End If

        Dim oAnhChuKys As Image() = {oBMAnhBSDT}
        Dim sGhiChu() As String = New String() {If(chkTLInGhiChu.Checked, oDtDSTheoDoeInTK.Rows(0)("ghichu").ToString, "")}

        Dim dNgayDauTheoDoi As Date

        ' An image cached in oDtChuKy_ under the row's mabsdt takes priority over the looked-up
        ' signature. This applies only to the single-page path, because the ReDim below clears the
        ' array.
        If Not oDtChuKy_ Is Nothing AndAlso oDtChuKy_.ContainsKey(oDtDSTheoDoeInTK.Rows(0)("mabsdt").ToString) Then
            oAnhChuKys(0) = CType(oDtChuKy_.Item(oDtDSTheoDoeInTK.Rows(0)("mabsdt").ToString), Image)
        End If

        ''Chinh sua lai cho phu hop viec in theo thu tu khoa.
        If chkIPInTatCaKhoa.Checked OrElse chkIPInTatCaTrang.Checked Then
            Dim iSoCot As Integer = CInt(LocBien(txtTLSoCot.Text, Kieu.SO, 8, "", False))
            If Not iSoCot > 0 Then iSoCot = 8

            ' iSoTrang is the last page index. With 17 rows and 8 columns, (17 - 1) \ 8 = 2, so
            ' there are three pages starting at rows 0, 8 and 16.
            Dim iSoTrang As Integer = (oDtDSTheoDoeInTK.Rows.Count - 1) \ iSoCot
            ' ReDim without Preserve empties all four arrays, and each page slot is then filled
            ' from its own first row.
            ReDim oBitMaps(iSoTrang)
            ReDim oAnhChuKys(iSoTrang)
            ReDim sTenBSDT(iSoTrang)
            ReDim sGhiChu(iSoTrang)

            For iTrang As Integer = 0 To oBitMaps.Length - 1
                oBitMaps(iTrang) = VeBieuDo(iTrang * iSoCot, oDtDSTheoDoeInTK)

                sTenBSDT(iTrang) = oDtDSTheoDoeInTK.Rows(iTrang * iSoCot)("tenbsdt").ToString
                sGhiChu(iTrang) = If(chkTLInGhiChu.Checked, oDtDSTheoDoeInTK.Rows(iTrang * iSoCot)("ghichu").ToString, "")

                Dim oBMAnh As Bitmap = Nothing
                Dim oDtChuKyTrang As DataTable = ModSelteTroHel.LayAnhChuKy(oDtDSTheoDoeInTK.Rows(iTrang * iSoCot)("daky").ToString)
                If oDtChuKyTrang IsNot Nothing Then
                    Dim oCachRowKy() As DataRow = oDtChuKyTrang.Select("vaiky = 'mabsdt'")

                    ' When LayAnhChuKy returns Nothing, the page's slot stays Nothing from the
                    ' ReDim.
                    If oCachRowKy.Length > 0 Then oAnhChuKys(iTrang) = CType(oCachRowKy(0).Item("AnhChuKy"), Image) Else oAnhChuKys(iTrang) = Nothing
                End If

                ' Without the all-pages option only page 0 is filled, and the other slots are left
                ' Nothing while the arrays keep their full length.
                If Not chkIPInTatCaTrang.Checked Then Exit For
            Next
        End If

        dNgayDauTheoDoi = CDate(ValNothing(oDtDSTheoDoeInTK.Compute("MIN(ngay)", "")))

        ' objCA goes in as Nothing and is read after the call; the export flag is passed inverted
        ' as the last Boolean.
        Dim objCA As clsPrint = Nothing
        '2) Nap vao mau in
        ModSelteTroHel.InPhieuTheoDoiLM(btnInPhieu, LrMaKcb, lMaKhamBenh, lMaDieuTri, dNgayDauTheoDoi, ucHC.txtSoBA.Text,
                                        oBitMaps, My.Resources.Resources.LuocDo,
                                        oAnhChuKys, sTenBSDT, sGhiChu,
                                        chkIPInMaBenh.Checked, chkIPInDienGiaiBenh.Checked,
                                        chkIPInGopMau.Checked, Not chkIPXuatBenhAn.Checked, objCA)

        ' Exports JSON only when export is ticked and the print call returned an object; it is
        ' stamped with this form's LrMaKcb first.
        If chkIPXuatBenhAn.Checked AndAlso objCA IsNot Nothing Then
            objCA.signCA.maKCB = Me.LrMaKcb
            ExportJsonPrint(objCA)
        End If
CleanUp:
        Cursor = Cursors.Default
    End Sub

    Private Sub btnInPhieu_PrintParamNeeded(sender As Object, e As LrHelperCore.PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        ' Tells the button to print from a DataSet. When NapDuLieuIn fails, DsNoiDung is Nothing.
        e.InDuLieuTuDataSet = True
        e.DsNoiDung = NapDuLieuIn()
    End Sub

    ''' <summary>
    ''' Returns a DataSet whose first table (anhluocdo) holds one composed image per page. The logo
    ''' table (anhlogo) follows, then every table from sprpttheodoilm renamed tableN with N = 10 +
    ''' its original index. On any failure it shows a message and returns Nothing.
    ''' </summary>
    Public Function NapDuLieuIn() As DataSet
        If oDtDS_ Is Nothing Then Return Nothing

        Dim oDtDSTheoDoeInTK As DataTable = oDtDS_.Copy

        ''Ket Xuat bao cao de in theo khoa.
        If chkIPInTatCaKhoa.Checked Then
            If Not LayTheoDoiDeIn(oDtDSTheoDoeInTK) Then
                ThongBao.Hien(53185)
                GoTo CleanUp
            End If
        End If

        ''Khong co du lieu in thi thoi.
        If oDtDSTheoDoeInTK Is Nothing OrElse oDtDSTheoDoeInTK.Rows.Count = 0 Then
            ThongBao.Hien(51111)
            GoTo CleanUp
        End If

        ' oBitMaps is only resized below to set how many pages the loop can render; the images
        ' themselves go into oDtBitMaps.
        Dim oBitMaps() As Bitmap = New Bitmap() {oBitmap_}

        Dim iSoCot As Integer = CInt(LocBien(txtTLSoCot.Text, Kieu.SO, 8, "", False))
        If Not iSoCot > 0 Then iSoCot = 8

        Dim iSoTrang As Integer = (oDtDSTheoDoeInTK.Rows.Count - 1) \ iSoCot
        Dim oBitMapTmp As Bitmap
        Dim oBitMapClone As Bitmap
        Dim iWidthBieudo As Integer, iHeightBieudo As Integer
        Dim oGraphics As Graphics
        Dim oPen As Pen
        Dim iYBatDau As Integer
        Dim iWidthDienGiai As Integer

        ReDim oBitMaps(iSoTrang)
        Dim oDtBitMaps As New DataTable
        oDtBitMaps.Columns.Add("anhluocdo", GetType(Bitmap))

        For iTrang As Integer = 0 To oBitMaps.Length - 1
            iYBatDau = 30
            ' A 400-pixel description column is added on the right only when chkInMoTa is ticked.
            iWidthDienGiai = If(chkInMoTa.Checked, 400, 0)

            oBitMapTmp = VeBieuDo(iTrang * iSoCot, oDtDSTheoDoeInTK)
            iHeightBieudo = oBitMapTmp.Height
            iWidthBieudo = oBitMapTmp.Width
            ' The canvas is the chart plus a 30-pixel band above and below. For a 900 x 500 chart
            ' with descriptions on, it is 1300 x 560 and the chart is drawn at y = 30.
            oBitMapClone = New Bitmap(iWidthBieudo + iWidthDienGiai, iHeightBieudo + iYBatDau * 2)
            oGraphics = Graphics.FromImage(oBitMapClone)
            oPen = New Pen(Color.Black)

            oPen.Color = Color.White
            oGraphics.FillRectangle(Brushes.White,
                                   New Rectangle(0, 0, oBitMapClone.Width, oBitMapClone.Height))

            oGraphics.DrawImage(oBitMapTmp, 0, iYBatDau, iWidthBieudo, iHeightBieudo)


            oPen.Color = Color.Black
            Dim fCoChu As Single = 0
            ' Font size comes from txtTLCoChu and defaults to 18.
            fCoChu = CSng(LocBien(txtTLCoChu.Text, Kieu.SO, 18, "", False))
            Dim iDorongDGKT As Integer = iWidthDienGiai - 5
            Dim oFont As New Font("baocao", CSng(fCoChu), FontStyle.Bold)
            Dim oRectangleF As New Rectangle(0, 5, 90, iYBatDau)
            If chkInMoTa.Checked Then
                ' The legend image sits right of the chart, starting at half the chart height and
                ' sized 400 x 200.
                oGraphics.DrawImage(My.Resources.Resources.LuocDo, iWidthBieudo, iHeightBieudo \ 2, iWidthDienGiai, 200)
                oGraphics.DrawString(_BCTTHEODOI_, oFont, Brushes.Black, oRectangleF)
                oRectangleF = New Rectangle(90, 5, 800, iYBatDau)
                oFont.Dispose()
                oFont = New Font("baocao", CSng(fCoChu), FontStyle.Regular)
                oGraphics.DrawString(If(chkTLInGhiChu.Checked, oDtDSTheoDoeInTK.Rows(iTrang * iSoCot)("ghichu").ToString, ""), oFont, Brushes.Black, oRectangleF)
                oFont.Dispose()
                oFont = New Font("baocao", CSng(fCoChu), FontStyle.Bold)
                oRectangleF = New Rectangle(iWidthBieudo + 20, 10 + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTMOTA_, oFont, Brushes.Black, oRectangleF)
                oFont.Dispose()
                oFont = New Font("baocao", CSng(fCoChu), FontStyle.Regular)
                ' Each step line is 30 pixels below the one before. With the heading at y = 40,
                ' steps one to eight fall at y = 70 through 280, each 395 pixels wide.
                oRectangleF = New Rectangle(oRectangleF.X, oRectangleF.Y + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTLMBUOC1_, oFont, Brushes.Black, oRectangleF)
                oRectangleF = New Rectangle(oRectangleF.X, oRectangleF.Y + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTLMBUOC2_, oFont, Brushes.Black, oRectangleF)
                oRectangleF = New Rectangle(oRectangleF.X, oRectangleF.Y + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTLMBUOC3_, oFont, Brushes.Black, oRectangleF)
                oRectangleF = New Rectangle(oRectangleF.X, oRectangleF.Y + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTLMBUOC4_, oFont, Brushes.Black, oRectangleF)
                oRectangleF = New Rectangle(oRectangleF.X, oRectangleF.Y + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTLMBUOC5_, oFont, Brushes.Black, oRectangleF)
                oRectangleF = New Rectangle(oRectangleF.X, oRectangleF.Y + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTLMBUOC6_, oFont, Brushes.Black, oRectangleF)
                oRectangleF = New Rectangle(oRectangleF.X, oRectangleF.Y + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTLMBUOC7_, oFont, Brushes.Black, oRectangleF)
                oRectangleF = New Rectangle(oRectangleF.X, oRectangleF.Y + iYBatDau, iDorongDGKT, iYBatDau)
                oGraphics.DrawString(_BCTLMBUOC8_, oFont, Brushes.Black, oRectangleF)
                ' Kẻ line 
                oGraphics.DrawLine(oPen, New Point(0, iYBatDau), New Point(iWidthBieudo + iWidthDienGiai, iYBatDau))
                ' Borders the chart and description area: a top line at y = 30, a right line at
                ' the last pixel column and a bottom line at chart height + 29.
                oGraphics.DrawLine(oPen, New Point(iWidthBieudo + iWidthDienGiai - 1, iYBatDau), New Point(iWidthBieudo + iWidthDienGiai - 1, iHeightBieudo + iYBatDau))
                oGraphics.DrawLine(oPen, New Point(0, iHeightBieudo + iYBatDau - 1), New Point(iWidthBieudo + iWidthDienGiai - 1, iHeightBieudo + iYBatDau))
            End If
            ' The footer is drawn on every page, below the chart. Its font is Regular when
            ' descriptions are drawn and Bold otherwise, because it reuses whichever font was
            ' created last.
            oRectangleF = New Rectangle(0, iHeightBieudo + iYBatDau + 5, 1000, iYBatDau)
            oGraphics.DrawString(_BCTLMGHICHU_, oFont, Brushes.Black, oRectangleF)
            oFont.Dispose()
            oPen.Dispose()
            oGraphics.Dispose()
            ' Only the composed canvas is stored; the chart returned by VeBieuDo is used only as a
            ' source.
            oDtBitMaps.Rows.Add(oBitMapClone)

            ' Without the all-pages option only the first page's image is added.
            If Not chkIPInTatCaTrang.Checked Then Exit For
        Next

        Dim fsPathXML As String = ""
        Dim dsIn As New DataSet

        Dim dNgayDauTheoDoi As Date
        Dim lMaKhamBenh As Long
        Dim lMaDieuTri As Long
        lMaKhamBenh = CLng(ValNothing(oDtDSTheoDoeInTK.Rows(0)("makhambenh")))
        lMaDieuTri = CLng(ValNothing(oDtDSTheoDoeInTK.Rows(0)("madieutri")))

        ' The earliest ngay over all rows is passed as ngaylaybenh.
        dNgayDauTheoDoi = CDate(ValNothing(oDtDSTheoDoeInTK.Compute("MIN(ngay)", "")))
        Dim ds As DataSet = duLieuLamViec_.StoredToDataset("sprpttheodoilm", fsPathXML,
                                                                    "makcb", SqlDbType.NVarChar, LrMaKcb,
                                                                    "makhambenh", SqlDbType.BigInt, ValNull(lMaKhamBenh),
                                                                    "madieutri", SqlDbType.BigInt, ValNull(lMaDieuTri),
                                                                    "inmabenh", SqlDbType.Bit, chkIPInMaBenh.Checked,
                                                                    "indiengiaibenh", SqlDbType.Bit, chkIPInDienGiaiBenh.Checked,
                                                                    "ngaylaybenh", SqlDbType.SmallDateTime, ValNull(dNgayDauTheoDoi))

        ' A non-empty fsPathXML after the call is treated as an error and shown in message 53189.
        ' The report also needs at least two tables, and each of the first two must have rows.
        If ds Is Nothing OrElse fsPathXML <> "" Then
            ThongBao.Hien(53189, fsPathXML)
            GoTo CleanUp
        ElseIf ds.Tables.Count < 2 Then
            ThongBao.Hien(53187, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo CleanUp
        End If


        If (ds.Tables(0).Rows.Count = 0) Then
            ThongBao.Hien(52260, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo CleanUp
        End If
        If (ds.Tables(1).Rows.Count = 0) Then
            ThongBao.Hien(52262, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            GoTo CleanUp
        End If

        Dim dtIPAnh As New DataTable
        dtIPAnh.Columns.Add("anhlogo", GetType(Bitmap))

        ' The logo path comes from a saved registry setting, and the image bytes are read from the
        ' database by that path.
        Dim fsPath As String = CType(GetRegedit("LOGOPhieuTheoDoiLM", "txtTLAnhPath", ""), String)
        Dim img As Image = Nothing
        ' Single quotes in the path are doubled because the path is built straight into the SQL
        ' text.
        Dim Anh As DataTable = duLieuLamViec_.LayBangDL("EXEC dbo.sp_Get_Anh @duongdan = '" & Replace(fsPath.ToString, "'", "''") & "'", "", False)

        If Anh IsNot Nothing AndAlso Anh.Rows.Count > 0 AndAlso Not String.IsNullOrEmpty(Anh.Rows(0)("anh").ToString) Then
            Dim bytAnh As Byte() = Nothing
            bytAnh = DirectCast(Anh.Rows(0)("anh"), Byte())
            If bytAnh IsNot Nothing Then
                Using mStream As New System.IO.MemoryStream(bytAnh)
                    Using oAnhTam As Image = System.Drawing.Image.FromStream(mStream)
                        ' Copies into a new Bitmap, because an image made by Image.FromStream
                        ' needs its stream to stay open, and the stream is disposed right after.
                        img = New Bitmap(oAnhTam)
                    End Using
                    mStream.Dispose()
                End Using
            End If
            ' A logo row is added only when the query returned non-empty data; otherwise anhlogo
            ' has no rows.
            dtIPAnh.Rows.Add(img)
        End If

        dsIn.Tables.Add(oDtBitMaps)
        dsIn.Tables.Add(dtIPAnh)

        ' Walks backwards so RemoveAt leaves lower indices valid. A DataTable can belong to only
        ' one DataSet, so it must leave ds before joining dsIn. With two tables, table11 is added
        ' before table10.
        For iTable As Integer = ds.Tables.Count - 1 To 0 Step -1
            Dim oTable As DataTable = ds.Tables(iTable)     'Cat table ra de them table moi
            oTable.TableName = "table" & (10 + iTable)      'Dat lai ten cho table de tranh biet coi
            ds.Tables.RemoveAt(iTable)                      'Bo table ve
            dsIn.Tables.Add(oTable)                         'them table vao de du ket
        Next

        Return dsIn
' Every failure path lands here and returns Nothing. The success path returns above and does not
' touch the cursor.
CleanUp:
        Cursor = Cursors.Default

        Return Nothing
    End Function

    ''' <summary>
    ''' Runs only while cboMau is visible. It reloads this facility's templates into tblMauInBA and
    ''' selects the one whose keymauin is InTheoDoiLM_ plus LrMaKcb, or clears the selection when
    ''' none matches.
    ''' </summary>
    Private Sub NapMauIn()
        ' Load Mẫu In cho khoa
        If cboMau.Visible Then
            tblMauInBA = duLieuLamViec_.LayBangDL("Select * From thongtinmauinbenhan Where makcb=N'" & Replace(LrMaKcb, "'", "''") & "'", "", False)
            Dim arrrowMauIn As DataRow() = Nothing
            If Not IsNothing(tblMauInBA) Then
                arrrowMauIn = tblMauInBA.Select("keymauin='" + "InTheoDoiLM_" + LrMaKcb + "'")
            End If

            If Not IsNothing(arrrowMauIn) AndAlso arrrowMauIn.Length > 0 Then
                ' The combo value is built as InTheoDoiLM-maloaimauin-idmauin, so the combo's
                ' values must follow that format to match.
                cboMau.SelectedValue = String.Format("InTheoDoiLM-{0}-{1}", arrrowMauIn(0)("maloaimauin").ToString(), arrrowMauIn(0)("idmauin").ToString())
            Else
                cboMau.SelectedValue = ""
            End If

        End If
    End Sub
End Class
