Namespace CommonComponents

    ''' <summary>Base of the small input dialogs: a prompt, one input control, OK and Cancel.</summary>
    Public Class frmInputBase
        Inherits Form

        Protected ReadOnly lblPrompt As New Label With {.Dock = DockStyle.Top, .AutoSize = False, .Height = 22, .TextAlign = ContentAlignment.MiddleLeft, .Padding = New Padding(6, 0, 0, 0)}
        Protected ReadOnly pnlNut As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 34, .FlowDirection = FlowDirection.RightToLeft, .Padding = New Padding(4)}
        Protected ReadOnly btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Width = 80}
        Protected ReadOnly btnHuy As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Width = 80}

        Public Sub New()
            StartPosition = FormStartPosition.CenterParent
            MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
            ' With right-to-left flow, the first button added (Cancel) sits at the right edge and
            ' OK sits to its left.
            pnlNut.Controls.Add(btnHuy) : pnlNut.Controls.Add(btnOK)
            Controls.Add(pnlNut) : Controls.Add(lblPrompt)
            ' Enter presses OK and Esc presses Cancel. Each button's DialogResult closes the modal
            ' dialog with that result.
            AcceptButton = btnOK : CancelButton = btnHuy
        End Sub

        ''' <summary>The window caption.</summary>
        Public Property Title As String
            Get
                Return Text
            End Get
            Set(value As String)
                Text = value
            End Set
        End Property

        ''' <summary>The text above the input control (hidden when empty).</summary>
        Public Property Prompt As String
            Get
                Return lblPrompt.Text
            End Get
            Set(value As String)
                ' Hiding the empty label lets the docked input control move up into its space.
                lblPrompt.Text = value : lblPrompt.Visible = Not String.IsNullOrEmpty(value)
            End Set
        End Property
    End Class

    ''' <summary>Dialog asking for one value through an ExTextComboBox.</summary>
    Public Class frmInputExTextComboBox
        Inherits frmInputBase

        Public ReadOnly Property ExTextComboBox As New ExTextComboBox With {.Dock = DockStyle.Top}

        Public Sub New()
            ClientSize = New Size(360, 90)
            Controls.Add(ExTextComboBox)
            ' Bringing the combo to the front makes it dock after the label, so it sits below the
            ' prompt and not above it.
            ExTextComboBox.BringToFront()
            ' Starts with the label hidden until a caller sets a prompt.
            Prompt = ""
        End Sub

        Public Sub New(prompt As String, title As String)
            Me.New()
            Me.Prompt = prompt : Me.Title = title
        End Sub

        Protected Overrides Sub OnShown(e As EventArgs)
            MyBase.OnShown(e)
            ' Selecting all the text lets typing replace the preset value.
            ExTextComboBox.Focus() : ExTextComboBox.SelectAll()
        End Sub

        Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
            ' OK takes the row the typed text points at, also when Enter closed the dialog.
            If DialogResult = DialogResult.OK Then ExTextComboBox.SelectByText(ExTextComboBox.Text)
            ' Closes any open drop-down list so it does not stay on screen after the dialog
            ' closes.
            ExTextComboBox.HideDropDown()
            MyBase.OnFormClosing(e)
        End Sub
    End Class

    ''' <summary>Dialog showing the check list of a MultiSelect; callers read its selection after OK.</summary>
    Public Class frmInputMultiSelect
        Inherits frmInputBase

        Public ReadOnly Property MultiSelect As New MultiSelect

        Public Sub New()
            ClientSize = New Size(420, 420)
            Prompt = ""
        End Sub

        Protected Overrides Sub OnLoad(e As EventArgs)
            ' Only the MultiSelect's grid is placed on the form, not its button. DataSource must
            ' therefore be set before the dialog loads, or Luoi builds no columns or rows.
            Dim g As DataGridView = MultiSelect.Luoi()
            g.Dock = DockStyle.Fill
            ' Brought to the front, the Fill grid docks last and takes only the space left between
            ' the prompt and the buttons.
            Controls.Add(g) : g.BringToFront()
            MyBase.OnLoad(e)
        End Sub
    End Class

End Namespace
