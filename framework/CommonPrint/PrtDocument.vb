Imports System.Drawing.Printing
Imports CommonComponents.ContentHelper

Namespace CommonPrint
    ''' <summary>Paper of a document or page, sizes in millimetres.</summary>
    <Serializable>
    Public Class PrintPaperInfo
        Public Property PaperKind As PaperKind = PaperKind.A4
        Public Property Landscape As Boolean
        Public Property CustomPaperWidth As Double = 210
        Public Property CustomPaperHeight As Double = 297
        Public Property Margin As PageMargins = New PageMargins(10, 10, 10, 10)
        ''' <summary>
        ''' PaperWidth, PaperHeight, InnerWidth and InnerHeight hold derived values. CalculateData
        ''' overwrites them from PaperKind, Landscape, the custom size and Margin, so call it again
        ''' after changing any of those.
        ''' </summary>
        Public Property PaperWidth As Double = 210
        Public Property PaperHeight As Double = 297
        Public Property InnerWidth As Double = 190
        Public Property InnerHeight As Double = 277

        Public Sub New()
        End Sub
        Public Sub New(paperKind As PaperKind, landscape As Boolean, customPaperWidth As Double, customPaperHeight As Double, margin As PageMargins,
                       paperWidth As Double, paperHeight As Double, innerWidth As Double, innerHeight As Double)
            Me.PaperKind = paperKind : Me.Landscape = landscape : Me.CustomPaperWidth = customPaperWidth : Me.CustomPaperHeight = customPaperHeight
            Me.Margin = margin : Me.PaperWidth = paperWidth : Me.PaperHeight = paperHeight : Me.InnerWidth = innerWidth : Me.InnerHeight = innerHeight
        End Sub

        Public ReadOnly Property MarginLeft As Double
            Get
                Return Margin.Left
            End Get
        End Property
        Public ReadOnly Property MarginTop As Double
            Get
                Return Margin.Top
            End Get
        End Property
        Public ReadOnly Property MarginRight As Double
            Get
                Return Margin.Right
            End Get
        End Property
        Public ReadOnly Property MarginBottom As Double
            Get
                Return Margin.Bottom
            End Get
        End Property

        ''' <summary>Sets PaperWidth/PaperHeight from the paper kind (custom sizes kept) and the inner size from the margins.</summary>
        Public Sub CalculateData()
            ' The custom size is only the starting value. For any kind other than Custom,
            ' PrintUlt.GetPaperSize is given w and h to set from the kind.
            Dim w = CustomPaperWidth, h = CustomPaperHeight
            If PaperKind <> PaperKind.Custom Then PrintUlt.GetPaperSize(PaperKind, w, h)
            ' AndAlso binds tighter than OrElse, so this reads (Landscape and portrait-shaped) or
            ' (portrait and landscape-shaped). Width and height are swapped only when the shape
            ' disagrees with the flag. For example, A4 landscape starts as 210 x 297 and becomes
            ' 297 x 210, while a square sheet is never swapped.
            If Landscape AndAlso w < h OrElse Not Landscape AndAlso w > h Then
                Dim t = w : w = h : h = t
            End If
            PaperWidth = w : PaperHeight = h
            ' Math.Max keeps the inner size from going negative when the margins are wider than
            ' the paper. With 10 mm margins on A4 landscape the inner area is 277 x 190; with a 20
            ' mm wide sheet and margins of 10 and 15, the width is 0 rather than -5.
            InnerWidth = Math.Max(0, w - MarginLeft - MarginRight)
            InnerHeight = Math.Max(0, h - MarginTop - MarginBottom)
        End Sub

    End Class

    ''' <summary>One cell of a printed document; position and size in millimetres from the page's content origin.</summary>
    Public Class PrtDocumentCell
        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property CellType As CellTypes = CellTypes.Text
        Public Property ErrorCode As ErrorCodes = ErrorCodes.NO_Error
        Public Property X As Single
        Public Property Y As Single
        Public Property Width As Single
        Public Property Height As Single
        Public Property Font As Font = New Font("Times New Roman", 10)
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.Transparent
        Public Property BorderColor As Color = Color.Black
        Public Property BorderWeight As Single = 1
        Public Property BorderLeftStyle As CellBorderStyles
        Public Property BorderTopStyle As CellBorderStyles
        Public Property BorderRightStyle As CellBorderStyles
        Public Property BorderBottomStyle As CellBorderStyles
        Public Property Alignment As ContentAlignment = ContentAlignment.MiddleLeft
        Public Property Justify As Boolean
        Public Property TextInHtml As Boolean
        Public Property Overflow As Boolean
        Public Property RotateAngle As Single
        Public Property Opacity As Single = 100
        Public Property Visible As Boolean = True
        Public Property Image As Image
        Public Property ImageLayout As ImageLayout = ImageLayout.Zoom
        Public Property ContentArea As ContentAreas = ContentAreas.AreaA
        Public Property ContentBlockNo As Integer
        Public Property SmartCellConfig As String = ""
        Public Property SmartCellExConfig As String = ""
        Public Property SmartCellData As String = ""
        Public Property Document As PrtDocument
        Public Property Tag As Object

        ''' <summary>
        ''' Bounds is computed from X, Y, Width and Height on every read. RectangleF is a structure,
        ''' so changing the returned value does not move the cell; assign a whole rectangle to set
        ''' all four fields at once.
        ''' </summary>
        Public Property Bounds As RectangleF
            Get
                Return New RectangleF(X, Y, Width, Height)
            End Get
            Set(value As RectangleF)
                X = value.X : Y = value.Y : Width = value.Width : Height = value.Height
            End Set
        End Property
    End Class

    ''' <summary>One row of cells.</summary>
    Public Class PrtDocumentRow
        ''' <summary>
        ''' A Font object is created for each cell instance rather than shared between cells.
        ''' </summary>
        Public Property Cells As New List(Of PrtDocumentCell)
        Public Property Location As RowLocations = RowLocations.D0

        Public Sub New()
        End Sub
        Public Sub New(location As RowLocations)
            Me.Location = location
        End Sub

        ''' <summary>The number of cells of the row: the column count its clsPrint row is given.</summary>
        Public ReadOnly Property RowNumber As Integer
            Get
                ' RowNumber and CellCount both return the same Cells.Count.
                Return Cells.Count
            End Get
        End Property

        Default Public ReadOnly Property Item(index As Integer) As PrtDocumentCell
            Get
                ' The index goes straight to List(Of T), so an index outside 0 to CellCount - 1
                ' throws ArgumentOutOfRangeException.
                Return Cells(index)
            End Get
        End Property
        Public ReadOnly Property CellCount As Integer
            Get
                Return Cells.Count
            End Get
        End Property
        Public Sub Add(cell As PrtDocumentCell)
            Cells.Add(cell)
        End Sub
    End Class

    ''' <summary>The rows of a page (body, header and footer).</summary>
    Public Class PrtDocumentContent
        Public Property Rows As New List(Of PrtDocumentRow)
        Public Property HeaderRows As New List(Of PrtDocumentRow)
        Public Property FooterRows As New List(Of PrtDocumentRow)
        ''' <summary>Paper of this page when it differs from the document's.</summary>
        Public Property CustomPaperInfo As PrintPaperInfo
        Public Property Document As PrtDocument

        ''' <summary>
        ''' The indexer, RowCount and Count all cover body Rows only. Header and footer rows are
        ''' reached through their own lists.
        ''' </summary>
        Default Public ReadOnly Property Item(index As Integer) As PrtDocumentRow
            Get
                Return Rows(index)
            End Get
        End Property
        Public ReadOnly Property RowCount As Integer
            Get
                Return Rows.Count
            End Get
        End Property
        Public ReadOnly Property HeaderRowCount As Integer
            Get
                Return HeaderRows.Count
            End Get
        End Property
        Public ReadOnly Property FooterRowCount As Integer
            Get
                Return FooterRows.Count
            End Get
        End Property
        Public ReadOnly Property Count As Integer
            Get
                Return Rows.Count
            End Get
        End Property

        ''' <summary>The paper of the page: its own, else the document's, else A4 portrait.</summary>
        Public ReadOnly Property PaperInfo As PrintPaperInfo
            Get
                ' The order of checks sets priority: the page's own paper comes first, then the
                ' document's.
                If CustomPaperInfo IsNot Nothing Then Return CustomPaperInfo
                If Document IsNot Nothing AndAlso Document.PaperInfo IsNot Nothing Then Return Document.PaperInfo
                ' This fallback is a new object on every read. Changes made to it are lost, so set
                ' CustomPaperInfo or the document's PaperInfo instead.
                Return New PrintPaperInfo()
            End Get
        End Property

        Public Function AddRow(location As RowLocations) As PrtDocumentRow
            ' The new row is appended to the body Rows only. Header and footer rows must be added
            ' to their lists directly.
            Dim r As New PrtDocumentRow(location)
            Rows.Add(r)
            Return r
        End Function

        ''' <summary>Every cell of the page: header rows, body rows, footer rows.</summary>
        Public Function GetAllCells() As PrtDocumentCell()
            ' Cells come in row order within each group, and in cell order within each row. The
            ' result is a fresh array, so adding to it does not change the page.
            Return HeaderRows.Concat(Rows).Concat(FooterRows).SelectMany(Function(r) r.Cells).ToArray()
        End Function
    End Class

    ''' <summary>
    ''' A page is a PrtDocumentContent with nothing added. Its Document is filled in when it is
    ''' inserted into a PageList.
    ''' </summary>
    Public Class PrtDocumentPage
        Inherits PrtDocumentContent
    End Class

    ''' <summary>A printed document: pages of positioned cells, with the paper and the data it was filled with.</summary>
    Public Class PrtDocument
        Implements IEnumerable(Of PrtDocumentPage)

        Public Property Name As String = ""
        Public Property Text As String = ""
        Public Property PaperInfo As PrintPaperInfo = New PrintPaperInfo()
        ''' <summary>
        ''' The value -1 is the initial setting, used where no default height has been given.
        ''' </summary>
        Public Property DefaultCellHeight As Single = -1
        Public Property ExtendedProperties As New Dictionary(Of String, Object)
        Public Property Parameters As New Dictionary(Of String, Object)
        Public Property Images As New Dictionary(Of String, Image)
        ''' <summary>
        ''' The list is built with this document as owner, so pages added through it get their
        ''' Document set.
        ''' </summary>
        Public Property Pages As New PageList(Me)
        ''' <summary>True when the document is to be merged into pages already loaded (gộp trang).</summary>
        Public Property HasPageMerge As Boolean

        Public Property Margin As PageMargins
            Get
                ' The margin lives in PaperInfo, so this property needs PaperInfo to be
                ' non-Nothing, and setting it changes the paper shared with pages that fall back
                ' to it.
                Return PaperInfo.Margin
            End Get
            Set(value As PageMargins)
                PaperInfo.Margin = value
            End Set
        End Property

        Public ReadOnly Property PageCount As Integer
            Get
                Return Pages.Count
            End Get
        End Property
        Public Function Page(index As Integer) As PrtDocumentPage
            Return Pages(index)
        End Function
        Public Sub Add(page As PrtDocumentPage)
            Pages.Add(page)
        End Sub
        Public Function AddPage() As PrtDocumentPage
            Dim p As New PrtDocumentPage
            Pages.Add(p)
            Return p
        End Function

        Public Function GetAllCells() As PrtDocumentCell()
            ' Pages are flattened in list order, each contributing header, body and then footer
            ' cells.
            Return Pages.SelectMany(Function(p) p.GetAllCells()).ToArray()
        End Function

        ''' <summary>Text shown for the document: Text after its first "#", else Name.</summary>
        Public Function GetDisplayText() As String
            ' An empty or Nothing Text falls back to Name, and if both are Nothing the result is
            ' "".
            Dim t = If(String.IsNullOrEmpty(Text), Name, Text)
            If t Is Nothing Then Return ""
            ' Only the first "#" splits the text. "Invoice#  Sales#2 " gives "Sales#2" after Trim,
            ' and "#" alone gives "".
            If t.Contains("#") Then t = t.Substring(t.IndexOf("#") + 1)
            Return t.Trim()
        End Function

        ''' <summary>True for a document read from a file (PrtFileHelper.LoadDocument): its signatures are not reloaded.</summary>
        Public Property FromFile As Boolean

        ''' <summary>
        ''' Enumerating the document walks its Pages list, so For Each over a PrtDocument yields
        ''' pages in order.
        ''' </summary>
        Public Function GetEnumerator() As IEnumerator(Of PrtDocumentPage) Implements IEnumerable(Of PrtDocumentPage).GetEnumerator
            Return Pages.GetEnumerator()
        End Function
        Private Function GetEnumerator1() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Pages.GetEnumerator()
        End Function

        ''' <summary>The page list; a page added here belongs to the document.</summary>
        Public Class PageList
            Inherits System.Collections.ObjectModel.Collection(Of PrtDocumentPage)
            Private ReadOnly _owner As PrtDocument
            Public Sub New(owner As PrtDocument)
                _owner = owner
            End Sub
            ''' <summary>
            ''' Collection(Of T).Add and Insert both pass through InsertItem, so every way of adding
            ''' sets ownership. A page that already has a Document keeps it and is not moved to this
            ''' one.
            ''' </summary>
            Protected Overrides Sub InsertItem(index As Integer, item As PrtDocumentPage)
                If item.Document Is Nothing Then item.Document = _owner
                MyBase.InsertItem(index, item)
            End Sub
            Public Sub AddRange(pages As IEnumerable(Of PrtDocumentPage))
                ' ToList copies the source first, so passing this same list, or a query over it,
                ' does not change the collection while it is being enumerated.
                For Each p In pages.ToList()
                    Add(p)
                Next
            End Sub
        End Class
    End Class
End Namespace
