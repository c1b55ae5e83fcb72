Namespace LrSystemCore

    ''' <summary>A text box with a button inside its right edge (ExPanel holds the button). A click on the
    ''' button raises ExButtonClick.</summary>
    Public Class ExButtonTextBox
        Inherits TextBox

        Public Enum ExButtonDockStyle
            Right = 0
            Fill = 1
        End Enum

        ''' <summary>
        ''' The panel docks at the right edge inside the text box and acts as the button, 18 pixels
        ''' wide unless ExButtonWidth changes it.
        ''' </summary>
        Private ReadOnly _panel As New Panel With {.Dock = DockStyle.Right, .Width = 18, .Cursor = Cursors.Default, .BackgroundImageLayout = ImageLayout.Center}
        Private _buttonVisible As Boolean = True

        Public Event ExButtonClick(sender As Object, e As MouseEventArgs)

        Public Sub New()
            Controls.Add(_panel)
            ' A click is passed to OnExButtonClick only while the panel is enabled.
            AddHandler _panel.MouseClick, Sub(s, e) If _panel.Enabled Then OnExButtonClick(e)
        End Sub

        ''' <summary>The panel that is the button (callers put tool tips on it).</summary>
        <System.ComponentModel.DesignerSerializationVisibility(System.ComponentModel.DesignerSerializationVisibility.Hidden)>
        Public ReadOnly Property ExPanel As Panel
            Get
                Return _panel
            End Get
        End Property

        Public Property Image As Image
            Get
                Return _panel.BackgroundImage
            End Get
            Set(value As Image)
                _panel.BackgroundImage = value
            End Set
        End Property

        Public Property ImageLayout As ImageLayout
            Get
                Return _panel.BackgroundImageLayout
            End Get
            Set(value As ImageLayout)
                _panel.BackgroundImageLayout = value
            End Set
        End Property

        Public Property ExButtonWidth As Integer
            Get
                Return _panel.Width
            End Get
            Set(value As Integer)
                _panel.Width = value
            End Set
        End Property

        Public Property ExButtonVisible As Boolean
            Get
                Return _buttonVisible
            End Get
            Set(value As Boolean)
                ' Visibility is kept in its own field because a control's Visible reads False
                ' whenever its parent is hidden. The getter therefore returns what was set, not
                ' what is shown.
                _buttonVisible = value : _panel.Visible = value
            End Set
        End Property

        ''' <summary>When True (default) the button is disabled while the box is read-only.</summary>
        Public Property ExButtonAffReadOnly As Boolean = True

        Public Property ExButtonDock As ExButtonDockStyle = ExButtonDockStyle.Right

        ''' <summary>
        ''' Subclasses override this to act on the click. Calling the base raises ExButtonClick.
        ''' </summary>
        Protected Overridable Sub OnExButtonClick(e As MouseEventArgs)
            RaiseEvent ExButtonClick(Me, e)
        End Sub

        Protected Overrides Sub OnReadOnlyChanged(e As EventArgs)
            ' The panel's enabled state is recomputed only here, when ReadOnly changes. With
            ' ExButtonAffReadOnly False, the button stays enabled in a read-only box.
            _panel.Enabled = Not (ExButtonAffReadOnly AndAlso [ReadOnly])
            MyBase.OnReadOnlyChanged(e)
        End Sub
    End Class

End Namespace

Namespace CommonComponents

    Partial Public Module ModInputControls
        ''' <summary>
        ''' The same-name subclass adds nothing; it only gives code that imports CommonComponents an
        ''' ExButtonTextBox.
        ''' </summary>
        Public Class ExButtonTextBox
            Inherits LrSystemCore.ExButtonTextBox
        End Class
    End Module

End Namespace
