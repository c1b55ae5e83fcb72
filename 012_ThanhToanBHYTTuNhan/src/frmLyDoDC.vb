
''' <summary>
''' Base of the adjustment dialogs (frmDCPhanTram): the adjustment reason (dmlydodc) and the OK / exit buttons in pnlFooter.
''' A derived dialog adds its own fields, checks them in ValidateData and names the control focused first.
''' </summary>
Public Class frmLyDoDC
    Inherits System.Windows.Forms.Form

    Protected Friend WithEvents lblLyDoDC As New Label With {.AutoSize = True, .Text = "Lý do", .Location = New Point(9, 9)}
    Protected Friend WithEvents cbxLyDoDC As New ExTextComboBox With {.CodeMember = "malydodc", .ValueMember = "malydodc", .DisplayMember = "tenlydodc", .Location = New Point(30, 30)}
    Protected Friend WithEvents pnlFooter As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .Height = 36, .FlowDirection = FlowDirection.RightToLeft}
    ''' <summary>
    ''' Clicking Thoát closes the modal dialog with Cancel through its DialogResult alone. Đồng ý
    ''' has no DialogResult, so only btnDongY_Click can return OK.
    ''' </summary>
    Protected Friend WithEvents btnThoat As New Button With {.Text = "Thoát (&Esc)", .AutoSize = True, .DialogResult = DialogResult.Cancel}
    Protected Friend WithEvents btnDongY As New Button With {.Text = "&Đồng ý", .AutoSize = True}
    Protected Friend ToolTip As New ToolTip()

    Public Sub New()
        ' The right-to-left flow puts Thoát at the far right and Đồng ý to its left.
        pnlFooter.Controls.AddRange({btnThoat, btnDongY})
        Controls.AddRange({lblLyDoDC, cbxLyDoDC, pnlFooter})
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False : MaximizeBox = False : ShowInTaskbar = False
        ' Enter goes through btnDongY, and so through ValidateData. Esc cancels.
        AcceptButton = btnDongY : CancelButton = btnThoat
    End Sub

    ''' <summary>The chosen reason (malydodc), DBNull when none.</summary>
    Public ReadOnly Property MaLyDoDC As Object
        Get
            ' An empty selection becomes DBNull, so callers such as btnPhanTram_Click can write it
            ' straight into a DataRow column.
            Return If(cbxLyDoDC.SelectedValue, DBNull.Value)
        End Get
    End Property

    Protected Overridable Sub FocusDefaultControl()
        cbxLyDoDC.Focus()
    End Sub

    Protected Overridable Function ValidateData() As Boolean
        Return True
    End Function

    Protected Sub ErrorMessage(ByVal text As String, Optional ByVal title As String = "", Optional ByVal resetIgnoreFlag As Boolean = True, Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        ModMsgBox.MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
    End Sub

    Private Sub frmLyDoDC_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' The database is not queried when a caller binds the list before showing the dialog, as
        ' btnPhanTram_Click does with _tbDmLyDoDc.
        If cbxLyDoDC.DataSource IsNot Nothing Then Return
        Dim msg = ""
        Dim tb = duLieuLamViec_.LayBangTheoTen(LrHelperCore.TbNames.DmLyDoDc, msg, "malydodc <> -1")
        ' If the load fails, the error is shown and the combo stays unbound, but the dialog still
        ' opens.
        If IsNullOrEmpty(msg) Then cbxLyDoDC.DataSource = tb Else ErrorMessage(msg)
    End Sub

    Private Sub frmLyDoDC_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Focus is set on Shown, because controls cannot take focus before the form is visible.
        FocusDefaultControl()
    End Sub

    Private Sub btnDongY_Click(sender As Object, e As EventArgs) Handles btnDongY.Click
        ' When validation fails, DialogResult stays None and the dialog remains open for
        ' correction.
        If ValidateData() Then DialogResult = DialogResult.OK
    End Sub
End Class
