' Converts one HTML-formatted print cell into many positioned text entries appended to a
' clsPrint.Rows structure, one per word or space-led fragment. The HTML text is parsed into a
' TextStyleBox of lines and styled elements, optionally trimmed to the cell, and measured on a 600
' dpi scratch graphics with sizes rescaled to 96 per inch. Those measurements drive three layout
' passes: the block is placed in the cell by its alignment and padding, each line is placed inside
' that block by its own line alignment, and each word is placed on its line so that baselines
' meet. Lines that fill enough of the cell may be fully justified instead, spreading the leftover
' width evenly over the gaps between words. All measuring shares one Graphics object, disposed at
' the end.
Imports CommonComponents
Imports CommonComponents.ContentHelper
Imports CommonPrint
Imports LrSystemCore

Partial Public Class PrtDocumentConverter

    ''' <summary>
    ''' Appends to crRows.C in place, growing the array by one slot per emitted entry; every new
    ''' entry takes its Row from the entry already at index 0, so crRows.C must hold at least one
    ''' entry on entry. dX shifts the cell bounds horizontally and dY, a string parsed with CDbl,
    ''' shifts them vertically, both in the units of docCell.Bounds.
    ''' </summary>
    Protected Overridable Sub AddHtmlTextCellToClsPrintRow(ByVal docCell As PrtDocumentCell, ByRef crRows As clsPrint.Rows, ByVal dX As Single, ByVal dY As String)

        ' Only cells flagged as HTML text and carrying no error code are laid out; any other cell
        ' returns without touching crRows.
        If docCell.TextInHtml = False OrElse docCell.ErrorCode <> 0 Then
            Exit Sub
        End If

        'Xử lý HTML
        Dim tmpBitmap As System.Drawing.Bitmap = New System.Drawing.Bitmap(1, 1)
        ' Measurements are taken at 600 dpi and then scaled by 96 / Dpi, so the widths and heights
        ' below are expressed as if measured at 96 per inch.
        tmpBitmap.SetResolution(600, 600)
        Dim tmpGraphics As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(tmpBitmap)
        Dim tmpBounds As RectangleF = docCell.Bounds
        tmpBounds.X = tmpBounds.X + dX
        tmpBounds.Y = CSng(tmpBounds.Y + CDbl(dY))
        ' Base style for parsing: runs with no HTML styling fall back to the cell's own font,
        ' colors and justify flag.
        Dim tmpStyleInfo As CommonComponents.ContentHelper.TextStyleInfo = New CommonComponents.ContentHelper.TextStyleInfo(docCell.Font, docCell.ForeColor, docCell.BackColor)
        tmpStyleInfo.Justify = docCell.Justify
        Dim tmpTextStyleBox As TextStyleBox = PrtTextStyleHelper.HtmlToTextStyleBox(docCell.Text, tmpStyleInfo)

        ' When the cell may not overflow, the parsed box is trimmed to fit the cell. Bounds are
        ' converted with ContentUlt.MilimetToPixel and measured on a separate default-resolution
        ' graphics, which is disposed right after the trim.
        If docCell.Overflow = False Then
            ' Cắt thành phần cuối cùng
            Dim rtmpBitmap As Bitmap = New Bitmap(1, 1)
            Dim rtmpGraphics As Graphics = Graphics.FromImage(rtmpBitmap)
            Dim rtmpBounds As RectangleF = New RectangleF(ContentUlt.MilimetToPixel(tmpBounds.X), ContentUlt.MilimetToPixel(tmpBounds.Y), ContentUlt.MilimetToPixel(tmpBounds.Width), ContentUlt.MilimetToPixel(tmpBounds.Height))
            tmpTextStyleBox = ContentUlt.GetTrimmedTextStyleBox(rtmpGraphics, tmpTextStyleBox, rtmpBounds, 1.0F)
            rtmpGraphics.Dispose()
            rtmpBitmap.Dispose()
        End If
        ' These cell settings are assigned after the optional trim so they apply to whichever box
        ' GetTrimmedTextStyleBox returned.
        tmpTextStyleBox.Alignment = docCell.Alignment
        tmpTextStyleBox.ForeColor = docCell.ForeColor
        tmpTextStyleBox.BackColor = docCell.BackColor
        tmpTextStyleBox.Justify = docCell.Justify

        tmpTextStyleBox.Opacity = docCell.Opacity

        ' Lấy thông tin chiều cao, trọng tâm và kích thước phần tử
        Dim tmpLineSizeInfo As Dictionary(Of CommonComponents.ContentHelper.TextStyleLine, SizeF) = New Dictionary(Of CommonComponents.ContentHelper.TextStyleLine, SizeF)
        ' Per-line and per-element measurements are cached in dictionaries keyed by the line and
        ' element objects themselves, because the later passes look them up again by the same
        ' objects.
        Dim tmpElementSizeInfo As Dictionary(Of CommonComponents.ContentHelper.TextStyleElement, SizeF) = New Dictionary(Of CommonComponents.ContentHelper.TextStyleElement, SizeF)
        Dim tmpElementCenterInfo As Dictionary(Of CommonComponents.ContentHelper.TextStyleElement, Single) = New Dictionary(Of CommonComponents.ContentHelper.TextStyleElement, Single)
        Dim tmpLineCenterInfo As Dictionary(Of CommonComponents.ContentHelper.TextStyleLine, Single) = New Dictionary(Of CommonComponents.ContentHelper.TextStyleLine, Single)
        Dim tmpLineSize As SizeF = New SizeF
        Dim tmpElementSize As SizeF = New SizeF
        Dim tmpLineGap As Single = 0.0F
        Dim tmpAscent As Integer = 0
        Dim tmpDescent As Integer
        Dim tmpEmHeight As Integer = 0
        For Each tmpLine As CommonComponents.ContentHelper.TextStyleLine In tmpTextStyleBox
            tmpLineSize = New SizeF
            For Each tmpElement As CommonComponents.ContentHelper.TextStyleElement In tmpLine
                ' tmpDescent receives the family's line spacing, not its descent. With tmpLineGap
                ' = em height * ascent / line spacing, the ratio stored below, tmpLineGap / em
                ' height, reduces to ascent / line spacing, the share of a line's height above the
                ' baseline; an ascent of 1800 with a line spacing of 2400 design units gives 0.75.
                tmpDescent = tmpElement.Font.FontFamily.GetLineSpacing(tmpElement.Font.Style)
                tmpAscent = tmpElement.Font.FontFamily.GetCellAscent(tmpElement.Font.Style)
                tmpEmHeight = tmpElement.Font.FontFamily.GetEmHeight(tmpElement.Font.Style)
                tmpLineGap = CSng((tmpEmHeight * tmpAscent) / tmpDescent)
                ' Dictionary.Add throws on a duplicate key, so each element object must occur only
                ' once in the box.
                tmpElementCenterInfo.Add(tmpElement, tmpLineGap / (tmpEmHeight))
                tmpElementSize = tmpElement.Measure(tmpGraphics)
                'Xu li do cao chu thay doi tu 30 xuong 29.625
                tmpElementSize.Width = tmpElementSize.Width * 96 / tmpGraphics.DpiX
                tmpElementSize.Height = tmpElementSize.Height * 96 / tmpGraphics.DpiY
                tmpElementSizeInfo.Add(tmpElement, tmpElementSize)
                ' The line's ratio follows its tallest element: the first element sets it and a
                ' later element replaces it only when strictly taller, so on ties the earlier
                ' element wins.
                If tmpLineSize.Height = 0 OrElse tmpElementSize.Height > tmpLineSize.Height Then
                    If tmpLineCenterInfo.ContainsKey(tmpLine) = False Then
                        tmpLineCenterInfo.Add(tmpLine, tmpLineGap / (tmpEmHeight))
                    Else
                        tmpLineCenterInfo(tmpLine) = tmpLineGap / (tmpEmHeight)
                    End If
                End If

                ' Line width is the sum of its element widths; line height is that of its tallest
                ' element.
                tmpLineSize.Width = tmpLineSize.Width + tmpElementSize.Width
                tmpLineSize.Height = Math.Max(tmpLineSize.Height, tmpElementSize.Height)
            Next

            ' An empty line takes its ratio from the line's own font, while its size stays 0 by 0,
            ' so it adds no height to the block.
            If tmpLine.ElementCount = 0 Then
                tmpDescent = tmpLine.Font.FontFamily.GetLineSpacing(tmpLine.Font.Style)
                tmpAscent = tmpLine.Font.FontFamily.GetCellAscent(tmpLine.Font.Style)
                tmpEmHeight = tmpLine.Font.FontFamily.GetEmHeight(tmpLine.Font.Style)
                tmpLineGap = CSng((tmpEmHeight * tmpAscent) / tmpDescent)
                tmpLineCenterInfo.Add(tmpLine, tmpLineGap / (tmpEmHeight))
            End If

            tmpLineSizeInfo.Add(tmpLine, tmpLineSize)
        Next

        ' Block height is the sum of line heights and block width the widest line;
        ' DefaultIfEmpty(0) keeps Max from throwing when the box has no lines, giving a width of
        ' 0.
        Dim tmpLineHeightSum As Single = tmpLineSizeInfo.Select(Function(info As KeyValuePair(Of CommonComponents.ContentHelper.TextStyleLine, SizeF)) info.Value.Height).Sum()
        Dim tmpLineMaxWidth As Single = tmpLineSizeInfo.Select(Of Single)(Function(info As KeyValuePair(Of CommonComponents.ContentHelper.TextStyleLine, SizeF)) info.Value.Width()).DefaultIfEmpty(0).Max()

        ' Tạo khung lưu trữ vùng cắt
        Dim tmpCanvasBounds As RectangleF = New RectangleF

        ' Căn dóng khung nội dung trong ô
        Select Case tmpTextStyleBox.Alignment
            ' Vertical placement: top alignment inserts the default padding below the cell top;
            ' PixelToMilimet converts the padding and the measured pixel sizes into the cell's
            ' units.
            Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                tmpCanvasBounds.Y = CSng(tmpBounds.Top + ContentUlt.PixelToMilimet(_styleBoxDefaultPadding))

            ' Middle alignment centres the block; without overflow it is clamped so it never
            ' starts above the cell top. Example: cell top 10, height 20 and block height 30 give
            ' 10 + (20 - 30) / 2 = 5, which the clamp raises back to 10.
            Case ContentAlignment.MiddleLeft, ContentAlignment.MiddleCenter, ContentAlignment.MiddleRight
                If docCell.Overflow Then
                    tmpCanvasBounds.Y = CSng(tmpBounds.Top + ((tmpBounds.Height - ContentUlt.PixelToMilimet(tmpLineHeightSum)) / 2))
                Else
                    tmpCanvasBounds.Y = CSng(Math.Max(tmpBounds.Top, tmpBounds.Top + ((tmpBounds.Height - ContentUlt.PixelToMilimet(tmpLineHeightSum)) / 2)))
                End If

            ' Bottom alignment puts the block's bottom one padding above the cell bottom, with the
            ' same top clamp when overflow is off.
            Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                If docCell.Overflow Then
                    tmpCanvasBounds.Y = CSng(tmpBounds.Bottom - ContentUlt.PixelToMilimet(_styleBoxDefaultPadding) - ContentUlt.PixelToMilimet(tmpLineHeightSum))
                Else
                    tmpCanvasBounds.Y = CSng(Math.Max(tmpBounds.Top, tmpBounds.Bottom - ContentUlt.PixelToMilimet(_styleBoxDefaultPadding) - ContentUlt.PixelToMilimet(tmpLineHeightSum)))
                End If

        End Select

        Select Case tmpTextStyleBox.Alignment
            ' Horizontal placement mirrors the vertical one: left adds padding, centre halves the
            ' spare width, right keeps one padding from the right edge, and without overflow the
            ' block never starts left of the cell.
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                tmpCanvasBounds.X = CSng(tmpBounds.Left + ContentUlt.PixelToMilimet(_styleBoxDefaultPadding))

            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                If docCell.Overflow Then
                    tmpCanvasBounds.X = CSng(tmpBounds.Left + ((tmpBounds.Width - ContentUlt.PixelToMilimet(tmpLineMaxWidth)) / 2))
                Else
                    tmpCanvasBounds.X = CSng(Math.Max(tmpBounds.Left, tmpBounds.Left + ((tmpBounds.Width - ContentUlt.PixelToMilimet(tmpLineMaxWidth)) / 2)))
                End If

            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                If docCell.Overflow Then
                    tmpCanvasBounds.X = CSng(tmpBounds.Right - ContentUlt.PixelToMilimet(_styleBoxDefaultPadding) - ContentUlt.PixelToMilimet(tmpLineMaxWidth))
                Else
                    tmpCanvasBounds.X = CSng(Math.Max(tmpBounds.Left, tmpBounds.Right - ContentUlt.PixelToMilimet(_styleBoxDefaultPadding) - ContentUlt.PixelToMilimet(tmpLineMaxWidth)))
                End If

        End Select

        tmpCanvasBounds.Width = CSng(ContentUlt.PixelToMilimet(tmpLineMaxWidth))
        tmpCanvasBounds.Height = (ContentUlt.PixelToMilimet(tmpLineHeightSum))

        ' Cắn dóng thành phần trong dòng
        Dim tmpLineBoundsInfo As Dictionary(Of CommonComponents.ContentHelper.TextStyleLine, RectangleF) = New Dictionary(Of CommonComponents.ContentHelper.TextStyleLine, RectangleF)
        Dim tmpLineBounds As RectangleF = New RectangleF
        Dim lineAlignment As CommonComponents.ContentHelper.TextLineAlignment = Nothing
        Dim tmpNextContentY As Single = tmpCanvasBounds.Top
        ' Second pass: each line is positioned inside the block by its own alignment, and lines
        ' are stacked downward from the block top, each starting where the previous line's height
        ' ends.
        For tmpLineIdx As Integer = 0 To tmpTextStyleBox.LineCount - 1
            Dim tmpStyleLine = tmpTextStyleBox(tmpLineIdx)
            tmpLineSize = tmpLineSizeInfo.Item(tmpStyleLine)
            tmpLineBounds = New RectangleF()
            lineAlignment = tmpStyleLine.GetLineAligment()
            Select Case lineAlignment
                Case CommonComponents.ContentHelper.TextLineAlignment.Left
                    tmpLineBounds.X = tmpCanvasBounds.X
                Case CommonComponents.ContentHelper.TextLineAlignment.Center
                    tmpLineBounds.X = CSng(tmpCanvasBounds.X + ((tmpCanvasBounds.Width - ContentUlt.PixelToMilimet(tmpLineSize.Width)) / 2))
                Case CommonComponents.ContentHelper.TextLineAlignment.Right
                    tmpLineBounds.X = CSng(tmpCanvasBounds.Right - ContentUlt.PixelToMilimet(tmpLineSize.Width))
            End Select

            tmpLineBounds.Y = tmpNextContentY
            tmpLineBounds.Width = CSng(ContentUlt.PixelToMilimet(tmpLineSize.Width))
            tmpLineBounds.Height = CSng(ContentUlt.PixelToMilimet(tmpLineSize.Height))
            tmpLineBoundsInfo.Add(tmpStyleLine, tmpLineBounds)
            tmpNextContentY = CSng(tmpNextContentY + ContentUlt.PixelToMilimet(tmpLineSize.Height))
        Next

        ' Cắt nội dung Text HTML theo từng dơn vị ký tự có 1 thuộc tính HTML thống nhất để ghép vào PrintCells

        Dim tmpCrCol As clsPrint.Columns = Nothing
        Dim tmpCrRowX As Single = 0.0F
        ' Every entry created below reuses this row index, taken from the first existing entry of
        ' crRows.C.
        Dim tmpCrRowIdx As Integer = crRows.C(0).Row
        Dim tmpCrRowY As Single = 0.0F
        Dim tmpCrRowHorizontalRatio As Single = 0.0F
        Dim tmpCrNextX As Single = 0.0F
        ' Third pass: each line is split into words, each emitted as one crRows.C entry, either
        ' justified across the cell or laid end to end from the line's X.
        For tmpLineIdx As Integer = 0 To tmpTextStyleBox.LineCount - 1
            Dim tmpStyleLine = tmpTextStyleBox(tmpLineIdx)
            tmpLineBounds = tmpLineBoundsInfo(tmpStyleLine)
            ' Ratio of the line's tallest element, used as the baseline position within the line's
            ' height.
            tmpCrRowHorizontalRatio = tmpLineCenterInfo(tmpStyleLine)

            'Xử lý Justification
            If docCell.Justify AndAlso tmpLineBounds.Width <= tmpBounds.Width AndAlso (tmpLineBounds.Width / tmpBounds.Width >= ContentUlt.JustifyThreshold) Then
                'Tính toán khoảng cách justify
                Dim tmpJustifySpacing As Single = 0.0F
                ' Justification applies only when docCell.Justify is set, the line fits the cell
                ' width and fills at least ContentUlt.JustifyThreshold of it; a 70-wide line in an
                ' 80-wide cell has a ratio of 0.875. This first loop counts the gaps to stretch
                ' and sums the widths of the words alone.
                Dim tmpJustifyLineLength As Integer = 0
                Dim tmpJustifyLineSplit() As String = Nothing
                Dim tmpJustifyElement As CommonComponents.ContentHelper.TextStyleElement = Nothing
                For tmpElemIdx As Integer = 0 To tmpStyleLine.ElementCount - 1
                    tmpJustifyElement = tmpStyleLine(tmpElemIdx)
                    If String.IsNullOrEmpty(tmpJustifyElement.Text) Then
                        Continue For
                    End If

                    ' RemoveEmptyEntries collapses runs of spaces, so n words inside one element
                    ' give n - 1 gaps however many spaces separate them.
                    tmpJustifyLineSplit = tmpJustifyElement.Text.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)
                    If tmpJustifyLineSplit.Count > 1 Then
                        tmpJustifyLineLength += tmpJustifyLineSplit.Count - 1
                    End If

                    ' A leading space on any element after the first, and a trailing space on any
                    ' element before the last, each add a gap between adjacent elements. Example:
                    ' elements "Hello " and "big world" yield 1 gap from the trailing space plus 1
                    ' inside the second element, 2 in total. The placing loop below applies the
                    ' same rules, so the gaps it inserts match this count.
                    If tmpElemIdx > 0 AndAlso tmpJustifyElement.Text.IndexOf(" "c) = 0 Then
                        tmpJustifyLineLength += 1
                    End If

                    ' An element made only of spaces splits into no words, so it adds no trailing
                    ' gap.
                    If tmpElemIdx < tmpStyleLine.ElementCount - 1 AndAlso tmpJustifyLineSplit.Count > 0 AndAlso tmpJustifyElement.Text.LastIndexOf(" "c) = tmpJustifyElement.Text.Length - 1 Then
                        tmpJustifyLineLength += 1
                    End If

                    ' Sub- and superscript words are measured with a temporary font reduced by
                    ' ContentUlt.SubscriptSizeRatio, disposed once the element's words are
                    ' measured.
                    Dim tmpJustifyFont As Font = tmpJustifyElement.Font
                    If tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript Then
                        tmpJustifyFont = New Font(tmpJustifyElement.Font.Name, tmpJustifyElement.Font.Size * If(tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript, ContentUlt.SubscriptSizeRatio, 1), tmpJustifyElement.Font.Style, tmpJustifyElement.Font.Unit, tmpJustifyElement.Font.GdiCharSet, tmpJustifyElement.Font.GdiVerticalFont)
                    End If

                    For Each tmpJustifyWord In tmpJustifyLineSplit
                        tmpElementSize = ContentUlt.GraphicsMeasureString(tmpGraphics, tmpJustifyWord, tmpJustifyFont)
                        tmpElementSize.Width = tmpElementSize.Width * 96 / tmpGraphics.DpiX
                        tmpElementSize.Height = tmpElementSize.Height * 96 / tmpGraphics.DpiY
                        tmpJustifySpacing += tmpElementSize.Width
                    Next
                    If tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript Then
                        tmpJustifyFont.Dispose()
                    End If

                Next

                ' Justified lines always start one padding from the cell's left edge, ignoring
                ' block and line alignment.
                tmpCrNextX = CSng(tmpBounds.X + ContentUlt.PixelToMilimet(_styleBoxDefaultPadding))
                ' Thực hiện justify
                Dim tmpSpaceningWidth As Single = CSng((tmpBounds.Width - ContentUlt.PixelToMilimet(_styleBoxDefaultPadding) * 2 - ContentUlt.PixelToMilimet(tmpJustifySpacing)) / tmpJustifyLineLength)
                ' Gap width is the cell width minus both paddings and the summed word widths,
                ' divided by the gap count; an 80-wide cell with padding 2 and words totalling 60
                ' over 4 gaps gives gaps of (80 - 4 - 60) / 4 = 4.
                For tmpJustifyElemIdx As Integer = 0 To tmpStyleLine.ElementCount - 1
                    tmpJustifyElement = tmpStyleLine(tmpJustifyElemIdx)
                    If String.IsNullOrEmpty(tmpJustifyElement.Text) Then
                        Continue For
                    End If

                    tmpJustifyLineSplit = tmpJustifyElement.Text.Split(New String() {" "}, StringSplitOptions.RemoveEmptyEntries)

                    ' A gap is added before an element that starts with a space and between words
                    ' inside the element, mirroring the counting loop.
                    If tmpJustifyElemIdx > 0 AndAlso tmpJustifyElement.Text.IndexOf(" "c) = 0 Then
                        tmpCrNextX = CSng(tmpCrNextX + tmpSpaceningWidth)
                    End If

                    Dim tmpJustifyFont As Font = tmpJustifyElement.Font
                    If tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript Then
                        tmpJustifyFont = New Font(tmpJustifyElement.Font.Name, tmpJustifyElement.Font.Size * If(tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript, ContentUlt.SubscriptSizeRatio, 1), tmpJustifyElement.Font.Style, tmpJustifyElement.Font.Unit, tmpJustifyElement.Font.GdiCharSet, tmpJustifyElement.Font.GdiVerticalFont)
                    End If

                    For tmpJustifyWrdIdx As Integer = 0 To tmpJustifyLineSplit.Count - 1
                        If tmpJustifyWrdIdx > 0 Then
                            tmpCrNextX = CSng(tmpCrNextX + tmpSpaceningWidth)
                        End If

                        Dim tmpJustifyWord = tmpJustifyLineSplit(tmpJustifyWrdIdx)
                        tmpElementSize = ContentUlt.GraphicsMeasureString(tmpGraphics, tmpJustifyWord, tmpJustifyFont)
                        tmpElementSize.Width = tmpElementSize.Width * 96 / tmpGraphics.DpiX
                        tmpElementSize.Height = tmpElementSize.Height * 96 / tmpGraphics.DpiY

                        ' tmpCrRowY holds the element's ascent ratio here, not a row coordinate.
                        tmpCrRowY = tmpElementCenterInfo.Item(tmpJustifyElement)
                        ' Each word grows crRows.C by one slot; Col records the new slot's index,
                        ' and the finished entry is written into that last slot once all its
                        ' fields are set.
                        ReDim Preserve crRows.C(crRows.C.Length)
                        tmpCrCol = clsPrint.Columns.Default
                        ' Names combine cell name, line, element and word indexes, e.g.
                        ' "Cell1_St_0_2_1", so each word of the cell gets a distinct name.
                        tmpCrCol.Name = docCell.Name & "_St_" & tmpLineIdx & "_" & tmpJustifyElemIdx & "_" & tmpJustifyWrdIdx
                        ' Header and footer areas share the mapping used for AreaC; any other area
                        ' leaves K at its value from clsPrint.Columns.Default.
                        Select Case docCell.ContentArea
                            Case ContentAreas.AreaA
                                tmpCrCol.K = clsPrint.IsND.A
                            Case ContentAreas.AreaB
                                tmpCrCol.K = clsPrint.IsND.B
                            Case ContentAreas.AreaC, ContentAreas.HeaderArea, ContentAreas.FooterArea
                                tmpCrCol.K = clsPrint.IsND.C
                            Case ContentAreas.AreaD
                                tmpCrCol.K = clsPrint.IsND.D
                        End Select

                        tmpCrCol.In = docCell.Visible
                        tmpCrCol.FN = tmpJustifyElement.Font.Name
                        If tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript Then
                            tmpCrCol.FS = tmpJustifyElement.Font.Size * ContentUlt.SubscriptSizeRatio
                        Else

                            tmpCrCol.FS = tmpJustifyElement.Font.Size
                        End If

                        tmpCrCol.FSt = tmpJustifyElement.Font.Style
                        tmpCrCol.FC = tmpJustifyElement.ForeColor
                        tmpCrCol.BC = tmpJustifyElement.BackColor
                        ' Superscript words use TopCenter alignment; all others, subscripts
                        ' included, use MiddleCenter.
                        If tmpJustifyElement.Superscript Then
                            tmpCrCol.L = ContentAlignment.TopCenter
                        Else
                            tmpCrCol.L = ContentAlignment.MiddleCenter
                        End If
                        tmpCrCol.TrO = True
                        tmpCrCol.Row = tmpCrRowIdx
                        tmpCrCol.Col = crRows.C.Length - 1
                        tmpCrCol.ND = tmpJustifyWord
                        tmpCrCol.X = CSng(tmpCrNextX)
                        ' Baseline rule: Y = line top + line height * line ratio - word height *
                        ' element ratio. Example: line top 0, line height 10 and line ratio 0.8
                        ' put the baseline at 8; a word 5 high with ratio 0.75 gets Y = 8 - 3.75 =
                        ' 4.25.
                        tmpCrCol.Y = CSng(tmpLineBounds.Y + (tmpLineBounds.Height * tmpCrRowHorizontalRatio) - ContentUlt.PixelToMilimet(tmpElementSize.Height) * tmpCrRowY)
                        tmpCrCol.Rong = CSng(ContentUlt.PixelToMilimet(tmpElementSize.Width))
                        tmpCrCol.Cao = CSng(ContentUlt.PixelToMilimet(tmpElementSize.Height))
                        If tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript Then
                            ' For sub- and superscripts, tmpCrRowX is reused to hold a reference
                            ' height: a sample string measured in the element's full-size font,
                            ' scaled to 96 per inch. Y is recomputed as if a full-size word sat on
                            ' the baseline, so a superscript shares that top edge; a subscript
                            ' moves down by the reference height minus its reduced height so their
                            ' bottoms meet. Reference 20 and reduced height 14 shift a subscript
                            ' down by the converted 6.
                            Dim tmpFontSetDefHeigh As SizeF = tmpGraphics.MeasureString("ghẨ Ạ", tmpJustifyElement.Font)
                            tmpCrRowX = tmpFontSetDefHeigh.Height
                            tmpCrRowX = tmpCrRowX * 96 / tmpGraphics.DpiY
                            tmpJustifyFont.Dispose()
                            tmpJustifyFont = New Font(tmpJustifyElement.Font.Name, tmpJustifyElement.Font.Size * If(tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript, ContentUlt.SubscriptSizeRatio, 1), tmpJustifyElement.Font.Style, tmpJustifyElement.Font.Unit, tmpJustifyElement.Font.GdiCharSet, tmpJustifyElement.Font.GdiVerticalFont)
                            tmpElementSize = ContentUlt.GraphicsMeasureString(tmpGraphics, tmpJustifyWord, tmpJustifyFont)
                            tmpElementSize.Width = tmpElementSize.Width * 96 / tmpGraphics.DpiX
                            tmpElementSize.Height = tmpElementSize.Height * 96 / tmpGraphics.DpiY
                            tmpCrCol.Y = CSng(tmpLineBounds.Y + (tmpLineBounds.Height * tmpCrRowHorizontalRatio) - ContentUlt.PixelToMilimet(tmpCrRowX) * tmpCrRowY)
                            If tmpJustifyElement.Subscript Then
                                tmpCrCol.Y = tmpCrCol.Y + ContentUlt.PixelToMilimet(tmpCrRowX) - ContentUlt.PixelToMilimet(tmpElementSize.Height)
                            End If
                            ' Cao takes the reduced word's height, while Rong keeps the width
                            ' measured earlier in the reduced font.
                            tmpCrCol.Cao = CSng(ContentUlt.PixelToMilimet(tmpElementSize.Height))
                        End If

                        ' crRows.C.Count - 1 is the same slot as the Col index set above.
                        crRows.C(crRows.C.Count - 1) = tmpCrCol
                        ' The next word starts where this one ends; justified gaps are added
                        ' separately.
                        tmpCrNextX = CSng(tmpCrNextX + tmpCrCol.Rong)
                    Next

                    If tmpJustifyElement.Subscript OrElse tmpJustifyElement.Superscript Then
                        tmpJustifyFont.Dispose()
                    End If

                    If tmpJustifyElemIdx < tmpStyleLine.ElementCount - 1 AndAlso tmpJustifyLineSplit.Count > 0 AndAlso tmpJustifyElement.Text.LastIndexOf(" "c) = tmpJustifyElement.Text.Length - 1 Then
                        tmpCrNextX = CSng(tmpCrNextX + tmpSpaceningWidth)
                    End If
                Next
            Else
                ' Non-justified lines start at the X computed for the line in the second pass, and
                ' pieces are laid end to end with no extra spacing.
                tmpCrNextX = tmpLineBounds.X
                Dim tmpCrElem As CommonComponents.ContentHelper.TextStyleElement = Nothing
                Dim tmpCrElemIdx As Integer = 0
                Dim tmpCrWrdIdx As Integer = 0
                Dim tmpCrWrd As String = Nothing
                Dim tmpCrWrdFont As Font = Nothing
                Dim tmpElemCrWrdCount As Integer
                For tmpElemIdx As Integer = 0 To tmpStyleLine.ElementCount - 1
                    tmpCrElem = tmpStyleLine(tmpElemIdx)
                    tmpCrRowY = tmpElementCenterInfo.Item(tmpCrElem)

                    tmpCrWrdFont = tmpCrElem.Font
                    If tmpCrElem.Subscript OrElse tmpCrElem.Superscript Then
                        tmpCrWrdFont = New Font(tmpCrElem.Font.Name, tmpCrElem.Font.Size * If(tmpCrElem.Subscript OrElse tmpCrElem.Superscript, ContentUlt.SubscriptSizeRatio, 1), tmpCrElem.Font.Style, tmpCrElem.Font.Unit, tmpCrElem.Font.GdiCharSet, tmpCrElem.Font.GdiVerticalFont)
                    End If

                    tmpCrWrdIdx = 0
                    tmpCrElemIdx = 0
                    tmpElemCrWrdCount = 0

                    ' The scan cuts the element text into pieces that each end just before the
                    ' next space, so spaces stay attached to the following word. Example: "ab cd"
                    ' yields "ab" and " cd"; "a  b" yields "a", " " and " b". An element with
                    ' empty text yields no pieces.
                    While tmpCrWrdIdx <= tmpCrElem.Text.Length - 1
                        tmpCrElemIdx = tmpCrWrdIdx
                        While tmpCrElemIdx <= tmpCrElem.Text.Length - 1
                            If tmpCrElemIdx = tmpCrElem.Text.Length - 1 OrElse tmpCrElem.Text(tmpCrElemIdx + 1) = " "c Then
                                Exit While
                            End If

                            tmpCrElemIdx += 1
                        End While

                        tmpCrWrd = tmpCrElem.Text.Substring(tmpCrWrdIdx, tmpCrElemIdx - tmpCrWrdIdx + 1)
                        tmpElementSize = ContentUlt.GraphicsMeasureString(tmpGraphics, tmpCrWrd, tmpCrWrdFont)
                        'Xu li do cao chu thay doi tu 30 xuong 29.625
                        tmpElementSize.Width = tmpElementSize.Width * 96 / tmpGraphics.DpiX
                        tmpElementSize.Height = tmpElementSize.Height * 96 / tmpGraphics.DpiY

                        ReDim Preserve crRows.C(crRows.C.Length)
                        tmpCrCol = clsPrint.Columns.Default
                        ' tmpElemCrWrdCount numbers the pieces within the element so their names
                        ' stay distinct.
                        tmpCrCol.Name = docCell.Name & "_St_" & tmpLineIdx & "_" & tmpElemIdx & "_" & tmpElemCrWrdCount
                        Select Case docCell.ContentArea
                            Case ContentAreas.AreaA
                                tmpCrCol.K = clsPrint.IsND.A
                            Case ContentAreas.AreaB
                                tmpCrCol.K = clsPrint.IsND.B
                            Case ContentAreas.AreaC, ContentAreas.HeaderArea, ContentAreas.FooterArea
                                tmpCrCol.K = clsPrint.IsND.C
                            Case ContentAreas.AreaD
                                tmpCrCol.K = clsPrint.IsND.D
                        End Select

                        tmpCrCol.In = docCell.Visible
                        tmpCrCol.FN = tmpCrElem.Font.Name
                        If tmpCrElem.Subscript OrElse tmpCrElem.Superscript Then
                            tmpCrCol.FS = tmpCrElem.Font.Size * ContentUlt.SubscriptSizeRatio
                        Else
                            tmpCrCol.FS = tmpCrElem.Font.Size
                        End If
                        tmpCrCol.FSt = tmpCrElem.Font.Style
                        tmpCrCol.FC = tmpCrElem.ForeColor
                        tmpCrCol.BC = tmpCrElem.BackColor
                        If tmpCrElem.Superscript Then
                            tmpCrCol.L = ContentAlignment.TopCenter
                        Else
                            tmpCrCol.L = ContentAlignment.MiddleCenter
                        End If

                        tmpCrCol.TrO = True
                        tmpCrCol.Row = tmpCrRowIdx
                        tmpCrCol.Col = crRows.C.Length - 1
                        tmpCrCol.ND = tmpCrWrd
                        tmpCrCol.X = CSng(tmpCrNextX)
                        ' Same baseline rule as the justified path, using the piece's size
                        ' measured in its own, possibly reduced, font.
                        tmpCrCol.Y = CSng(tmpLineBounds.Y + (tmpLineBounds.Height * tmpCrRowHorizontalRatio) - ContentUlt.PixelToMilimet(tmpElementSize.Height) * tmpCrRowY)
                        tmpCrCol.Rong = CSng(ContentUlt.PixelToMilimet(tmpElementSize.Width))
                        tmpCrCol.Cao = CSng(ContentUlt.PixelToMilimet(tmpElementSize.Height))
                        ' Sub- and superscript repositioning matches the justified path: the
                        ' full-size reference height sets the top, and subscripts drop by the
                        ' difference between the reference and reduced heights.
                        If tmpCrElem.Subscript OrElse tmpCrElem.Superscript Then
                            Dim tmpFontSetDefHeigh As SizeF = tmpGraphics.MeasureString("ghẨ Ạ", tmpCrElem.Font)
                            tmpCrRowX = tmpFontSetDefHeigh.Height
                            tmpCrRowX = tmpCrRowX * 96 / tmpGraphics.DpiY
                            tmpCrWrdFont.Dispose()
                            tmpCrWrdFont = New Font(tmpCrElem.Font.Name, tmpCrElem.Font.Size * ContentUlt.SubscriptSizeRatio, tmpCrElem.Font.Style, tmpCrElem.Font.Unit, tmpCrElem.Font.GdiCharSet, tmpCrElem.Font.GdiVerticalFont)
                            Dim tmpCrWrdSize As SizeF = ContentUlt.GraphicsMeasureString(tmpGraphics, tmpCrWrd, tmpCrWrdFont)
                            tmpCrWrdSize.Width = tmpCrWrdSize.Width * 96 / tmpGraphics.DpiX
                            tmpCrWrdSize.Height = tmpCrWrdSize.Height * 96 / tmpGraphics.DpiY
                            tmpCrCol.Y = CSng(tmpLineBounds.Y + (tmpLineBounds.Height * tmpCrRowHorizontalRatio) - ContentUlt.PixelToMilimet(tmpCrRowX) * tmpCrRowY)
                            If tmpCrElem.Subscript Then
                                tmpCrCol.Y = tmpCrCol.Y + ContentUlt.PixelToMilimet(tmpCrRowX) - ContentUlt.PixelToMilimet(tmpCrWrdSize.Height)
                            End If

                            tmpCrCol.Cao = CSng(ContentUlt.PixelToMilimet(tmpCrWrdSize.Height))
                        End If

                        crRows.C(crRows.C.Count - 1) = tmpCrCol
                        tmpCrNextX = CSng(tmpCrNextX + tmpCrCol.Rong)
                        ' Scanning resumes right after the piece's last character, at the space
                        ' that begins the next piece.
                        tmpCrWrdIdx = tmpCrElemIdx + 1
                        tmpElemCrWrdCount += 1
                    End While
                    ' Releases the reduced font created for this element; the element's own font
                    ' is left alone.
                    If tmpCrElem.Subscript OrElse tmpCrElem.Superscript Then
                        tmpCrWrdFont.Dispose()
                    End If
                Next
            End If

        Next

        ' The scratch graphics and bitmap serve all three passes and are released only after the
        ' last entry is emitted.
        tmpGraphics.Dispose()
        tmpBitmap.Dispose()

    End Sub

End Class
