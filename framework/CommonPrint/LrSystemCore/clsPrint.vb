Imports System.Drawing.Printing

Namespace LrSystemCore
    ''' <summary>The legacy print document: pages (P) of page parts whose row arrays (TDT title, TDB0 table header,
    ''' ND0 table body, TDD bottom title, TDB1/TDB2 header/footer) hold positioned columns; sizes in millimetres.</summary>
    Partial Public Class clsPrint
        ''' <summary>
        ''' Values 0 to 5 name the row arrays of PageParts; NapCotIn maps TieuDeTrang, TieuDeBang0,
        ''' TieuDeDuoi, TieuDeBang1 and TieuDeBang2 to their arrays and sends every other value,
        ''' NoiDungBang and the codes from 10 up alike, to ND0.
        ''' </summary>
        Public Enum IsND
            TieuDeTrang = 0
            TieuDeBang0 = 1
            NoiDungBang = 2
            TieuDeDuoi = 3
            TieuDeBang1 = 4
            TieuDeBang2 = 5
            A = 10
            B = 11
            C = 12
            D = 13
            Either_1_or_2 = 21
            Static_3 = 22
            Either_4_or_5 = 23
            Multi_N = 24
        End Enum

        Public Enum TypeLoad
            ApDung = 0
            ChuyenTu = 1
            TrangDau = 2
            TrangCuoi = 3
            LoadDixBandDoc = 4
            LoadDixBandDb = 5
        End Enum

        Public Enum BarCode
            Code_128A = 0
            Code_128B = 1
            Code_128C = 2
            Code_39 = 3
            QRCode = 4
        End Enum

        ''' <summary>
        ''' The kind of a Notes entry; Notes.Default picks Line.
        ''' </summary>
        Public Enum TypeDraw
            Text = 0
            Image = 1
            Line = 2
            Circle_2 = 3
        End Enum

        ''' <summary>One printed cell.</summary>
        Public Structure Columns
            Public Name As String
            ''' <summary>
            ''' X and Y place the cell as NapCotIn sets them: X moves right by each earlier cell's
            ''' Rong along the row, and Y moves down by DoCao per row from the part's starting y.
            ''' </summary>
            Public X As Double
            Public Y As Double
            Public Rong As Double
            Public Cao As Double
            Public ND As String
            ''' <summary>
            ''' The part the cell was laid out in; NapCotIn writes the k it was given here.
            ''' </summary>
            Public K As IsND
            Public FN As String
            Public FS As Single
            Public FSt As FontStyle
            Public FC As Color
            Public BC As Color
            Public L As ContentAlignment
            ''' <summary>
            ''' Whether each edge is drawn; NapCotIn sets all four from its single ke flag.
            ''' </summary>
            Public LineX1 As Boolean
            Public LineX2 As Boolean
            Public LineY1 As Boolean
            Public LineY2 As Boolean
            ''' <summary>Line styles of the top, bottom, left and right edges.</summary>
            Public NetX1 As Drawing2D.DashStyle
            Public NetX2 As Drawing2D.DashStyle
            Public NetY1 As Drawing2D.DashStyle
            Public NetY2 As Drawing2D.DashStyle
            ''' <summary>Colours of the top, bottom, left and right edges.</summary>
            Public MauX1 As Color
            Public MauX2 As Color
            Public MauY1 As Color
            Public MauY2 As Color
            ''' <summary>Line weight.</summary>
            Public Day As Single
            Public Justify As Boolean
            Public Rieng As Boolean
            ''' <summary>
            ''' The cell's row and column index within its part, written by NapCotIn.
            ''' </summary>
            Public Row As Integer
            Public Col As Integer
            ''' <summary>Text overflows the cell.</summary>
            Public TrO As Boolean
            ''' <summary>Rotation angle.</summary>
            Public Vol As Single
            ''' <summary>Auto-fit of the text.</summary>
            Public Aut As Boolean
            ''' <summary>Printed.</summary>
            Public [In] As Boolean

            ''' <summary>
            ''' A cell made with New has Nothing strings; this gives empty name and text, Times New
            ''' Roman 10, black text on a transparent background, black edges of weight 1, and In
            ''' set to True, and NapCotIn treats a cell whose FN is Nothing as unfilled and replaces
            ''' it with this.
            ''' </summary>
            Public Shared ReadOnly Property [Default] As Columns
                Get
                    Return New Columns With {.Name = "", .ND = "", .FN = "Times New Roman", .FS = 10, .FC = Color.Black, .BC = Color.Transparent, .L = ContentAlignment.MiddleLeft,
                        .MauX1 = Color.Black, .MauX2 = Color.Black, .MauY1 = Color.Black, .MauY2 = Color.Black, .Day = 1, .[In] = True}
                End Get
            End Property
        End Structure

        ''' <summary>
        ''' C holds one Columns per table column, and Row is the row's index within its part, as
        ''' NapTrangIn and NapCotIn number it from 0.
        ''' </summary>
        Public Structure Rows
            Public C() As Columns
            Public Row As Integer
        End Structure

        Public Structure Images
            Public X1 As Double
            Public Y1 As Double
            Public X2 As Double
            Public Y2 As Double
            Public Image As Image
            Public Print As Boolean
            Public Tag As String
        End Structure

        ''' <summary>A drawn shape (e.g. the circle around a text).</summary>
        Public Structure Notes
            Public Type As TypeDraw
            Public X1 As Double
            Public Y1 As Double
            Public X2 As Double
            Public Y2 As Double
            Public Width As Double
            Public Height As Double
            Public Print As Boolean
            Public Shared ReadOnly Property [Default] As Notes
                Get
                    Return New Notes With {.Type = TypeDraw.Line, .Print = True}
                End Get
            End Property
        End Structure

        ''' <summary>A table column: its name and width.</summary>
        Public Class Cols
            Public Name As String = ""
            Public Rong As Double
        End Class

        Public Structure BarCodes
            Public BarCode As String
            Public bCode As BarCode
            Public Border As Boolean
            Public ViewBarCode As Boolean
            Public L As ContentAlignment
            Public Width As Double
            Public Height As Double
            Public X1 As Double
            Public Y1 As Double
            Public X2 As Double
            Public Y2 As Double
        End Structure

        ''' <summary>The content of a page.</summary>
        Public Class PageParts
            Implements ICloneable
            ''' <summary>
            ''' The six row arrays start empty rather than Nothing, so a fresh part can be
            ''' enumerated at once; A, Note and MV start as Nothing.
            ''' </summary>
            Public TDT() As Rows = {}
            Public TDB0() As Rows = {}
            Public TDB1() As Rows = {}
            Public TDB2() As Rows = {}
            Public ND0() As Rows = {}
            Public TDD() As Rows = {}
            Public A() As Images
            Public Note() As Notes
            Public MV() As BarCodes
            ''' <summary>
            ''' MemberwiseClone alone would share every array, so each row array is rebuilt with its
            ''' own C array; Columns is a structure, so cell edits on the copy leave the original
            ''' alone, but Image objects inside A are still shared.
            ''' </summary>
            Public Function Clone() As Object Implements ICloneable.Clone
                Dim c = CType(MemberwiseClone(), PageParts)
                c.TDT = CloneRows(TDT) : c.TDB0 = CloneRows(TDB0) : c.TDB1 = CloneRows(TDB1) : c.TDB2 = CloneRows(TDB2) : c.ND0 = CloneRows(ND0) : c.TDD = CloneRows(TDD)
                If A IsNot Nothing Then c.A = CType(A.Clone(), Images())
                If Note IsNot Nothing Then c.Note = CType(Note.Clone(), Notes())
                If MV IsNot Nothing Then c.MV = CType(MV.Clone(), BarCodes())
                Return c
            End Function
            Private Shared Function CloneRows(r() As Rows) As Rows()
                ' Nothing stays Nothing and an empty array gives an empty array.
                If r Is Nothing Then Return Nothing
                Return r.Select(Function(x) New Rows With {.Row = x.Row, .C = If(x.C Is Nothing, Nothing, CType(x.C.Clone(), Columns()))}).ToArray()
            End Function
        End Class

        ''' <summary>A printed page: P(0) holds its content; the counts are the numbers of rows of each part.</summary>
        Public Class Pages
            Implements ICloneable
            ''' <summary>
            ''' Every page starts with one PageParts, and NapTrangIn fills only P(0); the Integer
            ''' counts are copied by MemberwiseClone and each part is cloned deeply.
            ''' </summary>
            Public P() As PageParts = {New PageParts}
            Public InCTy As Boolean
            Public TDT As Integer
            Public TDB0 As Integer
            Public ND0 As Integer
            Public TDD As Integer
            Public Function Clone() As Object Implements ICloneable.Clone
                Dim c = CType(MemberwiseClone(), Pages)
                c.P = P.Select(Function(x) CType(x.Clone(), PageParts)).ToArray()
                Return c
            End Function
        End Class

        Public Name As String = ""
        Public Text As String = ""
        Public Msg As String = ""
        ''' <summary>The button the print was started from.</summary>
        Public Btn As Control
        ''' <summary>The preview form.</summary>
        Public mF As Form
        Public P() As Pages = {}
        Public KhoGiay As PaperKind = PaperKind.A4
        Public InNgang As Boolean
        ''' <summary>
        ''' The defaults are A4 portrait with 10 mm margins and 6 mm rows, until NapTrangIn replaces
        ''' them.
        ''' </summary>
        Public Rong As Double = 210
        Public Cao As Double = 297
        Public LeTrai As Double = 10
        Public LeTren As Double = 10
        Public LePhai As Double = 10
        Public LeDuoi As Double = 10
        Public DoCao As Single = 6
        Public DanhSoTrang As Boolean
        Public InThoiGianIn As Boolean
        Public IdMauIn As Integer
        Public ExtentObject As New Dictionary(Of String, Object)
        Public Configs As New Dictionary(Of String, Object)
        ''' <summary>The prints shown together in one preview (1-based).</summary>
        Public DanhSachMauIn As New Collection

        ''' <summary>
        ''' This constructor leaves mF as Nothing; Show builds the preview form on first use.
        ''' </summary>
        Public Sub New()
        End Sub
        Public Sub New(name As String, btn As Control, text As String)
            Me.Name = name : Me.Btn = btn : Me.Text = text
            mF = New frmXemIn With {.Name = name, .Text = text}
            ' frmXemIn's Load handler reads the print back from Tag to turn it into a document, so
            ' Tag must hold this object.
            mF.Tag = Me
        End Sub

        ''' <summary>
        ''' Printable width, for example 210 − 10 − 10 = 190 on A4 portrait; it is clamped to 0 when
        ''' the margins are wider than the paper.
        ''' </summary>
        Public ReadOnly Property RongTrong As Double
            Get
                Return Math.Max(0, Rong - LeTrai - LePhai)
            End Get
        End Property
        Public ReadOnly Property CaoTrong As Double
            Get
                Return Math.Max(0, Cao - LeTren - LeDuoi)
            End Get
        End Property

        ''' <summary>A preview option saved for this print, else defaultValue.</summary>
        Public Function Config(key As String, defaultValue As Object) As Object
            Dim v As Object = Nothing
            Return If(Configs.TryGetValue(key, v), v, defaultValue)
        End Function

        ''' <summary>Sets the paper and creates the pages: each page gets soDongTdt title rows, soDongTdb table header rows, the body rows
        ''' that fit (soDongNd in total) and soDongTdd bottom rows, each of soCot columns.</summary>
        Public Sub NapTrangIn(soDongTdt As Integer, soDongTdb As Integer, soDongNd As Integer, soDongTdd As Integer, soCot As Integer, khoGiay As PaperKind, inNgang As Boolean,
                              leTrai As Double, leTren As Double, lePhai As Double, leDuoi As Double, doCao As Single, soTrangThem As Integer,
                              Optional tuyChon1 As Integer = 0, Optional tuyChon2 As Integer = 0, Optional rongCustom As Double = 0, Optional caoCustom As Double = 0,
                              Optional loaiTdt As TypeLoad = TypeLoad.ApDung, Optional inTdt As Boolean = True, Optional loaiTdd As TypeLoad = TypeLoad.ChuyenTu, Optional inTdd As Boolean = False)
            ' A row height of zero or less falls back to 6, because CaoTrong is divided by it
            ' below.
            Me.KhoGiay = khoGiay : Me.InNgang = inNgang : Me.LeTrai = leTrai : Me.LeTren = leTren : Me.LePhai = lePhai : Me.LeDuoi = leDuoi : Me.DoCao = If(doCao > 0, doCao, 6)
            ' When the custom size is not positive, A4's 210 × 297 is used; GetPaperSize is passed
            ' w and h for every kind except Custom.
            Dim w = If(rongCustom > 0, rongCustom, 210.0), h = If(caoCustom > 0, caoCustom, 297.0)
            If khoGiay <> PaperKind.Custom Then CommonPrint.PrintUlt.GetPaperSize(khoGiay, w, h)
            ' Landscape swaps the sides only if the sheet is still taller than wide, so a size
            ' that is already wide is kept.
            If inNgang AndAlso w < h Then
                Dim t = w : w = h : h = t
            End If
            Rong = w : Cao = h
            ' The worked case is A4 portrait with 10 mm margins and DoCao 6, which gives floor(277
            ' / 6) = 46 lines; with 3 title, 2 header and 1 bottom rows, 40 body rows fit per
            ' page; when the fixed rows fill the page, perPage is held at 1.
            Dim fixedRows = soDongTdt + soDongTdb + soDongTdd
            Dim perPage = Math.Max(1, CInt(Math.Floor(CaoTrong / Me.DoCao)) - fixedRows)
            ' With 95 body rows, ceil(95 / 40) = 3 pages, split 40, 40 and 15, plus soTrangThem
            ' extra pages that get 0 body rows; soDongNd 0 still yields one page.
            Dim nPages = Math.Max(1, CInt(Math.Ceiling(Math.Max(soDongNd, 1) / perPage))) + Math.Max(0, soTrangThem)
            Dim rest = soDongNd
            ' Any pages from an earlier call are discarded.
            ReDim P(nPages - 1)
            For i = 0 To nPages - 1
                Dim nd = Math.Min(rest, perPage) : rest -= nd
                P(i) = New Pages With {.TDT = soDongTdt, .TDB0 = soDongTdb, .ND0 = nd, .TDD = soDongTdd}
                ' Title, header and bottom rows are repeated in full on every page; only the body
                ' rows are split.
                With P(i).P(0)
                    .TDT = NewRows(soDongTdt, soCot) : .TDB0 = NewRows(soDongTdb, soCot) : .ND0 = NewRows(nd, soCot) : .TDD = NewRows(soDongTdd, soCot)
                End With
            Next
        End Sub

        ''' <summary>
        ''' A negative count gives an empty array, and each cell is its own copy of Columns.Default
        ''' because Columns is a value type.
        ''' </summary>
        Private Shared Function NewRows(n As Integer, nCol As Integer) As Rows()
            Return Enumerable.Range(0, Math.Max(0, n)).Select(Function(i) New Rows With {.Row = i, .C = Enumerable.Repeat(Columns.Default, Math.Max(0, nCol)).ToArray()}).ToArray()
        End Function

        ''' <summary>Lays out the rows of part k of page (itrang, ixe): soCot columns of the given widths from x, rows of DoCao from y, with the font and alignment given.</summary>
        Public Sub NapCotIn(itrang As Integer, ixe As Integer, k As IsND, soCot As Integer, x As Double, soDong As Integer, y As Double, fontName As String, fontSize As Single,
                            fontStyle As FontStyle, align As ContentAlignment, ke As Boolean, widths() As Decimal)
            ' ixe indexes Pages.P, which NapTrangIn sizes to a single part, so only 0 is filled
            ' there.
            Dim part = P(itrang).P(ixe)
            Dim rows() As Rows
            Select Case k
                Case IsND.TieuDeTrang : rows = part.TDT
                Case IsND.TieuDeBang0 : rows = part.TDB0
                Case IsND.TieuDeDuoi : rows = part.TDD
                Case IsND.TieuDeBang1 : rows = part.TDB1
                Case IsND.TieuDeBang2 : rows = part.TDB2
                Case Else : rows = part.ND0
            End Select
            ' rows is the part's own array, so writing rows(r) and its cells below changes the
            ' page in place.
            If rows Is Nothing Then Return
            For r = 0 To rows.Length - 1
                ' Rows shorter than soCot are grown, and the new slots have FN Nothing, so they
                ' become Columns.Default below; longer rows are never cut, and cells past soCot
                ' are left as they were.
                If rows(r).C Is Nothing OrElse rows(r).C.Length < soCot Then ReDim Preserve rows(r).C(soCot - 1)
                Dim cx = x
                For c = 0 To soCot - 1
                    ' Starting from the existing cell keeps its text, colours and edge styles, and
                    ' only the fields set below are overwritten.
                    Dim col = If(rows(r).C(c).FN Is Nothing, Columns.Default, rows(r).C(c))
                    ' A width given in widths is used; other columns share the printable width
                    ' equally, so RongTrong 190 with 5 columns gives 38 each; with soCot 0 the
                    ' loop does not run and nothing is divided.
                    col.X = cx : col.Y = y + r * DoCao : col.Rong = If(widths IsNot Nothing AndAlso c < widths.Length, CDbl(widths(c)), RongTrong / soCot) : col.Cao = DoCao
                    col.FN = fontName : col.FS = fontSize : col.FSt = fontStyle : col.L = align : col.K = k : col.Row = r : col.Col = c
                    col.LineX1 = ke : col.LineX2 = ke : col.LineY1 = ke : col.LineY2 = ke
                    rows(r).C(c) = col
                    cx += col.Rong
                Next
                ' The row index is rewritten so it matches the row's place in the array.
                rows(r).Row = r
            Next
        End Sub

        ''' <summary>Width of a column (its width when printed; 0 when it is left out).</summary>
        Public Function CoLumnWidth(k As IsND, width As Double, itrang As Integer, ixe As Integer, irow As Integer, name As String, rieng As Boolean) As Double
            Return width
        End Function

        ''' <summary>Shows the print in its preview window (modal when dialog).</summary>
        Public Sub Show(dialog As Boolean)
            ' A print built with the parameterless constructor gets its preview here, tagged with
            ' this print so that loading it converts it; with dialog the call blocks until the
            ' window closes.
            If mF Is Nothing Then mF = New frmXemIn With {.Name = Name, .Text = Text, .Tag = Me}
            If dialog Then mF.ShowDialog() Else mF.Show()
        End Sub
    End Class
End Namespace
