' Turns one signature-type document cell into print-engine output: text columns appended to a row,
' and images appended to the image list of the first page. The cell rectangle is first divided
' into regions: bottom strips for the signer name and the description, top strips for the title
' and subtitle, a square for the signed mark, and a note region cut from what remains. Then one
' output is emitted for each enabled region. Settings come from three serialized strings on the
' cell. Whether signed data exists decides whether the mark, note and description appear, and
' whether a blank signature image stands in for a missing one. New entries are added by growing
' arrays one slot at a time, so crRows.C and clsPage.P(0) must already exist before the call.
Imports System.Drawing
Imports CommonComponents
Imports System.Linq
Imports System.Windows.Forms
Imports CommonPrint
Imports LrSystemCore.clsPrint

Partial Public Class PrtDocumentConverter

    ''' <summary>
    ''' Borders go on the existing clsCell, which also carries the error text. Title, subtitle,
    ''' note, signer name and description become extra columns appended to crRows. The signature
    ''' image and the mark go to clsPage.P(0).A. The offsets dX and dY shift the cell's position; dY
    ''' arrives as a string and is converted with CDbl.
    ''' </summary>
    Protected Overridable Sub SetDocCellDataToClsPrintCellTextSignature(ByVal docCell As PrtDocumentCell, ByRef clsCell As LrSystemCore.clsPrint.Columns, _
                                                               ByVal clsPage As LrSystemCore.clsPrint.Pages, ByRef crRows As LrSystemCore.clsPrint.Rows, _
                                                               ByVal dX As Single, ByVal dY As String, ByVal settings As PrtDocumentToClsPrintSettings)

        '1. Tao Print_The use Columns class de in ra
        '2. Tao Print_Ejc (image) use Images class de in ra So chu ky dien tu

        'mac dinh in chu ky
        SetDocCellBorderToClsPrintCell(docCell, clsCell, clsPage)
        ' A cell with an error code shows only its own text in red in the main column and skips
        ' all signature layout, so its borders are the only other output.
        If docCell.ErrorCode <> 0 Then
            clsCell.ND = docCell.Text
            clsCell.FC = Color.Red
            Return
        End If
        ' The working rectangle is the cell shifted by the offsets. For example, X = 10 and dX = 5
        ' give bound.X = 15. Every region below is measured from this rectangle.
        Dim bound As RectangleF = New RectangleF(docCell.X + dX, docCell.Y + CDbl(dY), docCell.Width, docCell.Height)

        Dim signCfg As ISignatureConfig = Nothing
        ' The config object is built from the type named in PrintConfigs and overwritten from
        ' SmartCellConfig only when that string is non-empty; otherwise it keeps its constructor
        ' defaults.
        signCfg = CType(CallConstructor(PrintConfigs.SignatureCfgType), ISignatureConfig)
        If Not IsNullOrEmpty(docCell.SmartCellConfig) Then signCfg.ValueFromString(docCell.SmartCellConfig)

        ' The signed data exists only when SmartCellData is non-empty. A Nothing here is still
        ' passed to the title and subtitle getters and means the cell is unsigned.
        Dim signData As TORSATECPrintSignatureData = Nothing
        If Not IsNullOrEmpty(docCell.SmartCellData) Then
            signData = New TORSATECPrintSignatureData
            signData.ValueFromString(docCell.SmartCellData)
        End If

        ' This flag gates the mark and the description. The note and the blank-signature fallback
        ' test signData directly, which is equivalent.
        Dim hasData As Boolean = Not signData Is Nothing

        Dim MarkImage As Image = My.Resources.SignedMark

        Dim signCellInfo As New TORSATECSmartSignatureCellInfo
        If Not IsNullOrEmpty(docCell.SmartCellExConfig) Then signCellInfo.ValueFromString(docCell.SmartCellExConfig)

        ' All regions start empty. A region that is never assigned stays zero-sized, and the title
        ' and subtitle checks further down compare against an empty Rectangle.
        Dim signCotentBound As New RectangleF(), signDescriptionCotentBound As New RectangleF(), signerNameCotentBound As New RectangleF()
        Dim signedMarkBound As New RectangleF(), signedNoteBound As New RectangleF()
        Dim signTitleBound As New Rectangle(), signSubtitleBound As New Rectangle()

        Dim signTitle As String = signCfg.GetSignTitle(signData, signCellInfo, True)
        Dim signSubtitle As String = signCfg.GetSignSubtitle(signData, signCellInfo, True)

        ' Each optional part needs both its visibility switch and non-empty content before any
        ' space is reserved for it.
        Dim hasSignTitle As Boolean = signCellInfo.SignTitleVisible AndAlso Not IsNullOrEmpty(signTitle)
        Dim hasSignSubtitle As Boolean = signCellInfo.SignSubtitleVisible AndAlso Not IsNullOrEmpty(signSubtitle)

        Dim hasSignerName As Boolean = signCellInfo.ShowSignerName AndAlso Not IsNullOrEmpty(docCell.Text)
        Dim hasSignDescription As Boolean = signCellInfo.SignedDescriptionVisible AndAlso Not IsNullOrEmpty(signCellInfo.SignedDesctiption)

        ' When both bottom strips are needed they stack, with the signer name above the
        ' description. Bound height 100, name 20 and description 15 put the name at Bottom - 35
        ' and the description at Bottom - 15, leaving a content height of 65.
        If hasSignerName AndAlso hasSignDescription Then

            Dim signerNameHeight As Integer = 0
            ' A height of -1 is the sentinel for the document's default cell height. Any other
            ' value is used as-is, with no unit scaling, unlike the title and subtitle heights.
            If signCellInfo.SignerNameHeight = -1 Then
                signerNameHeight = docCell.Document.DefaultCellHeight
            Else
                signerNameHeight = CInt(signCellInfo.SignerNameHeight)
            End If

            Dim signDescriptionHeight As Integer = 0
            If signCellInfo.SignedDescriptionHeight = -1 Then
                signDescriptionHeight = docCell.Document.DefaultCellHeight
            Else
                signDescriptionHeight = CInt(signCellInfo.SignedDescriptionHeight)
            End If

            signerNameCotentBound = New Rectangle(CInt(bound.X), CInt(bound.Bottom - signerNameHeight - signDescriptionHeight), CInt(bound.Width), signerNameHeight)
            signDescriptionCotentBound = New Rectangle(CInt(bound.X), CInt(bound.Bottom - signDescriptionHeight), CInt(bound.Width), signDescriptionHeight)
            ' Math.Max keeps the content height at zero or above when the strips are taller than
            ' the cell. The strips themselves are not shrunk.
            signCotentBound = New Rectangle(CInt(bound.X), CInt(bound.Top), CInt(bound.Width), CInt(Math.Max(0, bound.Height - signerNameHeight - signDescriptionHeight)))

        Else

            ' With only one bottom strip, that strip takes the full bottom and the content area is
            ' reduced by its height alone.
            If hasSignerName Then

                Dim signerNameHeight As Integer = 0
                If signCellInfo.SignerNameHeight = -1 Then
                    signerNameHeight = docCell.Document.DefaultCellHeight
                Else
                    signerNameHeight = CInt(signCellInfo.SignerNameHeight)
                End If

                signerNameCotentBound = New Rectangle(CInt(bound.X), CInt(bound.Bottom - signerNameHeight), CInt(bound.Width), signerNameHeight)
                signCotentBound = New Rectangle(CInt(bound.X), CInt(bound.Top), CInt(bound.Width), CInt(Math.Max(0, bound.Height - signerNameHeight)))

            ElseIf hasSignDescription Then

                Dim signDescriptionHeight As Integer = 0
                If signCellInfo.SignedDescriptionHeight = -1 Then
                    signDescriptionHeight = docCell.Document.DefaultCellHeight
                Else
                    signDescriptionHeight = CInt(signCellInfo.SignedDescriptionHeight)
                End If

                signDescriptionCotentBound = New Rectangle(CInt(bound.X), CInt(bound.Bottom - signDescriptionHeight), CInt(bound.Width), signDescriptionHeight)
                signCotentBound = New Rectangle(CInt(bound.X), CInt(bound.Top), CInt(bound.Width), CInt(Math.Max(0, bound.Height - signDescriptionHeight)))
            Else

                ' With neither strip, the whole cell remains available for the signature image,
                ' title, subtitle and note.
                signCotentBound = bound

            End If
        End If

        ' The title is cut from the top of the current content area, and the content moves down by
        ' the same amount. It always spans the full cell width, even when the content area has
        ' been narrowed.
        If hasSignTitle Then

            Dim signTitleHeight As Integer = 0
            If signCellInfo.SignTitleHeight = -1 Then
                signTitleHeight = docCell.Document.DefaultCellHeight
            Else
                ' An explicit height is multiplied by the constant factor; the *100/100 leaves the
                ' value unchanged. For example, 10 becomes CInt(37.795...) = 38. Only the -1
                ' sentinel uses the default cell height unscaled.
                signTitleHeight = CInt(signCellInfo.SignTitleHeight * 100.0F / 100.0F * 3.7795275590551185)
            End If

            signTitleBound = New Rectangle(CInt(bound.X), CInt(signCotentBound.Top), CInt(bound.Width), signTitleHeight)
            signCotentBound = New Rectangle(CInt(signCotentBound.X), CInt(signCotentBound.Top + signTitleHeight), CInt(signCotentBound.Width), CInt(Math.Max(0, signCotentBound.Height - signTitleHeight)))


        End If

        ' The subtitle is taken after the title, so it sits directly under the title, and the
        ' content area shrinks again.
        If hasSignSubtitle Then

            Dim signSubtitleHeight As Integer = 0
            If signCellInfo.SignSubtitleHeight = -1 Then
                signSubtitleHeight = docCell.Document.DefaultCellHeight
            Else
                signSubtitleHeight = CInt(signCellInfo.SignSubtitleHeight * 100.0F / 100.0F * 3.7795275590551185)
            End If

            signSubtitleBound = New Rectangle(CInt(bound.X), CInt(signCotentBound.Top), CInt(bound.Width), signSubtitleHeight)
            signCotentBound = New Rectangle(CInt(signCotentBound.X), CInt(signCotentBound.Top + signSubtitleHeight), CInt(signCotentBound.Width), CInt(Math.Max(0, signCotentBound.Height - signSubtitleHeight)))

        End If


        ' The mark is placed against the whole cell, not the content area, so it can overlap the
        ' image, title or strips.
        If hasData AndAlso signCellInfo.SignedMarkVisible Then

            ' An explicit width is capped at the cell width. A negative value means the image's
            ' own width, capped at half the cell width.
            If signCellInfo.SignedMarkWidth >= 0 Then
                signedMarkBound.Width = Math.Min(bound.Width, signCellInfo.SignedMarkWidth)
            Else
                signedMarkBound.Width = Math.Min(MarkImage.Width, bound.Width / 2)
            End If

            If signCellInfo.SignedMarkHeight >= 0 Then
                signedMarkBound.Height = Math.Min(bound.Height, signCellInfo.SignedMarkHeight)
            Else
                signedMarkBound.Height = Math.Min(MarkImage.Height, bound.Height / 2)
            End If

            ' The mark is forced square on its smaller side. Width 80 and height 50 become 50 x
            ' 50.
            If signedMarkBound.Width <= signedMarkBound.Height Then
                signedMarkBound.Height = signedMarkBound.Width
            Else
                signedMarkBound.Width = signedMarkBound.Height
            End If

            ' The horizontal position comes from the column part of the alignment: left edge,
            ' right edge, or centred for any other value.
            Select Case signCellInfo.SignedMarkAlign
                Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                    signedMarkBound.X = bound.X
                Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                    signedMarkBound.X = bound.Right - signedMarkBound.Width
                Case Else
                    signedMarkBound.X = bound.X + (bound.Width - signedMarkBound.Width) / 2
            End Select

            ' The vertical position comes from the row part of the same alignment: top, bottom, or
            ' centred otherwise.
            Select Case signCellInfo.SignedMarkAlign
                Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                    signedMarkBound.Y = bound.Y
                Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                    signedMarkBound.Y = bound.Bottom - signedMarkBound.Height
                Case Else
                    signedMarkBound.Y = bound.Y + (bound.Height - signedMarkBound.Height) / 2
            End Select


        End If

        ' The note region is carved out of the content area left after the strips, title and
        ' subtitle. Moving or narrowing the content here also moves the signature image placed
        ' later.
        If Not signData Is Nothing AndAlso signCellInfo.SignedNoteVisible AndAlso Not IsNullOrEmpty(signCellInfo.SignedNote) Then

            Select Case signCellInfo.SignedNoteAlign
                Case ContentAlignment.MiddleCenter
                    ' A centred note overlays the whole content area and leaves the image region
                    ' unchanged.
                    signedNoteBound = signCotentBound
                Case Else

                    Dim oriBound As RectangleF = signCotentBound
                    ' By default the image keeps a square on the content's smaller side. With
                    ' content 200 x 120 aligned MiddleLeft and no explicit width, the note gets 80
                    ' on the left and the content becomes 120 wide, starting at X + 80.
                    Dim signSignedMinWidth As Single = If(oriBound.Width <= oriBound.Height, oriBound.Width, oriBound.Height)
                    signedNoteBound = oriBound

                    Select Case signCellInfo.SignedNoteAlign
                        Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight, _
                             ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight

                            ' For top and bottom alignments, the width kept for the image becomes
                            ' the content height minus the measured note text height. Content 200
                            ' x 120 with a text height of 20 keeps 100 for the image.
                            Dim signedNoteStyleBox As CommonComponents.ContentHelper.TextStyleBox = GetCellSignNoteStyleBox(signData, signCellInfo, 1.0F, docCell.Opacity)
                            Dim signSignedNoteTextSize As SizeF = signedNoteStyleBox.Measure(_gms)

                            signSignedMinWidth = Math.Max(0, oriBound.Height - signSignedNoteTextSize.Height * 100.0F / 100.0F)

                    End Select

                    Select Case signCellInfo.SignedNoteAlign
                        ' A left note takes an explicit width (capped at the content width) or
                        ' everything except the kept width, and the content is pushed right past
                        ' it.
                        Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft

                            signedNoteBound.X = oriBound.X
                            If signCellInfo.SignedNoteWidth >= 0 Then
                                signedNoteBound.Width = Math.Min(oriBound.Width, signCellInfo.SignedNoteWidth)
                                signCotentBound.Width = Math.Max(0, oriBound.Width - signedNoteBound.Width)
                            Else
                                signedNoteBound.Width = oriBound.Width - signSignedMinWidth
                                signCotentBound.Width = signSignedMinWidth
                            End If
                            signCotentBound.X = oriBound.X + signedNoteBound.Width

                        ' A right note is anchored to the right edge. The content keeps its X and
                        ' only narrows.
                        Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight

                            If signCellInfo.SignedNoteWidth >= 0 Then
                                signedNoteBound.Width = Math.Min(oriBound.Width, signCellInfo.SignedNoteWidth)
                                signCotentBound.Width = Math.Max(0, oriBound.Width - signedNoteBound.Width)
                            Else
                                signedNoteBound.Width = oriBound.Width - signSignedMinWidth
                                signCotentBound.Width = signSignedMinWidth
                            End If
                            signedNoteBound.X = oriBound.Right - signedNoteBound.Width

                        ' Centre-column alignments (TopCenter, BottomCenter) give the note the
                        ' full content width and leave the content width unchanged.
                        Case Else
                            signedNoteBound.Width = signCotentBound.Width
                    End Select

                    Select Case signCellInfo.SignedNoteAlign
                        ' A top note takes an explicit height (capped at the content height) or
                        ' the default cell height, and the content moves down below it.
                        Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight

                            signedNoteBound.Y = oriBound.Y
                            If signCellInfo.SignedNoteHeight >= 0 Then
                                signedNoteBound.Height = Math.Min(oriBound.Height, signCellInfo.SignedNoteHeight)
                                signCotentBound.Height = Math.Max(0, oriBound.Height - signedNoteBound.Height)
                            Else
                                signedNoteBound.Height = docCell.Document.DefaultCellHeight
                                signCotentBound.Height = Math.Max(0, oriBound.Height - docCell.Document.DefaultCellHeight)
                            End If
                            signCotentBound.Y = oriBound.Y + signedNoteBound.Height

                        ' A bottom note is anchored to the bottom edge and the content keeps its
                        ' Y. The fallback height is again the default cell height.
                        Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight

                            If signCellInfo.SignedNoteHeight >= 0 Then
                                signedNoteBound.Height = Math.Min(oriBound.Height, signCellInfo.SignedNoteHeight)
                                signCotentBound.Height = Math.Max(0, oriBound.Height - signedNoteBound.Height)
                            Else
                                signedNoteBound.Height = docCell.Document.DefaultCellHeight
                                signCotentBound.Height = Math.Max(0, oriBound.Height - docCell.Document.DefaultCellHeight)
                            End If
                            signedNoteBound.Y = oriBound.Bottom - signedNoteBound.Height

                        ' Middle-row alignments give the note the full content height, side by
                        ' side with the image.
                        Case Else

                            signedNoteBound.Height = signCotentBound.Height

                    End Select
            End Select
        End If


        'Tao The in--------------------------------------
        If hasSignTitle AndAlso signTitleBound <> Nothing Then

            ' The row array grows by one slot, and the new column is written into the last index
            ' at the end of the block. Count comes from LINQ over the array and equals Length.
            ReDim Preserve crRows.C(crRows.C.Length)
            Dim newClsCell As LrSystemCore.clsPrint.Columns = Columns.Default
            newClsCell.X = signTitleBound.X
            newClsCell.Y = signTitleBound.Y
            newClsCell.Rong = signTitleBound.Width
            newClsCell.Cao = signTitleBound.Height
            newClsCell.Name = docCell.Name & "_Title"
            newClsCell.K = clsCell.K
            If settings.ReplaceTabChar Then
                newClsCell.ND = signTitle.Replace(vbTab, ContentHelper.ContentUlt.TabRepChar)
            Else
                newClsCell.ND = signTitle
            End If
            newClsCell.BC = docCell.BackColor

            If docCell.Opacity <> 100.0F Then
                ' Opacity is a percentage mapped to the alpha channel. For example, 50 gives
                ' CInt(127.5) = 128.
                newClsCell.FC = Color.FromArgb(CInt(255.0F * docCell.Opacity / 100.0F), signCellInfo.SignTitleForeColor)
            Else
                newClsCell.FC = signCellInfo.SignTitleForeColor
            End If

            ' Without a configured font, the title uses the cell font made bold. Only that locally
            ' created font is disposed, because the column keeps just the name, size and style
            ' values.
            Dim tmpFont As Font = signCellInfo.SignTitleFont
            If tmpFont Is Nothing Then
                tmpFont = docCell.Font
                tmpFont = New Font(tmpFont.Name, tmpFont.Size, tmpFont.Style Or FontStyle.Bold, tmpFont.Unit)
            End If

            newClsCell.FN = tmpFont.Name
            newClsCell.FS = tmpFont.Size
            newClsCell.FSt = tmpFont.Style
            If signCellInfo.SignTitleFont Is Nothing Then tmpFont.Dispose()
            newClsCell.In = docCell.Visible
            newClsCell.Justify = docCell.Justify
            newClsCell.L = PrtAlignToClsPrintAlign(docCell.Alignment, docCell.RotateAngle)
            newClsCell.TrO = docCell.Overflow
            newClsCell.Vol = CInt(docCell.RotateAngle)
            newClsCell.Aut = True
            crRows.C(crRows.C.Count - 1) = newClsCell

        End If

        If hasSignSubtitle AndAlso signSubtitleBound <> Nothing Then

            ReDim Preserve crRows.C(crRows.C.Length)
            Dim newClsCell As LrSystemCore.clsPrint.Columns = Columns.Default
            newClsCell.X = signSubtitleBound.X
            newClsCell.Y = signSubtitleBound.Y
            newClsCell.Rong = signSubtitleBound.Width
            newClsCell.Cao = signSubtitleBound.Height
            newClsCell.Name = docCell.Name & "_Subtitle"
            newClsCell.K = clsCell.K

            If settings.ReplaceTabChar Then
                newClsCell.ND = signSubtitle.Replace(vbTab, ContentHelper.ContentUlt.TabRepChar)
            Else
                newClsCell.ND = signSubtitle
            End If

            newClsCell.BC = docCell.BackColor

            If docCell.Opacity <> 100.0F Then
                newClsCell.FC = Color.FromArgb(CInt(255.0F * docCell.Opacity / 100.0F), signCellInfo.SignSubtitleForeColor)
            Else
                newClsCell.FC = signCellInfo.SignSubtitleForeColor
            End If

            ' Without a configured font, the subtitle uses the cell font with bold cleared and
            ' italic added. For example, Bold|Underline becomes Italic|Underline.
            Dim tmpFont As Font = signCellInfo.SignSubtitleFont
            If tmpFont Is Nothing Then
                tmpFont = docCell.Font
                tmpFont = New Font(tmpFont.Name, tmpFont.Size, (tmpFont.Style And (Not FontStyle.Bold)) Or FontStyle.Italic, tmpFont.Unit)
            End If

            newClsCell.FN = tmpFont.Name
            newClsCell.FS = tmpFont.Size
            newClsCell.FSt = tmpFont.Style
            If signCellInfo.SignSubtitleFont Is Nothing Then tmpFont.Dispose()
            newClsCell.In = docCell.Visible
            newClsCell.Justify = docCell.Justify
            newClsCell.L = PrtAlignToClsPrintAlign(docCell.Alignment, docCell.RotateAngle)
            newClsCell.TrO = docCell.Overflow
            newClsCell.Vol = CInt(docCell.RotateAngle)
            newClsCell.Aut = True
            crRows.C(crRows.C.Count - 1) = newClsCell

        End If

        ' The cell's own image is preferred. A signed cell without one gets the configured blank
        ' signature, and an unsigned cell without an image draws nothing.
        Dim imgCell As Image = docCell.Image
        If docCell.ErrorCode = 0 AndAlso Not signData Is Nothing AndAlso docCell.Image Is Nothing Then imgCell = PrintConfigs.BlankSignature

        If Not imgCell Is Nothing Then

            'Tao print_Ejc Image
            If clsPage.P(0).A Is Nothing Then
                ReDim clsPage.P(0).A(0)
            Else
                ReDim Preserve clsPage.P(0).A(clsPage.P(0).A.Length)
            End If

            ' The image is scaled to the final content area, after the strips, title, subtitle and
            ' note have all been removed, using the cell's image layout.
            imgCell = Me.GetScaledImageF(imgCell, New SizeF(signCotentBound.Width, signCotentBound.Height), docCell.ImageLayout, False)

            If docCell.Opacity <> 100.0F Then
                imgCell = ComUlt.SetImageOpacity(imgCell, docCell.Opacity / 100.0F)
            End If

            ' The angle is reduced modulo 360 before the zero test. For example, 450 becomes 90,
            ' and 360 skips rotation entirely.
            Dim rotateAngle As Single = docCell.RotateAngle Mod 360
            If rotateAngle <> 0.0F Then imgCell = RotateImage(imgCell, rotateAngle)

            ' X1 and Y1 hold the position, while X2 and Y2 hold the width and height, not a second
            ' corner.
            With clsPage.P(0).A(clsPage.P(0).A.Length - 1)
                .X2 = signCotentBound.Width
                .Y2 = signCotentBound.Height
                .X1 = signCotentBound.X
                .Y1 = signCotentBound.Y
                .Image = imgCell
                .Print = docCell.Visible
            End With

        End If

        If hasData AndAlso signCellInfo.SignedMarkVisible Then

            If clsPage.P(0).A Is Nothing Then
                ReDim clsPage.P(0).A(0)
            Else
                ReDim Preserve clsPage.P(0).A(clsPage.P(0).A.Length)
            End If

            ' The mark bitmap is zoom-scaled into the square computed earlier, and then receives
            ' the same opacity and rotation as the signature image.
            imgCell = MarkImage

            imgCell = Me.GetScaledImageF(imgCell, New SizeF(signedMarkBound.Width, signedMarkBound.Height), ImageLayout.Zoom, False)

            If docCell.Opacity <> 100.0F Then
                imgCell = ComUlt.SetImageOpacity(imgCell, docCell.Opacity / 100.0F)
            End If

            Dim rotateAngle As Single = docCell.RotateAngle Mod 360
            If rotateAngle <> 0.0F Then imgCell = RotateImage(imgCell, rotateAngle)

            With clsPage.P(0).A(clsPage.P(0).A.Length - 1)
                .X2 = signedMarkBound.Width
                .Y2 = signedMarkBound.Height
                .X1 = signedMarkBound.X
                .Y1 = signedMarkBound.Y
                .Image = imgCell
                ' The mark entry is marked printable regardless of the cell's Visible flag, unlike
                ' the signature image.
                .Print = True
            End With


        End If


        ' - Print_Note ghi chu    

        Dim noteTextString As String
        ' The note needs signed data as well as visible, non-empty note text. The text is produced
        ' from the data by the cell-info object.
        If Not signData Is Nothing AndAlso signCellInfo.SignedNoteVisible AndAlso Not IsNullOrEmpty(signCellInfo.SignedNote) Then

            noteTextString = signCellInfo.GetSignedNoteText(signData, True)

            If settings.ReplaceTabChar Then
                noteTextString = noteTextString.Replace(vbTab, ContentHelper.ContentUlt.TabRepChar)
            End If


            ' A temporary borderless document cell carries the note's font, colour, text and
            ' region. This lets the shared HTML or plain-text conversion lay it out like any other
            ' text cell.
            Dim docCellNote As New PrtDocumentCell
            docCellNote.Name = docCell.Name & "_Note"
            docCellNote.CellType = CommonPrint.CellTypes.CellHasText
            docCellNote.Font = signCellInfo.SignedNoteFont
            docCellNote.ForeColor = signCellInfo.SignedNoteForeColor
            docCellNote.BorderLeftStyle = CommonComponents.ContentHelper.CellBorderStyles.None
            docCellNote.BorderTopStyle = CommonComponents.ContentHelper.CellBorderStyles.None
            docCellNote.BorderRightStyle = CommonComponents.ContentHelper.CellBorderStyles.None
            docCellNote.BorderBottomStyle = CommonComponents.ContentHelper.CellBorderStyles.None
            docCellNote.Text = noteTextString
            docCellNote.TextInHtml = docCell.TextInHtml
            docCellNote.Overflow = docCell.Overflow
            ' Only the horizontal note alignment is configurable; the vertical placement is always
            ' the middle row.
            Select Case signCellInfo.SignedNoteTextAlign
                Case HorizontalAlignment.Left
                    docCellNote.Alignment = ContentAlignment.MiddleLeft
                Case HorizontalAlignment.Right
                    docCellNote.Alignment = ContentAlignment.MiddleRight
                Case Else
                    docCellNote.Alignment = ContentAlignment.MiddleCenter
            End Select

            docCellNote.Bounds = signedNoteBound
            docCellNote.ContentArea = docCell.ContentArea
            docCellNote.ContentBlockNo = docCell.ContentBlockNo

            ReDim Preserve crRows.C(crRows.C.Length)
            Dim newClsCell As LrSystemCore.clsPrint.Columns = Columns.Default
            newClsCell.Name = docCellNote.Name
            newClsCell.X = signedNoteBound.X
            newClsCell.Y = signedNoteBound.Y
            newClsCell.Rong = signedNoteBound.Width
            newClsCell.Cao = signedNoteBound.Height
            newClsCell.K = clsCell.K
            newClsCell.TrO = docCellNote.Overflow
            ' The column starts with empty text; its content comes from the conversion call below.
            newClsCell.ND = ""
            ' In HTML mode the empty column fills the reserved slot before
            ' AddHtmlTextCellToClsPrintRow is called with the temporary cell and the row.
            If docCell.TextInHtml Then

                crRows.C(crRows.C.Count - 1) = newClsCell
                AddHtmlTextCellToClsPrintRow(docCellNote, crRows, 0, 0)

            Else
                ' In plain mode the column is written to the row's last slot only after
                ' SetDocCellDataToClsPrintCellText has run on it.
                SetDocCellDataToClsPrintCellText(docCellNote, newClsCell, clsPage, crRows, 0, 0, settings)
                crRows.C(crRows.C.Count - 1) = newClsCell
            End If

        End If

        ' This test is the same as hasSignerName, so the name is drawn only in the strip reserved
        ' for it. It uses the cell's own text, font and colour.
        If Not IsNullOrEmpty(docCell.Text) AndAlso signCellInfo.ShowSignerName Then

            ReDim Preserve crRows.C(crRows.C.Length)

            Dim newClsCell As LrSystemCore.clsPrint.Columns = Columns.Default
            newClsCell.X = signerNameCotentBound.X
            newClsCell.Y = signerNameCotentBound.Y
            newClsCell.Rong = signerNameCotentBound.Width
            newClsCell.Cao = signerNameCotentBound.Height
            newClsCell.Name = docCell.Name & "_Name"
            newClsCell.K = clsCell.K


            If settings.ReplaceTabChar Then
                newClsCell.ND = docCell.Text.Replace(vbTab, ContentHelper.ContentUlt.TabRepChar)
            Else
                newClsCell.ND = docCell.Text
            End If

            newClsCell.BC = docCell.BackColor

            If docCell.Opacity <> 100.0F Then
                newClsCell.FC = Color.FromArgb(CInt(255.0F * docCell.Opacity / 100.0F), docCell.ForeColor)
            Else
                newClsCell.FC = docCell.ForeColor
            End If

            ' The cell font is read directly and not disposed here, because it belongs to the
            ' document cell.
            newClsCell.FN = docCell.Font.Name
            newClsCell.FS = docCell.Font.Size
            newClsCell.FSt = docCell.Font.Style
            newClsCell.In = docCell.Visible
            newClsCell.Justify = docCell.Justify
            newClsCell.L = PrtAlignToClsPrintAlign(docCell.Alignment, docCell.RotateAngle)
            newClsCell.TrO = docCell.Overflow
            newClsCell.Vol = CInt(docCell.RotateAngle)
            newClsCell.Aut = True
            crRows.C(crRows.C.Count - 1) = newClsCell

        End If

        ' The description also needs signed data. Without data its strip is still reserved above
        ' but left blank.
        If hasData AndAlso hasSignDescription Then


            Dim descString As String = signCellInfo.GetSignedDescriptionText(signData, True)

            If settings.ReplaceTabChar Then descString = descString.Replace(vbTab, ContentHelper.ContentUlt.TabRepChar)

            Dim docCellDesc As New PrtDocumentCell
            docCellDesc.Name = docCell.Name & "_Desc"
            docCellDesc.CellType = CommonPrint.CellTypes.CellHasText
            docCellDesc.Font = signCellInfo.SignedDescriptionFont
            docCellDesc.ForeColor = signCellInfo.SignedDescriptionForeColor
            docCellDesc.BorderLeftStyle = CommonComponents.ContentHelper.CellBorderStyles.None
            docCellDesc.BorderTopStyle = CommonComponents.ContentHelper.CellBorderStyles.None
            docCellDesc.BorderRightStyle = CommonComponents.ContentHelper.CellBorderStyles.None
            docCellDesc.BorderBottomStyle = CommonComponents.ContentHelper.CellBorderStyles.None
            docCellDesc.Text = descString
            docCellDesc.TextInHtml = docCell.TextInHtml
            docCellDesc.Overflow = docCell.Overflow
            ' Unlike the note, the description keeps the full configured content alignment,
            ' including its vertical part.
            docCellDesc.Alignment = signCellInfo.SignedDescriptionAlign
            docCellDesc.Bounds = signDescriptionCotentBound
            docCellDesc.ContentArea = docCell.ContentArea
            docCellDesc.ContentBlockNo = docCell.ContentBlockNo


            ReDim Preserve crRows.C(crRows.C.Length)
            Dim newClsCell As LrSystemCore.clsPrint.Columns = Columns.Default
            newClsCell.Name = docCellDesc.Name
            newClsCell.X = signDescriptionCotentBound.X
            newClsCell.Y = signDescriptionCotentBound.Y
            newClsCell.Rong = signDescriptionCotentBound.Width
            newClsCell.Cao = signDescriptionCotentBound.Height
            newClsCell.K = clsCell.K
            newClsCell.TrO = docCellDesc.Overflow
            newClsCell.ND = ""

            ' The description follows the same HTML-versus-plain path as the note, with the empty
            ' placeholder column written before or after the conversion call.
            If docCell.TextInHtml Then

                crRows.C(crRows.C.Count - 1) = newClsCell

                AddHtmlTextCellToClsPrintRow(docCellDesc, crRows, 0, 0)

            Else
                SetDocCellDataToClsPrintCellText(docCellDesc, newClsCell, clsPage, crRows, 0, 0, settings)
                crRows.C(crRows.C.Count - 1) = newClsCell
            End If
        End If

        ' The mark is drawn only through its scaled copy, so the resource bitmap is always released.
        If imgCell IsNot MarkImage Then MarkImage.Dispose()

    End Sub

End Class
