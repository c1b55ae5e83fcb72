' Converts one fingerprint smart cell of a print document into clsPrint output. It parses the
' cell's config, signature data and extended display settings, and splits the cell rectangle into
' regions for the signer name, description, title, subtitle, signed note and fingerprint image. It
' then emits each visible part. Text parts are appended as new columns to crRows.C in the order
' title, subtitle, note, name, description, while the image is appended to the first page's A
' array. The note and description are built as temporary text cells and sent through the class's
' ordinary text or HTML conversion, so they are styled the same way as plain text cells.
Imports System.Drawing
Imports CommonComponents
Imports CommonComponents.ContentHelper
Imports System.Linq
Imports System.Windows.Forms
Imports CommonPrint
Imports LrSystemCore

Partial Public Class PrtDocumentConverter

#Region "Smart document conversion"

#Region "Fingerprint"

    ''' <summary>
    ''' All layout rectangles are worked out first, and each later emission reads them. clsCell
    ''' itself only receives the border and, on error, the error text; every other part goes into
    ''' crRows or clsPage. crRows.C must already be an array, because each append reads its Length.
    ''' </summary>
    Protected Overridable Sub SetDocCellDataToClsPrintCellTextFingerprint(ByVal docCell As PrtDocumentCell, _
                                                                          ByRef clsCell As clsPrint.Columns, _
                                                                          ByVal clsPage As clsPrint.Pages, _
                                                                          ByRef crRows As clsPrint.Rows, _
                                                                          ByVal dX As Single, _
                                                                          ByVal dY As String, _
                                                                          ByVal settings As PrtDocumentToClsPrintSettings)
        ' The border is applied before the error check, so an errored cell still prints its frame.
        SetDocCellBorderToClsPrintCell(docCell, clsCell, clsPage)
        ' Any nonzero error code skips the whole layout: the cell shows its own text in red, and
        ' no image, title, note, name or description is produced.
        If (docCell.ErrorCode <> 0) Then
            clsCell.ND = docCell.Text
            clsCell.FC = Color.Red
            Return
        End If
        ' Absolute cell rectangle: the cell position shifted by dX and dY. Every region below is
        ' cut from it, which is why the nested text conversions later receive zero offsets.
        Dim bounds As New RectangleF(docCell.X + dX, CSng(docCell.Y + dY), docCell.Width, docCell.Height)

        Dim cfg As IFingerprintConfig = Nothing
        ' The config object is created from the type held in PrintConfigs.FingerprintCfgType and
        ' is used through IFingerprintConfig. Without a stored config string it keeps whatever its
        ' constructor sets.
        cfg = CType(CallConstructor(PrintConfigs.FingerprintCfgType), IFingerprintConfig)
        If Not (IsNullOrEmpty(docCell.SmartCellConfig)) Then
            cfg.ValueFromString(docCell.SmartCellConfig)
        End If
        Dim data As TORSATECPrintFingerprintData = Nothing
        ' Signature data exists only when the cell carries a data string. data staying Nothing
        ' marks an unsigned cell for every later step: placeholder image, note and description.
        If Not (IsNullOrEmpty(docCell.SmartCellData)) Then
            data = New TORSATECPrintFingerprintData
            data.ValueFromString(docCell.SmartCellData)
        End If
        Dim hasData As Boolean = (data IsNot Nothing)

        Dim ex As New TORSATECSmartFingerprintCellInfo
        ' Extended display settings keep their constructor values unless the cell stores its own
        ' string.
        If Not (IsNullOrEmpty(docCell.SmartCellExConfig)) Then
            ex.ValueFromString(docCell.SmartCellExConfig)
        End If

        ' These rectangles start empty. The title and subtitle rectangles are compared against
        ' Nothing (an empty Rectangle) before their columns are emitted.
        Dim crNameBounds As RectangleF = Nothing
        Dim crDescBounds As RectangleF = Nothing
        Dim crContentBounds As RectangleF = Nothing
        Dim crNoteBounds As RectangleF = Nothing
        Dim crTitleBounds As Rectangle = Nothing
        Dim crSubtitleBounds As Rectangle = Nothing

        ' Title and subtitle texts are requested even when data is Nothing. Whether anything
        ' prints then depends only on the returned text and the visibility flag.
        Dim signTitle = cfg.GetSignTitle(data, ex, True)
        Dim signSubtitle = cfg.GetSignSubtitle(data, ex, True)
        Dim hasSignTitle = ex.SignTitleVisible AndAlso Not IsNullOrEmpty(signTitle)
        Dim hasSignSubtitle = ex.SignSubtitleVisible AndAlso Not IsNullOrEmpty(signSubtitle)
        ' The signer name is the cell's own Text, not a field of the signature data.
        Dim hasName = ex.ShowSignerName AndAlso Not IsNullOrEmpty(docCell.Text)
        Dim hasDesc = ex.SignedDescriptionVisible AndAlso Not IsNullOrEmpty(ex.SignedDesctiption)

        ' Name and description are stacked at the bottom of the cell, name above description, and
        ' the image area keeps the top. A height of -1 means the document's default cell height.
        ' Example: cell height 100, name 20 and description 15 place the name at Bottom-35 and the
        ' description at Bottom-15, leaving a content height of 65. Math.Max keeps the content
        ' height at 0 when the strips are taller than the cell.
        If (hasName AndAlso hasDesc) Then
            'get height
            Dim nameHeight As Integer = 0
            If (ex.SignerNameHeight = -1) Then
                nameHeight = CInt(docCell.Document.DefaultCellHeight)
            Else
                nameHeight = CInt(ex.SignerNameHeight)
            End If
            Dim descHeight As Integer = 0
            If (ex.SignedDescriptionHeight = -1) Then
                descHeight = CInt(docCell.Document.DefaultCellHeight)
            Else
                descHeight = CInt(ex.SignedDescriptionHeight)
            End If
            'get bounds
            crNameBounds = New Rectangle(CInt(bounds.X), _
                                         CInt(bounds.Bottom - nameHeight - descHeight), _
                                         CInt(bounds.Width), _
                                         nameHeight)
            crDescBounds = New Rectangle(CInt(bounds.X), _
                                        CInt(bounds.Bottom - descHeight), _
                                        CInt(bounds.Width), _
                                        descHeight)
            crContentBounds = New Rectangle(CInt(bounds.X), _
                                            CInt(bounds.Top), _
                                            CInt(bounds.Width), _
                                            CInt(Math.Max(0, bounds.Height - nameHeight - descHeight)))
        ElseIf (hasName) Then
            'only has name
            'get height
            Dim nameHeight As Integer = 0
            If (ex.SignerNameHeight = -1) Then
                nameHeight = CInt(docCell.Document.DefaultCellHeight)
            Else
                nameHeight = CInt(ex.SignerNameHeight)
            End If
            'get bounds
            crNameBounds = New Rectangle(CInt(bounds.X), _
                                        CInt(bounds.Bottom - nameHeight), _
                                        CInt(bounds.Width), _
                                        nameHeight)
            ' With only the name, the content area is the cell minus one bottom strip of
            ' nameHeight.
            crContentBounds = New Rectangle(CInt(bounds.X), _
                                            CInt(bounds.Top), _
                                            CInt(bounds.Width), _
                                            CInt(Math.Max(0, bounds.Height - nameHeight)))
        ElseIf (hasDesc) Then
            'only has desc
            'get height
            Dim descHeight As Integer = 0
            If (ex.SignedDescriptionHeight = -1) Then
                descHeight = CInt(docCell.Document.DefaultCellHeight)
            Else
                descHeight = CInt(ex.SignedDescriptionHeight)
            End If
            'get bounds
            crDescBounds = New Rectangle(CInt(bounds.X), _
                                        CInt(bounds.Bottom - descHeight), _
                                        CInt(bounds.Width), _
                                        descHeight)
            ' With only the description, the content area is the cell minus one bottom strip of
            ' descHeight.
            crContentBounds = New Rectangle(CInt(bounds.X), _
                                            CInt(bounds.Top), _
                                            CInt(bounds.Width), _
                                            CInt(Math.Max(0, bounds.Height - descHeight)))
        Else
            'no name no desc
            'get bounds
            crContentBounds = bounds
        End If

        ' The title is cut from the top of the content area left after the bottom strips. An
        ' explicit height is multiplied by 3.7795275590551185 (the *100/100 leaves it unchanged),
        ' so 10 becomes 37.795 and CInt gives 38. The -1 default uses the default cell height
        ' unscaled, and the name and description heights above are never scaled.
        If (hasSignTitle) Then
            Dim titleHeight As Integer = 0
            If (ex.SignTitleHeight = -1) Then
                titleHeight = CInt(docCell.Document.DefaultCellHeight)
            Else
                titleHeight = CInt(ex.SignTitleHeight * 100 / 100 * 3.7795275590551185)
            End If
            ' The title spans the full cell width, but its top follows the content area, so it
            ' sits directly above the image region.
            crTitleBounds = New Rectangle(CInt(bounds.X), _
                                      CInt(crContentBounds.Top), _
                                      CInt(bounds.Width), _
                                      titleHeight)
            crContentBounds = New Rectangle(CInt(crContentBounds.X), _
                                            CInt(crContentBounds.Top + titleHeight), _
                                            CInt(crContentBounds.Width), _
                                            CInt(Math.Max(0, crContentBounds.Height - titleHeight)))
        End If
        ' The subtitle is cut after the title, so crContentBounds.Top has already moved down by
        ' the title height and the subtitle lands just beneath the title.
        If (hasSignSubtitle) Then
            Dim subtitleHeight As Integer = 0
            If (ex.SignSubtitleHeight = -1) Then
                subtitleHeight = CInt(docCell.Document.DefaultCellHeight)
            Else
                subtitleHeight = CInt(ex.SignSubtitleHeight * 100 / 100 * 3.7795275590551185)
            End If
            crSubtitleBounds = New Rectangle(CInt(bounds.X), _
                                      CInt(crContentBounds.Top), _
                                      CInt(bounds.Width), _
                                      subtitleHeight)
            crContentBounds = New Rectangle(CInt(crContentBounds.X), _
                                            CInt(crContentBounds.Top + subtitleHeight), _
                                            CInt(crContentBounds.Width), _
                                            CInt(Math.Max(0, crContentBounds.Height - subtitleHeight)))
        End If

        ' Room for the signed note is reserved only for a signed cell with a visible, non-empty
        ' note. The same test guards emitting the note further down.
        Dim hasSignedNote = (hasData AndAlso ex.SignedNoteVisible AndAlso Not IsNullOrEmpty(ex.SignedNote))
        If (hasSignedNote) Then
            Select Case ex.SignedNoteAlign
                ' MiddleCenter lays the note over the whole content area without shrinking the
                ' image region.
                Case ContentAlignment.MiddleCenter
                    crNoteBounds = crContentBounds
                Case Else

                    Dim orgContentBounds As RectangleF = crContentBounds
                    ' popsWidth is the width kept for the image, by default the shorter side of
                    ' the content area. Example: a 200x120 area with MiddleLeft gives popsWidth
                    ' 120, so the note is 80 wide at the left and the image is 120 wide starting
                    ' 80 to the right.
                    Dim popsWidth As Single = If(orgContentBounds.Width <= orgContentBounds.Height, orgContentBounds.Width, orgContentBounds.Height)
                    crNoteBounds = orgContentBounds

                    Select Case ex.SignedNoteAlign
                        Case ContentAlignment.TopLeft, _
                        ContentAlignment.TopCenter, _
                        ContentAlignment.TopRight, _
                        ContentAlignment.BottomLeft, _
                        ContentAlignment.BottomCenter, _
                        ContentAlignment.BottomRight
                            ' For top and bottom alignments, popsWidth becomes the content height
                            ' minus the measured note height. Example: a 200x120 area with
                            ' TopLeft, a measured note height of 20 and a default cell height of
                            ' 20 gives a 100-wide note, with the image at X+100, 100 high from
                            ' Y+20.
                            Dim signedNoteCellStyleBox = GetCellSignNoteStyleBox(data, ex, 1, docCell.Opacity)
                            Dim signedNoteCellSize = signedNoteCellStyleBox.Measure(_gms)
                            popsWidth = Math.Max(0, orgContentBounds.Height - signedNoteCellSize.Height * 100 / 100)
                    End Select
                    Select Case ex.SignedNoteAlign
                        Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                            crNoteBounds.X = orgContentBounds.X
                            ' A non-negative SignedNoteWidth fixes the note width, clamped to the
                            ' content width, and the image takes the remainder. A negative value
                            ' falls back to the popsWidth split.
                            If (ex.SignedNoteWidth >= 0) Then
                                crNoteBounds.Width = Math.Min(orgContentBounds.Width, ex.SignedNoteWidth)
                                crContentBounds.Width = Math.Max(0, orgContentBounds.Width - crNoteBounds.Width)
                            Else
                                crNoteBounds.Width = orgContentBounds.Width - popsWidth
                                crContentBounds.Width = popsWidth
                            End If
                            ' For a left note, the image area moves right past the note.
                            crContentBounds.X = orgContentBounds.X + crNoteBounds.Width
                        Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                            If (ex.SignedNoteWidth >= 0) Then
                                crNoteBounds.Width = Math.Min(orgContentBounds.Width, ex.SignedNoteWidth)
                                crContentBounds.Width = Math.Max(0, orgContentBounds.Width - crNoteBounds.Width)
                            Else
                                crNoteBounds.Width = orgContentBounds.Width - popsWidth
                                crContentBounds.Width = popsWidth
                            End If
                            ' For a right note, the image area keeps its original X and the note
                            ' is pinned to the right edge.
                            crNoteBounds.X = orgContentBounds.Right - crNoteBounds.Width
                        ' TopCenter and BottomCenter: the note spans the full width and only the
                        ' vertical split below applies.
                        Case Else
                            crNoteBounds.Width = crContentBounds.Width
                    End Select

                    Select Case ex.SignedNoteAlign
                        Case ContentAlignment.TopLeft, ContentAlignment.TopCenter, ContentAlignment.TopRight
                            crNoteBounds.Y = orgContentBounds.Y
                            ' A non-negative SignedNoteHeight fixes the note height, clamped to
                            ' the content height. Otherwise the note is one default cell height
                            ' tall. The image area keeps the rest, never below 0.
                            If (ex.SignedNoteHeight >= 0) Then
                                crNoteBounds.Height = Math.Min(orgContentBounds.Height, ex.SignedNoteHeight)
                                crContentBounds.Height = Math.Max(0, orgContentBounds.Height - crNoteBounds.Height)
                            Else
                                crNoteBounds.Height = docCell.Document.DefaultCellHeight
                                crContentBounds.Height = Math.Max(0, orgContentBounds.Height - docCell.Document.DefaultCellHeight)
                            End If
                            crContentBounds.Y = orgContentBounds.Y + crNoteBounds.Height
                        Case ContentAlignment.BottomLeft, ContentAlignment.BottomCenter, ContentAlignment.BottomRight
                            If (ex.SignedNoteHeight >= 0) Then
                                crNoteBounds.Height = Math.Min(orgContentBounds.Height, ex.SignedNoteHeight)
                                crContentBounds.Height = Math.Max(0, orgContentBounds.Height - crNoteBounds.Height)
                            Else
                                crNoteBounds.Height = docCell.Document.DefaultCellHeight
                                crContentBounds.Height = Math.Max(0, orgContentBounds.Height - docCell.Document.DefaultCellHeight)
                            End If
                            ' A bottom note is pinned to the bottom edge while the image area
                            ' keeps its original Y.
                            crNoteBounds.Y = orgContentBounds.Bottom - crNoteBounds.Height
                        ' MiddleLeft and MiddleRight: the note runs the full content height beside
                        ' the image.
                        Case Else
                            crNoteBounds.Height = crContentBounds.Height
                    End Select

            End Select
        End If

        ' Each emitted part grows crRows.C by one slot. ReDim Preserve with an upper bound equal
        ' to the current Length adds exactly one element, which is then filled through the last
        ' index.
        If hasSignTitle AndAlso crTitleBounds <> Nothing Then
            ReDim Preserve crRows.C(crRows.C.Length)
            With clsCell
                Dim ct = clsPrint.Columns.Default
                ct.X = crTitleBounds.X
                ct.Y = crTitleBounds.Y
                ct.Rong = crTitleBounds.Width
                ct.Cao = crTitleBounds.Height
                ct.Name = docCell.Name & "_Title"
                ' K is copied from clsCell, the column filled for the fingerprint cell itself.
                ct.K = .K
                ' With ReplaceTabChar set, tabs become ContentUlt.TabRepChar, as for every text
                ' part of this cell.
                If (settings.ReplaceTabChar) Then
                    ct.ND = signTitle.Replace(vbTab, ContentUlt.TabRepChar)
                Else
                    ct.ND = signTitle
                End If
                ct.BC = docCell.BackColor
                ' Opacity is a percentage where 100 means opaque, mapped to alpha 0-255. For
                ' example, 50 gives 127.5, which CInt rounds to 128.
                If (docCell.Opacity <> 100) Then
                    ct.FC = Color.FromArgb(CInt(255 * docCell.Opacity / 100), ex.SignTitleForeColor)
                Else
                    ct.FC = ex.SignTitleForeColor
                End If
                Dim ctFont = ex.SignTitleFont
                ' With no title font configured, the cell font is reused in bold.
                If (ctFont Is Nothing) Then
                    ctFont = docCell.Font
                    ctFont = New Font(ctFont.Name, ctFont.Size, ctFont.Style Or FontStyle.Bold, ctFont.Unit)
                End If
                ct.FN = ctFont.Name
                ct.FS = ctFont.Size
                ct.FSt = ctFont.Style
                ct.In = docCell.Visible
                ct.Justify = docCell.Justify
                ct.L = PrtAlignToClsPrintAlign(docCell.Alignment, docCell.RotateAngle)
                ct.TrO = docCell.Overflow
                ' Text parts carry the cell rotation as a whole-number angle; the image is rotated
                ' separately below.
                ct.Vol = CInt(docCell.RotateAngle)
                ct.Aut = True
                crRows.C(crRows.C.Count - 1) = ct
            End With
        End If
        If hasSignSubtitle AndAlso crSubtitleBounds <> Nothing Then
            ReDim Preserve crRows.C(crRows.C.Length)
            With clsCell
                Dim ct = clsPrint.Columns.Default
                ct.X = crSubtitleBounds.X
                ct.Y = crSubtitleBounds.Y
                ct.Rong = crSubtitleBounds.Width
                ct.Cao = crSubtitleBounds.Height
                ct.Name = docCell.Name & "_Subtitle"
                ct.K = .K
                If (settings.ReplaceTabChar) Then
                    ct.ND = signSubtitle.Replace(vbTab, ContentUlt.TabRepChar)
                Else
                    ct.ND = signSubtitle
                End If
                ct.BC = docCell.BackColor
                If (docCell.Opacity <> 100) Then
                    ct.FC = Color.FromArgb(CInt(255 * docCell.Opacity / 100), ex.SignSubtitleForeColor)
                Else
                    ct.FC = ex.SignSubtitleForeColor
                End If
                Dim ctFont = ex.SignSubtitleFont
                If (ctFont Is Nothing) Then
                    ctFont = docCell.Font
                    ' With no subtitle font configured, the cell font is reused with bold cleared
                    ' and italic added.
                    ctFont = New Font(ctFont.Name, ctFont.Size, (ctFont.Style And (Not FontStyle.Bold)) Or FontStyle.Italic, ctFont.Unit)
                End If
                ct.FN = ctFont.Name
                ct.FS = ctFont.Size
                ct.FSt = ctFont.Style
                ct.In = docCell.Visible
                ct.Justify = docCell.Justify
                ct.L = PrtAlignToClsPrintAlign(docCell.Alignment, docCell.RotateAngle)
                ct.TrO = docCell.Overflow
                ct.Vol = CInt(docCell.RotateAngle)
                ct.Aut = True
                crRows.C(crRows.C.Count - 1) = ct
            End With
        End If

        Dim img = docCell.Image
        ' A signed cell without its own image prints PrintConfigs.BlankFingerprint instead; an
        ' unsigned cell without an image prints no picture. The ErrorCode test always holds here,
        ' because nonzero codes returned earlier.
        If docCell.ErrorCode = 0 AndAlso hasData AndAlso docCell.Image Is Nothing Then
            img = PrintConfigs.BlankFingerprint
        End If
        If img IsNot Nothing Then
            ' The image is appended to the first page's A array, which is created with one element
            ' when it is still Nothing.
            If clsPage.P(0).A Is Nothing Then
                ReDim clsPage.P(0).A(0)
            Else
                ReDim Preserve clsPage.P(0).A(clsPage.P(0).A.Length)
            End If
            ' The image is scaled to the final image area, after the title, subtitle and note
            ' cuts, using the cell's ImageLayout.
            img = GetScaledImageF(img, New SizeF(crContentBounds.Width, crContentBounds.Height), docCell.ImageLayout, False)
            If (docCell.Opacity <> 100) Then
                img = ComUlt.SetImageOpacity(img, docCell.Opacity / 100)
            End If
            ' Mod 360 folds full turns, so 360 or 720 skip the rotation. Negative angles keep
            ' their sign.
            Dim rotAngle As Single = docCell.RotateAngle Mod 360
            If rotAngle <> 0 Then img = RotateImage(img, rotAngle)
            With clsPage.P(0).A(clsPage.P(0).A.Length - 1)
                ' X2 and Y2 receive the area's width and height, not its right and bottom edges.
                .X2 = crContentBounds.Width
                .Y2 = crContentBounds.Height
                .X1 = crContentBounds.X
                .Y1 = crContentBounds.Y
                .Image = img
                .Print = docCell.Visible
            End With
        End If

        ' Same condition as hasSignedNote, so crNoteBounds was laid out whenever this block runs.
        If (hasData AndAlso ex.SignedNoteVisible AndAlso Not IsNullOrEmpty(ex.SignedNote)) Then
            Dim signedNote = ex.GetSignedNoteText(data, True)
            If (settings.ReplaceTabChar) Then
                signedNote = signedNote.Replace(vbTab, ContentUlt.TabRepChar)
            End If
            ' A temporary borderless text cell carries the note, so it can go through the ordinary
            ' text or HTML conversion with the note's own font, colour and alignment.
            Dim crNoteDocCell = New PrtDocumentCell
            With crNoteDocCell
                .Name = docCell.Name & "_Note"
                .CellType = CellTypes.Text
                .Font = ex.SignedNoteFont
                .ForeColor = ex.SignedNoteForeColor
                .BorderLeftStyle = CellBorderStyles.None
                .BorderTopStyle = CellBorderStyles.None
                .BorderRightStyle = CellBorderStyles.None
                .BorderBottomStyle = CellBorderStyles.None
                .Text = signedNote
                .TextInHtml = docCell.TextInHtml
                .Overflow = docCell.Overflow
                ' The horizontal text alignment is mapped onto the middle row. Center and any
                ' other value give MiddleCenter.
                Select Case ex.SignedNoteTextAlign
                    Case HorizontalAlignment.Left
                        .Alignment = ContentAlignment.MiddleLeft
                    Case HorizontalAlignment.Right
                        .Alignment = ContentAlignment.MiddleRight
                    Case Else
                        .Alignment = ContentAlignment.MiddleCenter
                End Select
                ' These bounds are already absolute, so the conversion calls below receive zero
                ' offsets.
                .Bounds = crNoteBounds
                .ContentArea = docCell.ContentArea
                .ContentBlockNo = docCell.ContentBlockNo
            End With
            ReDim Preserve crRows.C(crRows.C.Length)
            With clsCell
                Dim ct = clsPrint.Columns.Default
                ct.Name = crNoteDocCell.Name
                ct.X = crNoteBounds.X
                ct.Y = crNoteBounds.Y
                ct.Rong = crNoteBounds.Width
                ct.Cao = crNoteBounds.Height
                ct.K = .K
                ct.TrO = crNoteDocCell.Overflow
                ' ND starts empty; only the plain-text conversion fills it.
                ct.ND = ""
                ' In the HTML branch, the empty column is stored in the reserved slot before
                ' AddHtmlTextCellToClsPrintRow receives crRows. In the plain branch, the column is
                ' filled first and stored afterwards.
                If (docCell.TextInHtml) Then
                    crRows.C(crRows.C.Length - 1) = ct
                    AddHtmlTextCellToClsPrintRow(crNoteDocCell, crRows, 0, 0)
                Else
                    SetDocCellDataToClsPrintCellText(crNoteDocCell, ct, clsPage, crRows, 0, 0, settings)
                    crRows.C(crRows.C.Length - 1) = ct
                End If
            End With
        End If

        ' Same test as hasName, so crNameBounds was laid out above. The name uses the cell's own
        ' font, colour and alignment.
        If (Not IsNullOrEmpty(docCell.Text) AndAlso ex.ShowSignerName) Then
            ReDim Preserve crRows.C(crRows.C.Length)
            With clsCell
                Dim ct = clsPrint.Columns.Default
                ct.X = crNameBounds.X
                ct.Y = crNameBounds.Y
                ct.Rong = crNameBounds.Width
                ct.Cao = crNameBounds.Height
                ct.Name = docCell.Name & "_Name"
                ct.K = .K
                If (settings.ReplaceTabChar) Then
                    ct.ND = docCell.Text.Replace(vbTab, ContentUlt.TabRepChar)
                Else
                    ct.ND = docCell.Text
                End If
                ct.BC = docCell.BackColor
                If (docCell.Opacity <> 100) Then
                    ct.FC = Color.FromArgb(CInt(255 * docCell.Opacity / 100), docCell.ForeColor)
                Else
                    ct.FC = docCell.ForeColor
                End If
                ct.FN = docCell.Font.Name
                ct.FS = docCell.Font.Size
                ct.FSt = docCell.Font.Style
                ct.In = docCell.Visible
                ct.Justify = docCell.Justify
                ct.L = PrtAlignToClsPrintAlign(docCell.Alignment, docCell.RotateAngle)
                ct.TrO = docCell.Overflow
                ct.Vol = CInt(docCell.RotateAngle)
                ct.Aut = True
                crRows.C(crRows.C.Count - 1) = ct
            End With
        End If

        ' Description space was reserved whenever hasDesc is set, but the text is emitted only for
        ' a signed cell, so an unsigned cell leaves that bottom strip blank.
        If (hasData AndAlso hasDesc) Then
            Dim signedDesc = ex.GetSignedDescriptionText(data, True)
            If (settings.ReplaceTabChar) Then
                signedDesc = signedDesc.Replace(vbTab, ContentUlt.TabRepChar)
            End If
            Dim crDescDocCell = New PrtDocumentCell
            With crDescDocCell
                .Name = docCell.Name & "_Desc"
                .CellType = CellTypes.Text
                .Font = ex.SignedDescriptionFont
                .ForeColor = ex.SignedDescriptionForeColor
                .BorderLeftStyle = CellBorderStyles.None
                .BorderTopStyle = CellBorderStyles.None
                .BorderRightStyle = CellBorderStyles.None
                .BorderBottomStyle = CellBorderStyles.None
                .Text = signedDesc
                .TextInHtml = docCell.TextInHtml
                .Overflow = docCell.Overflow
                ' Unlike the note, the description takes its alignment directly from
                ' SignedDescriptionAlign.
                .Alignment = ex.SignedDescriptionAlign
                .Bounds = crDescBounds
                .ContentArea = docCell.ContentArea
                .ContentBlockNo = docCell.ContentBlockNo
            End With
            ReDim Preserve crRows.C(crRows.C.Length)
            With clsCell
                Dim ct = clsPrint.Columns.Default
                ct.Name = crDescDocCell.Name
                ct.X = crDescBounds.X
                ct.Y = crDescBounds.Y
                ct.Rong = crDescBounds.Width
                ct.Cao = crDescBounds.Height
                ct.K = .K
                ct.TrO = crDescDocCell.Overflow
                ct.ND = ""
                ' Same HTML and plain-text split as the note: the empty column takes the slot
                ' first for HTML, and is filled before being stored for plain text.
                If (docCell.TextInHtml) Then
                    crRows.C(crRows.C.Length - 1) = ct
                    AddHtmlTextCellToClsPrintRow(crDescDocCell, crRows, 0, 0)
                Else
                    SetDocCellDataToClsPrintCellText(crDescDocCell, ct, clsPage, crRows, 0, 0, settings)
                    crRows.C(crRows.C.Length - 1) = ct
                End If
            End With
        End If

    End Sub

#End Region

#End Region

End Class
