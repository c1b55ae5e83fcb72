' Collects one non-negative amount for the category code passed to the constructor. When the form
' is shown, default amounts for that code are loaded from a stored procedure into the txtSoTien
' dropdown, and picking a row copies its formatted value into the text. The OK button validates
' the text and parses it into SoTien. Each button only records a result in _dialogResult, and
' FormClosing applies it, so a caller reads DialogResult and then SoTien.
Imports LrSystemCore
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModKeyEvent

Public Class frmNhapDuLieu
    Protected Friend _flgIgnore As Boolean = False
    Protected Friend _dialogResult As DialogResult = DialogResult.None
    Protected Friend _maLoaiTc As Integer = 0
    ''' <summary>
    ''' -1 marks that no valid amount was accepted, and every failed validation resets it to this
    ''' value.
    ''' </summary>
    Protected _SoTien As Double = -1

    Public Property SoTien() As Double
        Get
            Return _SoTien
        End Get
        Set(ByVal value As Double)
            _SoTien = value
        End Set
    End Property

    'Chức năng: Xử lý sự kiện bắt phím
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' When NhapSo reports the key as handled, the key is consumed and never reaches the base
        ' handling.
        If NhapSo(True, False, False, keyData, ActiveControl, txtSoTien) Then Return True

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Protected Friend Overridable Sub ErrorMessage(ByVal text As String, _
                                                 Optional ByVal title As String = "", _
                                                 Optional ByVal resetIgnoreFlag As Boolean = True, _
                                                 Optional ByVal resetCursor As Boolean = True)
        If resetCursor Then Me.Cursor = Cursors.Default
        MsgBox(text, title)
        ' Clearing _flgIgnore after the message lets callers pass False to keep it set.
        If resetIgnoreFlag Then _flgIgnore = False
    End Sub

    Sub New(ByVal maloaitc As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        _maLoaiTc = maloaitc
    End Sub

    Private Sub frmNhapDuLieu_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

    End Sub

    Private Sub frmNhapDuLieu_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
        Dim errMsg As String = ""

        txtSoTien.ColDisplay.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        ' "N0" shows whole amounts with group separators and no decimals, for example 1500000 as
        ' "1,500,000" under en-US.
        txtSoTien.ColDisplay.DefaultCellStyle.Format = "N0"

        Dim dt As DataTable = duLieuLamViec_.StoredToDatatable("spgetmacdinhtienchontc", errMsg, _
                                                               "maloaitc", SqlDbType.Int, _maLoaiTc)

        ' On a load error the dropdown keeps no data source, and the message is shown only after
        ' this branch.
        If Not IsNullOrEmpty(errMsg) Then
            errMsg = "Lỗi khi nạp danh mục mặc định tiền chọn: " & errMsg
        Else
            txtSoTien.DataSource = dt

            txtSoTien.SelectFirstValue()
            txtSoTien.SelectAll()
        End If

        If Not IsNullOrEmpty(errMsg) Then ErrorMessage(errMsg)
    End Sub

    Private Sub frmNhapDuLieu_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' If no button set a result, _dialogResult stays None and the form's own DialogResult is
        ' left unchanged.
        If Not _dialogResult = Windows.Forms.DialogResult.None Then Me.DialogResult = _dialogResult
    End Sub

    Private Sub btnDongY_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDongY.Click
        Dim errMsg As String = ""

        If IsNullOrEmpty(txtSoTien.Text) Then
            errMsg = "Bạn chưa nhập số tiền."
        ElseIf Not Double.TryParse(txtSoTien.Text, _SoTien) Then
            errMsg = "Số tiền nhập không hợp lệ."
        ElseIf _SoTien < 0 Then
            errMsg = "Số tiền nhập bắt buộc phải >= 0."
        Else
            _dialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        End If

        If Not IsNullOrEmpty(errMsg) Then
            _SoTien = -1
            FocusAndSelectAll(txtSoTien)
            ErrorMessage(errMsg)
        End If
    End Sub

    Private Sub btnHuy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHuy.Click
        ' This only records Cancel, and FormClosing applies it when the form closes.
        _dialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub txtSoTien_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSoTien.SelectedValueChanged
        If txtSoTien.SelectedRow IsNot Nothing Then
            ' FormatNumber uses the regional settings, which the TryParse in btnDongY_Click reads
            ' back under the same culture.
            txtSoTien.Text = FormatNumber(txtSoTien.SelectedValue)
        End If
    End Sub
End Class
