Imports System.ComponentModel

Namespace LrSystemCore

    ''' <summary>Where a split button's popup opens, relative to the button.</summary>
    Public Enum ShowPopupDirections
        ''' <summary>
        ''' Values are numbered from 0 in this order, and CommonComponents.ShowPopupDirections
        ''' copies them, so reordering changes those values too. PopupLocation groups the synonyms;
        ''' any value its cases do not name (such as Down, None or AutoSize) opens below,
        ''' left-aligned, like Default.
        ''' </summary>
        [Default] = 0
        Down
        Bottom
        BottomLeft
        BotLeft
        BelowLeft
        Lower_Left
        DuoiTrai
        Under
        DuoiNgang
        BottomCenter
        BottomRight
        BelowRight
        AtBottomRight
        RightBottom
        canDuoiCanhPhai
        Up
        Top
        ToTop
        TrenLen
        TopLeft
        LeftTop
        TopRight
        Upper_Right
        Left
        DropLeft
        Right
        None
        AutoSize
        AutoFitDirection
        AlignedBottom
    End Enum

    ''' <summary>When an opened popup closes by itself.</summary>
    Public Enum PopupAutoHides
        ''' <summary>
        ''' Numbered from 0 in order; CommonComponents.PopupAutoHides takes its values from these by
        ''' name.
        ''' </summary>
        None = 0
        Disabled
        KhongBaoGio
        Always
        All
        Auto
        AutoHideAll
        AutoHideDefault
        AutoHideOr2Seconds
        AutoHideWhenLostFocus
        OnLosingFocus
        OnLostFocusNPressEscape
        FocusOrMousePosition
        Enable
        Mouse
        ByMouse
        MouseLeave
        VaTroVaXa
    End Enum

    Public Enum PopupAnimations
        None = 0
        Fade
    End Enum

    Public Enum ShadowStyles
        None = 0
        FourSides
    End Enum

    ''' <summary>A key message that reaches an open popup before its controls.</summary>
    Partial Public Class ProcessCmdKeyEventArgs
        Inherits EventArgs
        ''' <summary>
        ''' The message as it reached the popup window. A handler that sets Handled makes the popup
        ''' treat the key as consumed.
        ''' </summary>
        Public ReadOnly Property Msg As Message
        Public ReadOnly Property KeyData As Keys
        Public Property Handled As Boolean
        Public Sub New(msg As Message, keyData As Keys)
            Me.Msg = msg : Me.KeyData = keyData
        End Sub
    End Class

    ''' <summary>
    ''' A button with a split part (arrow) at its right. A click on the split part, or anywhere when
    ''' SplitButtonMouseThrough is set, opens the popup; elsewhere it is a plain click.
    ''' </summary>
    Public Class SplitButtonBase
        Inherits Button

        ''' <summary>
        ''' A handler can cancel PopupOpening to keep the popup closed; PopupOpened then is not
        ''' raised.
        ''' </summary>
        Public Event PopupOpening As CancelEventHandler
        Public Event PopupOpened As EventHandler
        Public Event PopupClosing As CancelEventHandler

        Private _splitImage As Image
        Private _splitVisible As Boolean = True
        Private _splitWidth As Integer = 16

        Public Property SplitImage As Image
            Get
                Return _splitImage
            End Get
            Set(value As Image)
                _splitImage = value : Invalidate()
            End Set
        End Property
        <DefaultValue(True)> Public Property SplitButtonVisible As Boolean
            Get
                Return _splitVisible
            End Get
            Set(value As Boolean)
                _splitVisible = value : Invalidate()
            End Set
        End Property
        <DefaultValue(16)> Public Property SplitWidth As Integer
            Get
                Return _splitWidth
            End Get
            Set(value As Integer)
                ' Negative widths become 0, and a width of 0 makes SplitRectangle empty, so no
                ' split part is drawn or clicked.
                _splitWidth = Math.Max(0, value) : Invalidate()
            End Set
        End Property
        Public Property SplitButtonFill As Boolean
        <DefaultValue(True)> Public Property SplitLineVisible As Boolean = True
        ''' <summary>
        ''' When True, every click opens or closes the popup and the button's Click event is never
        ''' raised.
        ''' </summary>
        Public Property SplitButtonMouseThrough As Boolean
        Public Property ShowPopupDirection As ShowPopupDirections

        ''' <summary>
        ''' Click carries no mouse location, so the split test is done on mouse down and kept here
        ''' until the click.
        ''' </summary>
        Private _mouseDownInSplit As Boolean

        ''' <summary>True while the popup is shown.</summary>
        Public Overridable ReadOnly Property IsPopupVisible As Boolean
            Get
                ' The base class has no popup. Since this stays False, HidePopup does nothing and
                ' every split click calls ShowPopup until a subclass overrides it.
                Return False
            End Get
        End Property

        Protected ReadOnly Property SplitRectangle As Rectangle
            Get
                ' An empty rectangle contains no point, so a hidden or zero-width split part never
                ' counts as a split click, and OnPaint skips it.
                If Not _splitVisible OrElse _splitWidth = 0 Then Return Rectangle.Empty
                ' For example, a button 100 wide with SplitWidth 16 has its split part at X 84 to
                ' 99, over the full height.
                Return New Rectangle(Width - _splitWidth, 0, _splitWidth, Height)
            End Get
        End Property

        Protected Overrides Sub OnMouseDown(mevent As MouseEventArgs)
            ' Taken before the base handler, from the point where the button was pressed.
            _mouseDownInSplit = SplitRectangle.Contains(mevent.Location)
            MyBase.OnMouseDown(mevent)
        End Sub

        Protected Overrides Sub OnClick(e As EventArgs)
            ' The click counts as a split click only if it was pressed in the split part and no
            ' mouse button is held when Click is handled.
            Dim inSplit = _mouseDownInSplit AndAlso Control.MouseButtons = MouseButtons.None
            ' Cleared at once, so a later click from the keyboard or PerformClick is not taken as
            ' a split click.
            _mouseDownInSplit = False
            If inSplit OrElse SplitButtonMouseThrough Then
                ' A split click toggles: it closes an open popup and opens a closed one.
                If IsPopupVisible Then HidePopup() Else ShowPopup()
            Else
                ' Only a click outside the split part reaches the base handler, which raises
                ' Click.
                MyBase.OnClick(e)
            End If
        End Sub

        ''' <summary>Raises PopupOpening; unless cancelled, shows the popup and raises PopupOpened.</summary>
        Public Sub ShowPopup()
            Dim ce As New CancelEventArgs()
            RaiseEvent PopupOpening(Me, ce)
            If ce.Cancel Then Return
            ' PopupOpened is raised only when OpenPopup reports that a popup was shown; the base
            ' version reports False.
            If OpenPopup() Then RaiseEvent PopupOpened(Me, EventArgs.Empty)
        End Sub

        ''' <summary>Raises PopupClosing; unless cancelled, closes the popup.</summary>
        Public Sub HidePopup()
            ' Without an open popup, PopupClosing is not raised.
            If Not IsPopupVisible Then Return
            Dim ce As New CancelEventArgs()
            RaiseEvent PopupClosing(Me, ce)
            If Not ce.Cancel Then ClosePopup()
        End Sub

        ''' <summary>
        ''' Subclasses show their popup here and return True only if it was shown.
        ''' </summary>
        Protected Overridable Function OpenPopup() As Boolean
            Return False
        End Function
        Protected Overridable Sub ClosePopup()
        End Sub

        ''' <summary>Screen point at which a popup of the given size opens, by ShowPopupDirection.</summary>
        Protected Function PopupLocation(sz As Size) As Point
            ' The client area in screen coordinates, since popups are placed on the screen, not
            ' inside the parent form.
            Dim r = RectangleToScreen(ClientRectangle)
            Select Case ShowPopupDirection
                Case ShowPopupDirections.Up, ShowPopupDirections.Top, ShowPopupDirections.ToTop, ShowPopupDirections.TrenLen, ShowPopupDirections.TopLeft, ShowPopupDirections.LeftTop
                    ' Example: a button at screen (200,300), 100x25, with a popup of 150x80. Up
                    ' puts the popup's left edge on the button's at (200,220), directly above it.
                    Return New Point(r.Left, r.Top - sz.Height)
                Case ShowPopupDirections.TopRight, ShowPopupDirections.Upper_Right
                    ' Right edges line up above the button: (300-150, 300-80) = (150,220).
                    Return New Point(r.Right - sz.Width, r.Top - sz.Height)
                Case ShowPopupDirections.Left, ShowPopupDirections.DropLeft
                    ' To the left, top edges level: (200-150, 300) = (50,300).
                    Return New Point(r.Left - sz.Width, r.Top)
                Case ShowPopupDirections.Right
                    Return New Point(r.Right, r.Top)
                Case ShowPopupDirections.BottomRight, ShowPopupDirections.BelowRight, ShowPopupDirections.AtBottomRight, ShowPopupDirections.RightBottom, ShowPopupDirections.canDuoiCanhPhai
                    ' Below, right edges lined up: (150,325).
                    Return New Point(r.Right - sz.Width, r.Bottom)
                Case ShowPopupDirections.BottomCenter
                    ' Centred below: 200 + (100-150)\2 = 175, so the popup opens at (175,325) and
                    ' overhangs both sides by 25.
                    Return New Point(r.Left + (r.Width - sz.Width) \ 2, r.Bottom)
                Case Else
                    ' Default and every unnamed direction: below, left edges lined up, at
                    ' (200,325).
                    Return New Point(r.Left, r.Bottom)
            End Select
        End Function

        Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
            MyBase.OnPaint(pevent)
            Dim r = SplitRectangle
            If r.IsEmpty Then Return
            ' A separator from Y 4 to Height-5 marks the split part's left edge.
            If SplitLineVisible Then pevent.Graphics.DrawLine(SystemPens.ControlDark, r.Left, 4, r.Left, Height - 5)
            If _splitImage IsNot Nothing Then
                ' A split image is drawn at its own size, centred in the split part, without
                ' scaling.
                pevent.Graphics.DrawImage(_splitImage, r.Left + (r.Width - _splitImage.Width) \ 2, (Height - _splitImage.Height) \ 2, _splitImage.Width, _splitImage.Height)
            Else
                ' Without an image, a small downward triangle is drawn. For example, with the
                ' split part at X 84 to 99, cx = 92 and the arrow spans X 88 to 96, 4 pixels tall
                ' around the middle.
                Dim cx = r.Left + r.Width \ 2, cy = Height \ 2
                pevent.Graphics.FillPolygon(SystemBrushes.ControlText, {New Point(cx - 4, cy - 2), New Point(cx + 4, cy - 2), New Point(cx, cy + 2)})
            End If
        End Sub
    End Class

    ''' <summary>A split button whose popup is a context menu (DropDownMenu).</summary>
    Public Class SplitButton
        Inherits SplitButtonBase

        Public Property DropDownMenu As ContextMenuStrip

        Public Overrides ReadOnly Property IsPopupVisible As Boolean
            Get
                Return DropDownMenu IsNot Nothing AndAlso DropDownMenu.Visible
            End Get
        End Property

        Protected Overrides Function OpenPopup() As Boolean
            ' When DropDownMenu is not set, the button's own ContextMenuStrip is used; with
            ' neither, no popup is shown and PopupOpened is not raised.
            Dim menu = If(DropDownMenu, ContextMenuStrip)
            If menu Is Nothing Then Return False
            ' The menu's current size is used to place it. Show(Point) takes screen coordinates,
            ' which PopupLocation returns.
            menu.Show(PopupLocation(menu.Size))
            Return True
        End Function

        Protected Overrides Sub ClosePopup()
            If DropDownMenu IsNot Nothing Then DropDownMenu.Close()
        End Sub
    End Class

    ''' <summary>The panel that an ExPanelSplitButton shows as its popup.</summary>
    Public Class ExPanel
        Inherits Panel
    End Class

    ''' <summary>The borderless window holding an ExPanel while it is shown.</summary>
    Public Class PopupForm
        Inherits Form

        Private ReadOnly _owner As ExPanelSplitButton
        Public ReadOnly Property ToolTip As New ToolTip()

        Public Sub New(owner As ExPanelSplitButton)
            _owner = owner
            ' Borderless and kept out of the taskbar. Manual start position keeps the Location
            ' that OpenPopup sets.
            FormBorderStyle = FormBorderStyle.None
            ShowInTaskbar = False
            StartPosition = FormStartPosition.Manual
            ' KeyPreview lets the form see keys before the ExPanel's controls do.
            KeyPreview = True
            ' A 1-pixel padding keeps the docked ExPanel off the border that OnPaint draws.
            Padding = New Padding(1)
        End Sub

        Protected Overrides Sub OnDeactivate(e As EventArgs)
            MyBase.OnDeactivate(e)
            ' Clicking elsewhere deactivates the popup and hides it when PopupAutoClose is set;
            ' PopupClosing can still cancel that.
            If _owner.PopupAutoClose Then _owner.HidePopup()
        End Sub

        Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            ' Handlers of PopupPreProcessCmdKey see each key first; when one sets Handled, the key
            ' goes no further.
            If _owner.RaisePreProcessCmdKey(msg, keyData) Then Return True
            ' Escape asks to close the popup and is consumed even if PopupClosing cancels the
            ' close.
            If keyData = Keys.Escape Then _owner.HidePopup() : Return True
            Return MyBase.ProcessCmdKey(msg, keyData)
        End Function

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            ' The border colour shows whether the popup is the active window. With Width 200, the
            ' rectangle runs over X 0 to 199, the outermost pixels.
            Using p As New Pen(If(Form.ActiveForm Is Me, _owner.PopupActiveBorderColor, _owner.PopupDeActiveBorderColor))
                e.Graphics.DrawRectangle(p, 0, 0, Width - 1, Height - 1)
            End Using
        End Sub
    End Class

    ''' <summary>A split button whose popup is a panel of controls (ExPanel) placed by the designer.</summary>
    Public Class ExPanelSplitButton
        Inherits SplitButtonBase

        Public Event PopupPreProcessCmdKey(sender As Object, e As ProcessCmdKeyEventArgs)

        ''' <summary>
        ''' Made with the button so the designer can fill it; it moves into the popup window the
        ''' first time that window is built.
        ''' </summary>
        Private ReadOnly _exPanel As New ExPanel()
        Private _popup As PopupForm

        ''' <summary>
        ''' Content serialization makes the designer save the panel's own properties and child
        ''' controls, not a new panel.
        ''' </summary>
        <DesignerSerializationVisibility(DesignerSerializationVisibility.Content)>
        Public ReadOnly Property ExPanel As ExPanel
            Get
                Return _exPanel
            End Get
        End Property

        ''' <summary>The window that holds ExPanel (created on first use).</summary>
        Public ReadOnly Property Popup As PopupForm
            Get
                ' The window is built on first use and rebuilt if it has been disposed.
                If _popup Is Nothing OrElse _popup.IsDisposed Then
                    _popup = New PopupForm(Me)
                    ' Adding the panel to the window makes the window its parent; docking then
                    ' sizes the panel to the window.
                    _popup.Controls.Add(_exPanel)
                    _exPanel.Dock = DockStyle.Fill
                    ' Only ShowAlways is copied from the owner's tooltip, and only when the window
                    ' is built.
                    If PopupOwnerToolTip IsNot Nothing Then _popup.ToolTip.ShowAlways = PopupOwnerToolTip.ShowAlways
                End If
                Return _popup
            End Get
        End Property

        Public Property ExPanelSize As Size
            Get
                Return _exPanel.Size
            End Get
            Set(value As Size)
                _exPanel.Size = value
            End Set
        End Property
        <DefaultValue(True)> Public Property PopupAutoClose As Boolean = True
        Public Property PopupAutoHide As PopupAutoHides
        Public Property PopupMovable As Boolean
        Public Property PopupOwnerToolTip As ToolTip
        Public Property PopupActiveBorderColor As Color = SystemColors.Highlight
        Public Property PopupDeActiveBorderColor As Color = SystemColors.ControlDark
        Public Property ShowPopupAnimation As PopupAnimations
        Public Property HidePopupAnimation As PopupAnimations
        Public Property PopupShadowStyle As ShadowStyles

        Public Overrides ReadOnly Property IsPopupVisible As Boolean
            Get
                ' False when no window was ever built or it was disposed; reading this never
                ' creates the window.
                Return _popup IsNot Nothing AndAlso Not _popup.IsDisposed AndAlso _popup.Visible
            End Get
        End Property

        Protected Overrides Function OpenPopup() As Boolean
            Dim p = Popup
            ' The client area is sized to the panel, and the popup is then placed using the whole
            ' window's size.
            p.ClientSize = _exPanel.Size
            p.Location = PopupLocation(p.Size)
            ' The button's form owns the popup, which keeps it above that form. With no form, the
            ' popup has no owner.
            p.Show(FindForm())
            ' Activation gives the popup focus, so a later deactivation can trigger the
            ' auto-close.
            p.Activate()
            Return True
        End Function

        Protected Overrides Sub ClosePopup()
            ' Hiding keeps the window and panel for the next open.
            If _popup IsNot Nothing Then _popup.Hide()
            ' Activation goes back to the button's form, which the popup had taken.
            If FindForm() IsNot Nothing Then FindForm().Activate()
        End Sub

        ''' <summary>
        ''' PopupForm calls this before handling a key itself. It returns whether a handler set
        ''' Handled.
        ''' </summary>
        Friend Function RaisePreProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
            Dim e As New ProcessCmdKeyEventArgs(msg, keyData)
            RaiseEvent PopupPreProcessCmdKey(Me, e)
            Return e.Handled
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then
                ' Once the window exists it holds the panel, and disposing the window disposes its
                ' child controls; otherwise the panel has no parent and is disposed directly.
                If _popup IsNot Nothing Then _popup.Dispose() Else _exPanel.Dispose()
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace

Namespace CommonComponents

    ''' <summary>
    ''' Each value equals the LrSystemCore value of the same name, so a cast between the two enums
    ''' keeps its meaning. Only a subset of the directions is offered here.
    ''' </summary>
    Public Enum ShowPopupDirections
        [Default] = LrSystemCore.ShowPopupDirections.Default
        Down = LrSystemCore.ShowPopupDirections.Down
        Up = LrSystemCore.ShowPopupDirections.Up
        Top = LrSystemCore.ShowPopupDirections.Top
        Left = LrSystemCore.ShowPopupDirections.Left
        Right = LrSystemCore.ShowPopupDirections.Right
        BottomLeft = LrSystemCore.ShowPopupDirections.BottomLeft
        BottomRight = LrSystemCore.ShowPopupDirections.BottomRight
    End Enum

    Public Enum PopupAutoHides
        None = LrSystemCore.PopupAutoHides.None
        OnLosingFocus = LrSystemCore.PopupAutoHides.OnLosingFocus
    End Enum

    Public Enum PopupAnimations
        None = LrSystemCore.PopupAnimations.None
        Fade = LrSystemCore.PopupAnimations.Fade
    End Enum

    Public Enum ShadowStyles
        None = LrSystemCore.ShadowStyles.None
        FourSides = LrSystemCore.ShadowStyles.FourSides
    End Enum

    Public Class SplitButton
        Inherits LrSystemCore.SplitButton
    End Class

    Public Class ExPanelSplitButton
        Inherits LrSystemCore.ExPanelSplitButton
    End Class

    ''' <summary>A text box whose ExPanel (a panel shown with it) docks by ExPanelDock.</summary>
    Public Class ExPanelTextbox
        Inherits TextBox

        Public Enum ExPanelDockStyle
            None = 0
            Fill
        End Enum

        Public ReadOnly Property ExPanel As New LrSystemCore.ExPanel()
        Public Property ExPanelDock As ExPanelDockStyle
    End Class

End Namespace
