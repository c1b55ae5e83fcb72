' Collects an adjustment percentage, the amount it is computed on and whether it is an increase,
' on top of the inherited reason form. Callers use the three properties, which map onto the text
' box, combo box and check box. ValidateData parses the text into the field PhanTramDC returns,
' then runs the base checks.
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModThietLap

Public Class frmDCPhanTram
    Inherits frmLyDoDC

    ''' <summary>
    ''' Values start at 1 so each equals the combo's SelectedIndex plus one.
    ''' </summary>
    Public Enum TinhTrens
        TongTienNNop = 1
        ChiTienChenh
    End Enum
    Protected _PhanTramDC As Double = 0
    Public Property PhanTramDC() As Double
        Get
            Return _PhanTramDC
        End Get
        Set(ByVal value As Double)
            _PhanTramDC = value
            txtPhanTramDC.Text = _PhanTramDC.ToString
            ' A negative value ticks the increase box: -5 checks it, 5 clears it.
            chkDCTang.Checked = (value < 0)
        End Set
    End Property
    Public Property TinhTren() As TinhTrens
        Get
            ' Index 0 gives TongTienNNop and 1 gives ChiTienChenh; with nothing selected, -1
            ' yields 0, which matches no member.
            Return cbxTinhTren.SelectedIndex + 1
        End Get
        Set(ByVal value As TinhTrens)
            cbxTinhTren.SelectedIndex = value - 1
        End Set
    End Property
    Public Property DieuChinhTang() As Boolean
        Get
            Return chkDCTang.Checked
        End Get
        Set(ByVal value As Boolean)
            chkDCTang.Checked = value
        End Set
    End Property

    Protected Overrides Sub FocusDefaultControl()
        FocusAndSelectAll(txtPhanTramDC)
    End Sub
    Protected Overrides Function ValidateData() As Boolean
        Dim StrErMsg As String = ""

        If IsNullOrEmpty(txtPhanTramDC.Text) Then
            StrErMsg = "Bạn bắt buộc phải nhập phần trăm điều chỉnh."
            FocusAndSelectAll(txtPhanTramDC)
        Else
            ' TryParse writes straight into the field, bypassing the setter, so the check box is
            ' not updated; on failure the field becomes 0.
            If Not Double.TryParse(txtPhanTramDC.Text, _PhanTramDC) Then
                StrErMsg = "Phần trăm điều chỉnh không hợp lệ"
                FocusAndSelectAll(txtPhanTramDC)
            Else
            End If
        End If

        If Not IsNullOrEmpty(StrErMsg) Then
            ErrorMessage(StrErMsg, "", True, True)
            Return False
        End If
        Return MyBase.ValidateData()
    End Function
    
    Public Sub New()
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub frmDCPhanTram_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Private Sub frmDCPhanTram_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Me.Refresh()
        ' For this facility code the percentage box keeps its value; otherwise its first value is
        ' selected.
        If sMaCoSoKCB = "40N03" Then

        Else
            txtPhanTramDC.SelectFirstValue()
        End If
        cbxTinhTren.SelectFirstValue()
    End Sub

    Private Sub frmDCPhanTram_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
    End Sub

    Private Sub txtPhanTramDC_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtPhanTramDC.TextChanged
    End Sub


End Class
