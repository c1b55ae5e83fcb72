Imports System.ComponentModel

Namespace LrSystemCore

    ''' <summary>A page of a MultiView.</summary>
    Public Class MultiPanePage
        Inherits Panel
    End Class

    ''' <summary>Holds MultiPanePages and shows only SelectedPage (filling the view).</summary>
    Public Class MultiView
        Inherits Panel

        ''' <summary>
        ''' Raised only when the selection really changes, and only after the pages' visibility has
        ''' been updated, so handlers already see the new page on screen.
        ''' </summary>
        Public Event SelectedPageChanged As EventHandler
        ''' <summary>
        ''' Nothing, or a page that is not one of this view's children, leaves every page hidden,
        ''' because ShowSelected shows only the page that is this exact reference.
        ''' </summary>
        Private _selected As MultiPanePage

        Public Property SelectedPage As MultiPanePage
            Get
                Return _selected
            End Get
            Set(value As MultiPanePage)
                ' Setting the page that is already selected does nothing: no relayout and no
                ' SelectedPageChanged event.
                If value Is _selected Then Return
                _selected = value
                ' Pages are shown or hidden before the event is raised, so a handler that reads
                ' Visible or focuses a control on the new page finds it visible.
                ShowSelected()
                RaiseEvent SelectedPageChanged(Me, EventArgs.Empty)
            End Set
        End Property

        Private Sub ShowSelected()
            ' Only MultiPanePage children are touched; any other child control keeps its own Dock
            ' and Visible. Every page is docked to fill, so whichever page is shown takes the
            ' whole view.
            For Each p In Controls.OfType(Of MultiPanePage)()
                p.Dock = DockStyle.Fill
                ' For example, with three pages and the second one selected, Visible becomes
                ' False, True, False. A page is compared by reference, not by name or index.
                p.Visible = p Is _selected
            Next
        End Sub

        Protected Overrides Sub OnControlAdded(e As ControlEventArgs)
            MyBase.OnControlAdded(e)
            ' Without this, a page added after SelectedPage was set would stay visible on top of
            ' the selected one. It also lets SelectedPage be set before its page is added: the add
            ' applies the selection.
            If TypeOf e.Control Is MultiPanePage Then ShowSelected()
        End Sub
    End Class

    ''' <summary>A tab control drawing its tab headers in the active/inactive colours.</summary>
    Public Class lrTabControl
        Inherits TabControl

        ''' <summary>
        ''' The colours are read each time a header is drawn; changing one does not repaint the
        ''' control by itself.
        ''' </summary>
        Public Property ActiveBackColor As Color = SystemColors.Highlight
        Public Property ActiveForeColor As Color = SystemColors.HighlightText
        Public Property DeactiveBackColor As Color = SystemColors.Control
        Public Property DeactiveForeColor As Color = SystemColors.ControlText
        Public Property HeaderLineColor As Color = SystemColors.Highlight
        ''' <summary>Extra space right of a tab's text.</summary>
        Public Property VatPhai As Integer
        ''' <summary>Extra space left of a tab's text.</summary>
        Public Property VatTrai As Integer

        ''' <summary>
        ''' OwnerDrawFixed makes the TabControl call OnDrawItem for each header, so all header
        ''' painting comes from the override below, with every tab the same size.
        ''' </summary>
        Public Sub New()
            DrawMode = TabDrawMode.OwnerDrawFixed
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            ' The header being drawn is the selected one when its index equals SelectedIndex; that
            ' choice picks both the back and the fore colour.
            Dim active = e.Index = SelectedIndex
            Dim r = GetTabRect(e.Index)
            ' The header is filled with its state's colour, then a line in HeaderLineColor goes
            ' along its last pixel row inside the tab rectangle (Bottom - 1).
            Using b As New SolidBrush(If(active, ActiveBackColor, DeactiveBackColor)), p As New Pen(HeaderLineColor)
                e.Graphics.FillRectangle(b, r)
                e.Graphics.DrawLine(p, r.Left, r.Bottom - 1, r.Right, r.Bottom - 1)
            End Using
            ' The text rectangle is narrowed by VatTrai on the left and VatPhai on the right, and
            ' the text is centred in what remains. For example, a tab at Left 10 and 80 wide with
            ' VatTrai 6 and VatPhai 4 centres its text in X 16, width 70.
            r = New Rectangle(r.Left + VatTrai, r.Top, r.Width - VatTrai - VatPhai, r.Height)
            TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, r, If(active, ActiveForeColor, DeactiveForeColor), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            ' The base call comes after the drawing, so any DrawItem handler paints over the
            ' default header.
            MyBase.OnDrawItem(e)
        End Sub
    End Class

    Public Class LrLinkLabel
        Inherits LinkLabel
    End Class

    ''' <summary>A table layout panel whose cells are separated by SplitterSize pixels.</summary>
    Public Class SplitTableLayoutPanel
        Inherits TableLayoutPanel

        Public Property SplitterSize As Integer = 4
    End Class

    ''' <summary>A status light with its text: Chay() makes the light blink, Dung() turns it off.</summary>
    Public Class uc_DenLed
        Inherits Label

        ''' <summary>
        ''' A Windows Forms timer (it raises Tick on the UI thread), so the handler can repaint
        ''' directly. At 500 ms the light flips twice a second: one full blink per second.
        ''' </summary>
        Private ReadOnly _timer As New Timer With {.Interval = 500}
        ''' <summary>
        ''' What OnPaint draws: LedColor when True, gray when False. Only the tick, Chay and Dung
        ''' change it.
        ''' </summary>
        Private _lit As Boolean

        Public Property LedColor As Color = Color.LimeGreen
        ''' <summary>
        ''' Running means the timer is enabled, even during the half of each blink when the light is
        ''' gray. Browsable(False) keeps it out of the property grid.
        ''' </summary>
        <Browsable(False)> Public ReadOnly Property DangChay As Boolean
            Get
                Return _timer.Enabled
            End Get
        End Property

        Public Sub New()
            ' The 16-pixel left padding keeps the label's text clear of the light, which is drawn
            ' at X 2 with a diameter of at most 10.
            Padding = New Padding(16, 0, 0, 0)
            ' Each tick flips the light and asks for a repaint, which makes the blink.
            AddHandler _timer.Tick, Sub()
                                        _lit = Not _lit
                                        Invalidate()
                                    End Sub
        End Sub

        Public Sub Chay()
            ' The light starts lit, so it shows at once instead of after the first 500 ms
            ' interval.
            _lit = True : _timer.Start() : Invalidate()
        End Sub

        Public Sub Dung()
            ' The timer is stopped before the light is cleared, so the control is left gray and
            ' not blinking.
            _timer.Stop() : _lit = False : Invalidate()
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The diameter is 10, or smaller on a short label. For example, Height 8 gives d = 6
            ' drawn at Y (8-6)\2 = 1, and Height 30 gives d = 10 at Y 10, centred vertically.
            Dim d = Math.Min(10, Height - 2)
            Using b As New SolidBrush(If(_lit, LedColor, Color.Gray))
                e.Graphics.FillEllipse(b, 2, (Height - d) \ 2, d, d)
            End Using
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            ' The timer belongs to this label and is released with it.
            If disposing Then _timer.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>Grid columns of the framework.</summary>
    Public Class MakeGridView

        Public Class CheckboxColumn
            Inherits DataGridViewCheckBoxColumn
        End Class

        Public Class ComboboxColumn
            Inherits DataGridViewComboBoxColumn

            ''' <summary>Width of the drop-down list.</summary>
            Public Property WidthDTG As Integer
                Get
                    Return DropDownWidth
                End Get
                Set(value As Integer)
                    ' Values below 1 are stored as 1. For example, 0 or -5 gives a drop-down width
                    ' of 1.
                    DropDownWidth = Math.Max(1, value)
                End Set
            End Property

            Public Overrides Function Clone() As Object
                ' MyBase.Clone builds an object of the column's own runtime type, so the cast
                ' holds for this class. WidthDTG is then set on the copy.
                Dim c = DirectCast(MyBase.Clone(), ComboboxColumn)
                c.WidthDTG = WidthDTG
                Return c
            End Function
        End Class
    End Class

    ''' <summary>
    ''' Picks several rows of dtChon (shown by sdisplaym, keyed by svaluem). dsma holds the chosen keys
    ''' joined by ", ": read on load to tick the rows, written on OK.
    ''' </summary>
    Public Class WTanChon
        Inherits Form

        ''' <summary>
        ''' Each row of dtChon must have columns named by svaluem and sdisplaym; NapDanhSach reads
        ''' both from every row.
        ''' </summary>
        Public Property dtChon As DataTable
        Public Property sdisplaym As String = ""
        Public Property svaluem As String = ""
        ''' <summary>
        ''' Both the input and the output of the dialog: it is read in NapDanhSach and replaced only
        ''' when OK is clicked. Cancel leaves it as it was.
        ''' </summary>
        Public Property dsma As String = ""

        ''' <summary>
        ''' CheckOnClick makes one click tick or untick a row, instead of first selecting it.
        ''' </summary>
        Private ReadOnly _list As New CheckedListBox With {.Dock = DockStyle.Fill, .CheckOnClick = True}

        Public Sub New()
            ' With RightToLeft flow, the first button added (Cancel) sits at the right edge and OK
            ' sits to its left.
            Dim pnl As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
            Dim ok As New Button With {.Text = "OK", .DialogResult = DialogResult.OK}
            Dim cancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel}
            ' The handler runs whenever OK is clicked, including through Enter via AcceptButton,
            ' so dsma holds the ticked keys by the time ShowDialog returns OK.
            AddHandler ok.Click, Sub() dsma = ChonDuoc()
            pnl.Controls.AddRange({cancel, ok})
            ' The fill list is added before the bottom panel. Docking takes the later-added panel
            ' first, so the panel keeps its 36-pixel strip and the list fills the rest.
            Controls.Add(_list) : Controls.Add(pnl)
            ' Enter acts as OK and Escape as Cancel.
            AcceptButton = ok : CancelButton = cancel
            StartPosition = FormStartPosition.CenterParent
            Size = New Size(360, 420)
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            MyBase.OnLoad(e)
            ' The list is built at load, not in the constructor, so dtChon, svaluem, sdisplaym and
            ' dsma set between New and ShowDialog are used.
            NapDanhSach()
        End Sub

        ''' <summary>Lists dtChon, ticking the rows whose key is in dsma.</summary>
        Public Sub NapDanhSach()
            ' Clearing first lets the method run again to rebuild the list. Ticks that are not in
            ' dsma are lost.
            _list.Items.Clear()
            If dtChon Is Nothing Then Return
            ' For example, dsma "A, B,,C " gives the keys A, B and C; blank pieces are dropped.
            ' Keys match exactly, case included, and a key containing a comma cannot come back
            ' intact.
            Dim chon = If(dsma, "").Split(","c).Select(Function(s) s.Trim()).Where(Function(s) s <> "").ToList()
            For Each r As DataRow In dtChon.Rows
                ' A row is ticked when the text form of its key is among the chosen keys. Two rows
                ' with the same key are both ticked, and ChonDuoc then writes that key twice.
                _list.Items.Add(New ChonItem(r(svaluem).ToString(), r(sdisplaym).ToString()), chon.Contains(r(svaluem).ToString()))
            Next
        End Sub

        ''' <summary>The keys of the ticked rows joined by ", ".</summary>
        Public Function ChonDuoc() As String
            ' Keys come in list order. For example, ticked rows A and C give "A, C"; nothing
            ' ticked gives "". This is the same format NapDanhSach reads back.
            Return String.Join(", ", _list.CheckedItems.Cast(Of ChonItem).Select(Function(i) i.Ma))
        End Function

        ''' <summary>
        ''' Holds a row's key (Ma) beside the text the list shows (Ten): CheckedListBox displays
        ''' ToString, and ChonDuoc reads Ma.
        ''' </summary>
        Private Class ChonItem
            Public ReadOnly Ma As String, Ten As String
            Public Sub New(ma As String, ten As String)
                Me.Ma = ma : Me.Ten = ten
            End Sub
            Public Overrides Function ToString() As String
                Return Ten
            End Function
        End Class
    End Class

End Namespace

Namespace CommonComponents

    ''' <summary>
    ''' Adds nothing to the LrSystemCore type; it makes the same control available under the
    ''' CommonComponents namespace.
    ''' </summary>
    Public Class MultiPanePage
        Inherits LrSystemCore.MultiPanePage
    End Class

    Public Class MultiView
        Inherits LrSystemCore.MultiView
    End Class

    ''' <summary>A tab control drawing flat tab headers; the hot (mouse-over) tab's text is TabHeaderHotForeColor.</summary>
    Public Class FlatTabControl
        Inherits TabControl

        Public Property TabHeaderHotForeColor As Color = SystemColors.HotTrack
        ''' <summary>
        ''' Index of the tab under the mouse; -1 when the mouse is over no tab.
        ''' </summary>
        Private _hot As Integer = -1

        Public Sub New()
            DrawMode = TabDrawMode.OwnerDrawFixed
        End Sub

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            Dim h = -1
            ' Every header is tested. If rectangles overlapped, the highest index containing the
            ' point would win.
            For i = 0 To TabCount - 1
                If GetTabRect(i).Contains(e.Location) Then h = i
            Next
            ' The control repaints only when the hot tab changes, not on every mouse move.
            If h <> _hot Then _hot = h : Invalidate()
        End Sub

        Protected Overrides Sub OnMouseLeave(e As EventArgs)
            MyBase.OnMouseLeave(e)
            ' When the mouse leaves, no tab stays highlighted.
            _hot = -1 : Invalidate()
        End Sub

        Protected Overrides Sub OnDrawItem(e As DrawItemEventArgs)
            Dim r = GetTabRect(e.Index)
            ' The selected tab's header uses the Window background and the others use Control, so
            ' the selected tab looks joined to its page.
            e.Graphics.FillRectangle(If(e.Index = SelectedIndex, SystemBrushes.Window, SystemBrushes.Control), r)
            ' Only the hot tab's text takes TabHeaderHotForeColor; every other header, including
            ' the selected one, uses ForeColor.
            TextRenderer.DrawText(e.Graphics, TabPages(e.Index).Text, Font, r, If(e.Index = _hot, TabHeaderHotForeColor, ForeColor), TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
            MyBase.OnDrawItem(e)
        End Sub
    End Class

End Namespace
