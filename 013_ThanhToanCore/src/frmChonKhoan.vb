Imports System.Windows.Forms

''' <summary>
''' Asks the user for the account (makhoan / tenkhoan of DataSource) to move charge TenChiPhi to.
''' NoiDung is shown with {0} replaced by TenChiPhi; NhoLuaChon asks to reuse the choice for the
''' other charges of kind LoaiChiPhi.
''' </summary>
Public Class frmChonKhoan
    Inherits Form

    Private ReadOnly lblNoiDung As New Label With {.Dock = DockStyle.Top, .Height = 60}
    ''' <summary>
    ''' The bound table needs tenkhoan for the shown text and makhoan for the value; an empty table
    ''' leaves nothing selected.
    ''' </summary>
    Private ReadOnly cboKhoan As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList, .DisplayMember = "tenkhoan", .ValueMember = "makhoan"}
    Private ReadOnly chkNhoLuaChon As New CheckBox With {.Dock = DockStyle.Top}
    ''' <summary>
    ''' Clicking a button sets the form's DialogResult, which closes the modal dialog and goes
    ''' through OnFormClosing.
    ''' </summary>
    Private ReadOnly btnOK As New Button With {.Text = "OK", .DialogResult = DialogResult.OK, .Dock = DockStyle.Right}
    Private ReadOnly btnCancel As New Button With {.Text = "Cancel", .DialogResult = DialogResult.Cancel, .Dock = DockStyle.Right}

    Public Property BatBuocChon As Boolean
    Public Property TenChiPhi As String = ""
    Public Property NoiDung As String = ""

    Public Sub New()
        Dim pnl As New Panel With {.Dock = DockStyle.Bottom, .Height = 30}
        pnl.Controls.AddRange({btnOK, btnCancel})
        ' Controls added last are docked first, so the panel takes the bottom and the label, combo
        ' box and check box stack downward from the top in that order.
        Controls.AddRange({chkNhoLuaChon, cboKhoan, lblNoiDung, pnl})
        FormBorderStyle = FormBorderStyle.FixedDialog
        StartPosition = FormStartPosition.CenterParent
        MinimizeBox = False : MaximizeBox = False
        Size = New Drawing.Size(480, 190)
        ' Enter and Esc go through the same buttons, so Enter is held back by the same check as
        ' clicking OK.
        AcceptButton = btnOK : CancelButton = btnCancel
    End Sub

    Public Property DataSource As DataTable
        Get
            Return TryCast(cboKhoan.DataSource, DataTable)
        End Get
        Set(value As DataTable)
            cboKhoan.DataSource = value
        End Set
    End Property
    Public Property LoaiChiPhi As String
        Get
            ' The charge kind is kept only as the check box caption, with no separate field.
            Return chkNhoLuaChon.Text
        End Get
        Set(value As String)
            chkNhoLuaChon.Text = value
        End Set
    End Property
    Public Property NhoLuaChon As Boolean
        Get
            Return chkNhoLuaChon.Checked
        End Get
        Set(value As Boolean)
            chkNhoLuaChon.Checked = value
        End Set
    End Property
    Public ReadOnly Property MaKhoanChon As Integer
        Get
            ' Integer.MinValue stands for no selection.
            Return If(cboKhoan.SelectedValue Is Nothing, Integer.MinValue, CInt(cboKhoan.SelectedValue))
        End Get
    End Property

    Protected Overrides Sub OnShown(e As EventArgs)
        ' The label is filled only when the dialog is shown, so NoiDung and TenChiPhi must be set
        ' before ShowDialog; NoiDung may use only the {0} placeholder.
        lblNoiDung.Text = String.Format(NoiDung, TenChiPhi)
        MyBase.OnShown(e)
    End Sub

    ' With BatBuocChon the dialog is only confirmed once an account is chosen.
    Protected Overrides Sub OnFormClosing(e As FormClosingEventArgs)
        ' Cancel or any other non-OK close is never held back.
        If DialogResult = DialogResult.OK AndAlso BatBuocChon AndAlso cboKhoan.SelectedValue Is Nothing Then e.Cancel = True
        MyBase.OnFormClosing(e)
    End Sub
End Class
