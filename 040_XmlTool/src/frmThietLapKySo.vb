' Lets the user view and edit the XML signing settings held in XmlConfigs. When the form is first
' shown, it fills the provider and employee combo boxes and then copies each stored setting into
' its control. The save button copies the controls back and calls XmlConfigs.SaveConfig. The combo
' boxes are bound before the stored values are applied, so each SelectedValue has items to match.
Imports CommonComponents

Public Class frmThietLapKySo
    Protected Overridable Sub ReadConfigs()
        ' The check box is tri-state, and the stored value is turned into an integer and used as a
        ' CheckState, so 0, 1 and 2 map to Unchecked, Checked and Indeterminate.
        chkSuDungKySo.CheckState = IntVal(XmlConfigs.SuDungKySo)
        cboNhaCungCap.SelectedValue = IntVal(XmlConfigs.NhaCungCapKySo)

        txtSerialToken.Text = XmlConfigs.SerialToken
        txtUUIDEFY.Text = XmlConfigs.EFYUUID
        txtPINEFY.Text = XmlConfigs.EFYPIN

        txtVNPTUrl.Text = XmlConfigs.VNPTUrl
        txtVNPTClientID.Text = XmlConfigs.VNPTClientID
        txtVNPTClientSecret.Text = XmlConfigs.VNPTClientSecret
        txtVNPTUID.Text = XmlConfigs.VNPTUID
        txtVNPTPassword.Text = XmlConfigs.VNPTPassword
        txtVNPTUserSecret.Text = XmlConfigs.VNPTUserSecret

        txtNorrodorUrl.Text = XmlConfigs.NorrodorUrl
        cboNorrodorNvKy.SelectedValue = XmlConfigs.NorrodorNvKy

    End Sub

    Protected Overridable Sub SaveConfigs()
        ' Reverses the read: the CheckState number is cast directly to SuDungKySos, so the cast
        ' relies on the two enums sharing the same numbers.
        XmlConfigs.SuDungKySo = CType(IntVal(chkSuDungKySo.CheckState), SuDungKySos)
        XmlConfigs.NhaCungCapKySo = CType(cboNhaCungCap.SelectedValue, NhaCungCapKySos)

        XmlConfigs.SerialToken = txtSerialToken.Text

        XmlConfigs.EFYUUID = txtUUIDEFY.Text
        XmlConfigs.EFYPIN = txtPINEFY.Text

        XmlConfigs.VNPTUrl = txtVNPTUrl.Text
        XmlConfigs.VNPTClientID = txtVNPTClientID.Text
        XmlConfigs.VNPTClientSecret = txtVNPTClientSecret.Text
        XmlConfigs.VNPTUID = txtVNPTUID.Text
        XmlConfigs.VNPTPassword = txtVNPTPassword.Text
        XmlConfigs.VNPTUserSecret = txtVNPTUserSecret.Text

        XmlConfigs.NorrodorUrl = txtNorrodorUrl.Text
        ' With no employee row selected, Integer.MinValue is stored as the marker for no selection
        ' instead of an employee code.
        XmlConfigs.NorrodorNvKy = If(cboNorrodorNvKy.SelectedRow IsNot Nothing, cboNorrodorNvKy.SelectedValue, Integer.MinValue)

        XmlConfigs.SaveConfig()
    End Sub

    ''' <summary>
    ''' Binds the provider list from the NhaCungCapKySos enum and the employee list from a stored
    ''' procedure. A load error leaves the employee combo unbound and is reported once at the end.
    ''' </summary>
    Protected Overridable Sub KhoiTaoDanhMuc()
        Dim sError As String = ""

        Dim dtNhaCungCap As DataTable = ExEnum(Of NhaCungCapKySos).ToDataTable()
        cboNhaCungCap.DataSource = dtNhaCungCap
        cboNhaCungCap.SelectFirstValue()

        Dim dt As DataTable = Database.StoredToDatatable(ProcNames.spgetdmnhanvientienich, sError)
        If Not IsNullOrEmpty(sError) Then
            sError = "Lỗi khi nạp danh mục nhân viên: " & sError
        Else
            ' The row whose manv is 0 is removed before binding, so it never appears as a choice.
            Dim r = dt.AsEnumerable().FirstOrDefault(Function(t) t("manv") = 0)
            If r IsNot Nothing Then dt.Rows.Remove(r)
            cboNorrodorNvKy.DataSource = dt
        End If

        If Not IsNullOrEmpty(sError) Then ErrorMessage(sError, "")
    End Sub

#Region "Initilize"
    Protected _flgIgnore As Boolean = False
    Protected _dialogResult As System.Windows.Forms.DialogResult = DialogResult.None
    Public Sub New()
        _flgIgnore = True
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _flgIgnore = True
    End Sub
#End Region

#Region "Form Events"

#Region "Load"
    Private Sub frmThietLapKySo_Load(sender As Object, e As EventArgs) Handles Me.Load
    End Sub

    Private Sub frmThietLapKySo_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' Refresh paints the form before the lists load, and KhoiTaoDanhMuc runs before
        ' ReadConfigs so the stored values find matching items.
        Refresh()
        KhoiTaoDanhMuc()
        ReadConfigs()
    End Sub
#End Region

    Private Sub frmThietLapKySo_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A stored result is applied only when the close goes ahead and a result was set;
        ' otherwise the form keeps its own DialogResult.
        If Not e.Cancel AndAlso _dialogResult <> DialogResult.None Then
            Me.DialogResult = _dialogResult
        End If
    End Sub

#End Region

    Private Sub btnThoat_Click(sender As Object, e As System.EventArgs) Handles btnThoat.Click
        Close()
    End Sub

    Private Sub btnLuu_Click(sender As Object, e As System.EventArgs) Handles btnLuu.Click
        SaveConfigs()
        MessageBox.Show("Lưu thiết lập thành công!", "", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub chkSuDungKySo_CheckStateChanged(sender As Object, e As System.EventArgs) Handles chkSuDungKySo.CheckStateChanged
        ' The label tracks all three states, and the Else branch covers Indeterminate.
        Select Case chkSuDungKySo.CheckState
            Case System.Windows.Forms.CheckState.Checked
                chkSuDungKySo.Text = "Sử dụng kí số XML [Sử dụng]"
            Case System.Windows.Forms.CheckState.Unchecked
                chkSuDungKySo.Text = "Sử dụng kí số XML [Không sử dụng]"
            Case Else
                chkSuDungKySo.Text = "Sử dụng kí số XML [Theo thết lập hệ thống]"
        End Select
    End Sub

End Class
