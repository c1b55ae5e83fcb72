' Converts each PrtDocumentCell of a print document into the clsPrint structures that receive it,
' placing it on the page by the dX and dY offsets. SetDocCellDataToClsPrintCell copies the shared
' geometry, chooses K from the cell's ContentArea and then hands the cell to a conversion method
' for its CellType. Image and QR code cells append to clsPage.P(0).A, barcodes to MV and circled
' text to Note. A barcode with a caption adds one extra text column to crRows by reusing the text
' conversion. GetCellSignNoteStyleBox separately builds the text box style for a fingerprint note
' from its smart cell settings.
Imports CommonComponents
Imports CommonComponents.ContentHelper
Imports CommonComponents.CrossProgress
Imports CommonInput
Imports CommonPrint
Imports CommonPrint.PrtDocumentCell
Imports LrSystemCore

Partial Public Class PrtDocumentConverter

   ''' <summary>
   ''' Builds the style box for a signed fingerprint note. The font is rescaled only when zoomFactor
   ''' is not 100, which treats zoomFactor as a percent: at 150, a 10 pt font becomes 15 pt. Left
   ''' and Right map to MiddleLeft and MiddleRight, and every other alignment maps to MiddleCenter.
   ''' The note text is parsed as HTML into the box last, after the font and color are set.
   ''' </summary>
   Protected Overridable Function GetCellSignNoteStyleBox(signData As IFingerprintData, _
                                                          smartInfo As TORSATECSmartFingerprintCellInfo, _
                                                          zoomFactor As Single, _
                                                          opacity As Single) As TextStyleBox
      Dim font As Font = smartInfo.SignedNoteFont
      If zoomFactor <> 100 Then
         font = New Font(font.Name, font.Size * zoomFactor / 100, font.Style, font.Unit)
      End If

      Dim styleBox As New ContentHelper.TextStyleBox
      styleBox.Font = font
      styleBox.ForeColor = smartInfo.SignedNoteForeColor
      styleBox.Opacity = opacity
      Select Case smartInfo.SignedNoteTextAlign
         Case HorizontalAlignment.Left
            styleBox.Alignment = ContentAlignment.MiddleLeft
         Case HorizontalAlignment.Right
            styleBox.Alignment = ContentAlignment.MiddleRight
         Case Else
            styleBox.Alignment = ContentAlignment.MiddleCenter
      End Select

      Dim text = smartInfo.GetSignedNoteText(signData)
      styleBox.ParseHtmlText(text)

      Return styleBox
   End Function

   ''' <summary>
   ''' Entry point for one cell. It fills the fields shared by all cell types, then calls the
   ''' type-specific method, which may overwrite them. ND is cleared first, so a type that never
   ''' sets it leaves it empty.
   ''' </summary>
   Protected Overridable Sub SetDocCellDataToClsPrintCell(docCell As CommonPrint.PrtDocumentCell, _
                                                          ByRef clsCell As clsPrint.Columns, _
                                                          clsPage As clsPrint.Pages, _
                                                          ByRef crRows As clsPrint.Rows, _
                                                          dX As Single, _
                                                          dY As String, _
                                                          settings As PrtDocumentToClsPrintSettings)

      clsCell.Name = docCell.Name
      ' The cell's own position is relative, and the caller's dX and dY shift it onto the page.
      ' For example, with X = 10 and dX = 5, the result is X = 15.
      clsCell.X = docCell.X + dX
      clsCell.Y = docCell.Y + dY
      clsCell.Rong = docCell.Width
      clsCell.Cao = docCell.Height
      clsCell.ND = ""

      ' A ContentArea that is not listed here leaves K as the caller passed it.
      Select Case docCell.ContentArea
         Case ContentAreas.Thong_tin_benh_nhan
            clsCell.K = clsPrint.IsND.Either_1_or_2
         Case ContentAreas.Thong_tin_khoa_phong
            clsCell.K = clsPrint.IsND.Either_4_or_5
         Case ContentAreas.Thong_tin_bao_cao, _
              ContentAreas.Chu_ky_so, _
              ContentAreas.Ket_qua_thuc_hien_huong_dieu_tri
            clsCell.K = clsPrint.IsND.Static_3
         Case ContentAreas.Chi_tiet_quarimex
            clsCell.K = clsPrint.IsND.Multi_N
      End Select

      ' A CellType with no case here gets only the shared fields set above.
      Select Case docCell.CellType
         Case CellTypes.Text
            SetDocCellDataToClsPrintCellText(docCell, clsCell, clsPage, crRows, dX, dY, settings)
         Case CellTypes.Image
            SetDocCellDataToClsPrintCellImage(docCell, clsCell, clsPage, crRows, dX, dY, settings)
         Case CellTypes.Barcode
            SetDocCellDataToClsPrintCellBarcode(docCell, clsCell, clsPage, crRows, dX, dY, settings)
         Case CellTypes.QRCode
            SetDocCellDataToClsPrintCellQRCode(docCell, clsCell, clsPage, crRows, dX, dY, settings)
         Case CellTypes.TextCircle
            SetDocCellDataToClsPrintCellTextCircle(docCell, clsCell, clsPage, crRows, dX, dY, settings)
         Case CellTypes.TextSignature
            SetDocCellDataToClsPrintCellTextSignature(docCell, clsCell, clsPage, crRows, dX, dY, settings)
         Case CellTypes.TextFingerprint
            SetDocCellDataToClsPrintCellTextFingerprint(docCell, clsCell, clsPage, crRows, dX, dY, settings)
      End Select
   End Sub

   ''' <summary>
   ''' Text cells hold their content in ND. The text is blanked when the cell's name is a key of
   ''' ListCK while ModThietLap.iSuDungKySo_ is nonzero, so that name's content is left out of the
   ''' printed text.
   ''' </summary>
   Protected Overridable Sub SetDocCellDataToClsPrintCellText(docCell As CommonPrint.PrtDocumentCell, _
                                                              ByRef clsCell As clsPrint.Columns, _
                                                              clsPage As clsPrint.Pages, _
                                                              ByRef crRows As clsPrint.Rows, _
                                                              dX As Single, _
                                                              dY As String, _
                                                              settings As PrtDocumentToClsPrintSettings)

      clsCell.Name = docCell.Name
      Dim clsCellText$ = docCell.Text

      If settings.ReplaceTabChar AndAlso clsCellText.Contains(vbTab) Then
         clsCellText = clsCellText.Replace(vbTab, ContentUlt.TabRepChar)
      End If
      ' A failure during the ListCK lookup is only logged. The conversion then goes on with the
      ' text as it stood.
      Try
         If Not String.IsNullOrEmpty(docCell.Name) AndAlso ModThietLap.iSuDungKySo_ <> 0 AndAlso ListCK IsNot Nothing Then
            If ListCK.ContainsKey(docCell.Name) Then clsCellText = ""
         End If
      Catch ex As Exception
         Logs.SaveLog("Lỗi nạp dữ liệu chữ kí số: " & vbCrLf & ex.ToString)
      End Try


      clsCell.ND = clsCellText
      clsCell.BC = docCell.BackColor
      ' Opacity is a percent turned into an alpha value. At 40 the alpha is 255 * 40 / 100 = 102.
      ' At 100 the fore color is used exactly as it is.
      If docCell.Opacity <> 100 Then
         clsCell.FC = Color.FromArgb(255 * docCell.Opacity / 100, docCell.ForeColor)
      Else
         clsCell.FC = docCell.ForeColor
      End If

      clsCell.FN = docCell.Font.Name
      clsCell.FS = docCell.Font.Size
      clsCell.FSt = docCell.Font.Style
      clsCell.In = docCell.Visible
      clsCell.Justify = docCell.Justify
      clsCell.L = PrtAlignToClsPrintAlign(docCell.Alignment, docCell.RotateAngle)
      SetDocCellBorderToClsPrintCell(docCell, clsCell, clsPage)
      clsCell.TrO = docCell.Overflow
      clsCell.Vol = docCell.RotateAngle
      clsCell.Aut = True
   End Sub

   ''' <summary>
   ''' Appends one image slot to clsPage.P(0).A and fills the new last slot. When A already has 3
   ''' entries, ReDim Preserve A(3) gives 4 entries, and the index Length - 1 = 3 is the new one.
   ''' </summary>
   Protected Overridable Sub SetDocCellDataToClsPrintCellImage(docCell As CommonPrint.PrtDocumentCell, _
                                                               ByRef clsCell As clsPrint.Columns, _
                                                               clsPage As clsPrint.Pages, _
                                                               ByRef crRows As clsPrint.Rows, _
                                                               dX As Single, _
                                                               dY As String, _
                                                               settings As PrtDocumentToClsPrintSettings)
      If clsPage.P(0).A Is Nothing Then
         ReDim clsPage.P(0).A(0)
      Else
         ReDim Preserve clsPage.P(0).A(clsPage.P(0).A.Length)
      End If

      Dim cellImage As Image = Nothing
      ' The cell's image is cloned because every later step may dispose the image it replaces.
      ' Without the clone, those steps could dispose docCell.Image itself.
      If docCell.Image IsNot Nothing Then cellImage = ImageUlt.CloneImage(docCell.Image)
      Dim signList = LrSystemCore.modReport.ListCK
      ' For a cell whose name is a key of ListCK, the picture comes from GetSignImageFromName
      ' instead. The clone is disposed before it is replaced.
      If Not ModSystem.IsNullOrEmpty(docCell.Name) AndAlso _
         signList IsNot Nothing AndAlso signList.ContainsKey(docCell.Name) Then
         'lay ten hinh anh cua phan tu de lay ra tu signList
         If cellImage IsNot Nothing Then cellImage.Dispose()
         cellImage = GetSignImageFromName(docCell)
      End If

      ' Each step runs in order: scale to the cell size, then apply opacity, then rotate.
      ' ReplaceOwnedImage disposes the intermediate image whenever a step returns a new one.
      If cellImage IsNot Nothing Then
         cellImage = ReplaceOwnedImage(cellImage, GetScaledImageF(cellImage, New SizeF(docCell.Width, docCell.Height), docCell.ImageLayout, False))
      End If

      If cellImage IsNot Nothing AndAlso docCell.Opacity <> 100 Then
         cellImage = ReplaceOwnedImage(cellImage, ComUlt.SetImageOpacity(cellImage, docCell.Opacity / 100))
      End If

      ' VB Mod keeps the sign of the dividend. So 450 becomes 90, -90 stays -90, and 360 becomes
      ' 0, which skips rotation.
      Dim angle As Single = docCell.RotateAngle Mod 360
      If cellImage IsNot Nothing AndAlso angle <> 0 Then cellImage = ReplaceOwnedImage(cellImage, RotateImage(cellImage, angle))

      With clsPage.P(0).A(clsPage.P(0).A.Length - 1)
         .X2 = docCell.Width
         .Y2 = docCell.Height
         .X1 = docCell.X + dX
         .Y1 = docCell.Y + dY
         .Image = cellImage
         .Print = True
      End With

      SetDocCellBorderToClsPrintCell(docCell, clsCell, clsPage)
      ' A nonzero ErrorCode puts the cell's text into ND in red in place of the picture's empty
      ' value.
      If docCell.ErrorCode = 0 Then
         clsCell.ND = ""
      Else
         clsCell.ND = docCell.Text
         clsCell.FC = Color.Red
      End If
   End Sub

   ' The image cell owns every image it makes here, the signature clone included, so the one
   ' replaced is disposed.
   Private Shared Function ReplaceOwnedImage(previous As Image, result As Image) As Image
      ' When a step hands back the same object it received, nothing is disposed, so the image
      ' still in use stays alive.
      If previous IsNot Nothing AndAlso result IsNot previous Then previous.Dispose()
      Return result
   End Function

   ''' <summary>
   ''' Barcodes go to clsPage.P(0).MV. When the settings allow a caption that fits, the cell height
   ''' is split between the bars and a text column added to crRows.
   ''' </summary>
   Protected Overridable Sub SetDocCellDataToClsPrintCellBarcode(docCell As CommonPrint.PrtDocumentCell, _
                                                                 ByRef clsCell As clsPrint.Columns, _
                                                                 clsPage As clsPrint.Pages, _
                                                                 ByRef crRows As clsPrint.Rows, _
                                                                 dX As Single, _
                                                                 dY As String, _
                                                                 settings As PrtDocumentToClsPrintSettings)

      SetDocCellBorderToClsPrintCell(docCell, clsCell, clsPage)

      If docCell.ErrorCode = 0 Then
         clsCell.ND = ""
      Else
         clsCell.ND = docCell.Text
         clsCell.FC = Color.Red
      End If

      Dim barcodeConfig As New SmartBarcodeCellInfo
      ' An empty SmartCellExConfig leaves the barcode settings at their defaults.
      If Not String.IsNullOrEmpty(docCell.SmartCellExConfig) Then
         barcodeConfig.ValueFromString(docCell.SmartCellExConfig)
      End If

      ' Rectangle holds whole numbers, so the offset position and size are converted to integers
      ' before the split.
      Dim barcodeRect As New Rectangle(docCell.X + dX, docCell.Y + dY, docCell.Width, docCell.Height)
      Dim barcodeBounds As RectangleF = barcodeRect

      Dim textBounds As New RectangleF
      ' The caption is made only when the cell is taller than twice BarcodeTextHeight. With height
      ' 40 and text height 12, 40 > 24, so the bars get 28 and the caption gets the bottom 12.
      ' With height 20, there is no caption, and textBounds stays empty.
      If barcodeConfig.ShowBarcodeText AndAlso barcodeRect.Height > 2 * barcodeConfig.BarcodeTextHeight Then
         barcodeBounds = New RectangleF(barcodeRect.X,
                                        barcodeRect.Y,
                                        barcodeRect.Width,
                                        barcodeRect.Height - barcodeConfig.BarcodeTextHeight)
         textBounds = New RectangleF(barcodeRect.X,
                                     barcodeRect.Bottom - barcodeConfig.BarcodeTextHeight,
                                     barcodeRect.Width,
                                     barcodeConfig.BarcodeTextHeight)
      End If

      If clsPage.P(0).MV Is Nothing Then
         ReDim clsPage.P(0).MV(0)
      Else
         ReDim Preserve clsPage.P(0).MV(clsPage.P(0).MV.Length)
      End If

      ' A barcode whose ErrorCode is nonzero is given empty text. Its error message is shown
      ' through ND in red instead.
      Dim barcodeText = If(docCell.ErrorCode = 0,
                           docCell.Text,
                           "")

      With clsPage.P(0).MV(clsPage.P(0).MV.Length - 1)
         .BarCode = barcodeText
         .bCode = clsPrint.BarCode.Code_128B
         .Border = False
         .ViewBarCode = False

         .L = ContentAlignment.MiddleCenter
         ' The bars are inset by 0.3 on each side, so the total width shrinks by 0.6.
         .Width = barcodeBounds.Width - 0.6
         .Height = barcodeBounds.Height
         .X1 = barcodeBounds.X + 0.3
         .Y1 = barcodeBounds.Y
         .X2 = barcodeBounds.Width - 0.6
         .Y2 = barcodeBounds.Height
      End With


      ' An all-zero RectangleF means no caption was laid out in the split above.
      If textBounds <> New RectangleF Then
         ' The caption is built as a separate text cell so that it passes through the same text
         ' conversion, including tab replacement and the ListCK blanking.
         Dim textCell = New PrtDocumentCell


         textCell.Name = docCell.Name & "_Text"
         textCell.CellType = CellTypes.Text
         textCell.Font = docCell.Font
         textCell.ForeColor = docCell.ForeColor
         textCell.BorderLeftStyle = CellBorderStyles.SolidLine_5
         textCell.BorderTopStyle = CellBorderStyles.SolidLine_5
         textCell.BorderRightStyle = CellBorderStyles.SolidLine_5
         textCell.BorderBottomStyle = CellBorderStyles.SolidLine_5

         If settings.ReplaceTabChar AndAlso docCell.Text.Contains(vbTab) Then
            textCell.Text = docCell.Text.Replace(vbTab, ContentUlt.TabRepChar)
         Else
            textCell.Text = docCell.Text
         End If

         textCell.TextInHtml = docCell.TextInHtml
         textCell.Overflow = docCell.Overflow
         textCell.Alignment = docCell.Alignment
         textCell.Bounds = textBounds
         textCell.ContentArea = docCell.ContentArea
         textCell.ContentBlockNo = docCell.ContentBlockNo


         ' crRows.C is grown by one before the caption column is built. The last slot is assigned
         ' only after the text conversion has filled the column.
         ReDim Preserve crRows.C(crRows.C.Length)
         Dim txtClsCell As clsPrint.Columns = clsPrint.Columns.Default
         txtClsCell.Name = textCell.Name
         txtClsCell.X = textBounds.X
         txtClsCell.Y = textBounds.Y
         txtClsCell.Rong = textBounds.Width
         txtClsCell.Cao = textBounds.Height
         ' K is copied from the barcode's column, so the caption follows the same ContentArea
         ' choice.
         txtClsCell.K = clsCell.K
         txtClsCell.TrO = textCell.Overflow
         txtClsCell.ND = ""

         ' Zero offsets are passed because textBounds already includes dX and dY from barcodeRect.
         SetDocCellDataToClsPrintCellText(textCell, txtClsCell, clsPage, crRows, 0, 0, settings)

         crRows.C(crRows.C.Count - 1) = txtClsCell
      End If

   End Sub

   ''' <summary>
   ''' QR code cells also append a slot to clsPage.P(0).A. The image and tag are filled only when
   ''' Text is not empty.
   ''' </summary>
   Protected Overridable Sub SetDocCellDataToClsPrintCellQRCode(docCell As CommonPrint.PrtDocumentCell, _
                                                                ByRef clsCell As clsPrint.Columns, _
                                                                clsPage As clsPrint.Pages, _
                                                                ByRef crRows As clsPrint.Rows, _
                                                                dX As Single, _
                                                                dY As String, _
                                                                settings As PrtDocumentToClsPrintSettings)
      If clsPage.P(0).A Is Nothing Then
         ReDim clsPage.P(0).A(0)
      Else
         ReDim Preserve clsPage.P(0).A(clsPage.P(0).A.Length)
      End If

      If Not String.IsNullOrEmpty(docCell.Text) Then
         Dim qrCodeImage = QRCodeHelper.CreateQrCode(docCell.Text)
         ' The generated code is zoomed to fit the cell, which keeps its aspect ratio, and then
         ' faded when Opacity is below 100.
         qrCodeImage = GetScaledImageF(qrCodeImage, New System.Drawing.SizeF(docCell.Width, docCell.Height), _
                                       ImageLayout.Zoom, False)
         If docCell.Opacity <> 100 Then
            qrCodeImage = ComUlt.SetImageOpacity(qrCodeImage, docCell.Opacity / 100)
         End If

         ' smartInfo stays Nothing when SmartCellExConfig is empty. In that case isweburl is
         ' written as false.
         Dim smartInfo As SmartQRCodeCellInfo = Nothing
         If Not ModSystem.IsNullOrEmpty(docCell.SmartCellExConfig) Then
            smartInfo = New SmartQRCodeCellInfo
            smartInfo.ValueFromString(docCell.SmartCellExConfig)
         End If

         With clsPage.P(0).A(clsPage.P(0).A.Length - 1)
            .X2 = docCell.Width
            .Y2 = docCell.Height
            .X1 = docCell.X + dX
            .Y1 = docCell.Y + dY
            .Image = qrCodeImage
            .Print = True

            ' The tag is JSON text written as an XML literal. Both embedded strings are escaped by
            ' JsonHelper.Escape, and the Trim removes the literal's leading and trailing line
            ' breaks.
            .Tag = <s>
{
    "tagtype": "QRCodeInfo",
    "qrtext": "<%= JsonHelper.Escape(docCell.Text) %>",
    "isweburl": <%= If(smartInfo IsNot Nothing AndAlso smartInfo.WebUrl, "true", "false") %>,
    "smartinfo": "<%= JsonHelper.Escape(docCell.SmartCellExConfig) %>"
}</s>.Value.Trim(ControlChars.Lf, ControlChars.Cr)
         End With

      End If

      SetDocCellBorderToClsPrintCell(docCell, clsCell, clsPage)
      ' On success ND is cleared. On error it shows the cell's text in red.
      If docCell.ErrorCode = 0 Then
         clsCell.ND = ""
      Else
         clsCell.ND = docCell.Text
         clsCell.FC = Color.Red
      End If
   End Sub

   ''' <summary>
   ''' Circled text draws a circle entry in clsPage.P(0).Note and carries the text itself in ND. The
   ''' new Note slot is reset to Notes.Default before use.
   ''' </summary>
   Protected Overridable Sub SetDocCellDataToClsPrintCellTextCircle(docCell As CommonPrint.PrtDocumentCell, _
                                                                    ByRef clsCell As clsPrint.Columns, _
                                                                    clsPage As clsPrint.Pages, _
                                                                    ByRef crRows As clsPrint.Rows, _
                                                                    dX As Single, _
                                                                    dY As String, _
                                                                    settings As PrtDocumentToClsPrintSettings)
      If clsPage.P(0).Note Is Nothing Then
         ReDim clsPage.P(0).Note(0)
      Else
         ReDim Preserve clsPage.P(0).Note(clsPage.P(0).Note.Length)
      End If

      Dim cellText = docCell.Text

      If settings.ReplaceTabChar AndAlso cellText.Contains(vbTab) Then
         cellText = cellText.Replace(vbTab, ContentUlt.TabRepChar)
      End If

      clsPage.P(0).Note(clsPage.P(0).Note.Length - 1) = clsPrint.Notes.Default

      ' With empty text, the circle geometry is never set, and the slot keeps its default values.
      If Not ModSystem.IsNullOrEmpty(cellText) Then
         With clsPage.P(0).Note(clsPage.P(0).Note.Length - 1)
            .Type = clsPrint.TypeDraw.Circle_2
            .Width = docCell.Width
            .Height = docCell.Height
            .X1 = docCell.X + dX
            .Y1 = docCell.Y + dY
            ' X2 and Y2 are each 2 larger than the cell. A 30 by 20 cell gives 32 and 22.
            .X2 = .Width + 2
            .Y2 = .Height + 2
         End With
      End If

      SetDocCellBorderToClsPrintCell(docCell, clsCell, clsPage)
      If docCell.ErrorCode = 0 Then
         ' Replace leaves text without tabs unchanged, so no Contains check is needed here.
         If settings.ReplaceTabChar Then
            clsCell.ND = docCell.Text.Replace(vbTab, ContentUlt.TabRepChar)
         Else
            clsCell.ND = docCell.Text
         End If

      Else
         ' On error, the text keeps its tabs even when ReplaceTabChar is set, and it is shown in
         ' red.
         clsCell.ND = docCell.Text
         clsCell.FC = Color.Red
      End If

   End Sub

End Class
