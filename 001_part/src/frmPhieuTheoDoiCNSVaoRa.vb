' A modal form that loads one record for the key passed to its constructor through the stored
' procedure spgetcsstvaora. It shows two parallel sets of measurement boxes, prefixed VV and RV,
' and saves them back through spupdcsstvaora. Each set derives a BMI from its weight and height,
' both on load and whenever either box is validated. The bDangNap_ flag keeps those validation
' handlers from computing until Load has finished. Keyboard handling adds F2 to save, Escape to
' cancel, and Enter and Left/Right keys that move focus between fields.
Imports System.Windows.Forms
Imports LrSystemCore
Imports System.Data.SqlDbType
Imports System.Data


Public Class frmPhieuTheoDoiCNSVaoRa
    ''' <summary>
    ''' Stays True until Load completes, so Validated events raised while the form is being filled
    ''' only blank the BMI boxes. NapDuLieu computes the BMI itself for that reason.
    ''' </summary>
    Private bDangNap_ As Boolean = True
    Private sMaKcb_ As String = ""
    Private sTenQuyen_ As String = "PhieuTheoDoiCNS"
    Public Sub New(ByVal sMaKcb As String)
        InitializeComponent()
        sMaKcb_ = sMaKcb
    End Sub

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' A TextBox whose Tag holds a uc_NhapNhieuDong gets the first chance at every key, and if
        ' it consumes the key no other handling below runs.
        If TypeOf ActiveControl Is TextBox AndAlso TypeOf ActiveControl.Tag Is LrSystemCore.uc_NhapNhieuDong Then
            Dim ucCtrl As LrSystemCore.uc_NhapNhieuDong = CType(ActiveControl.Tag, LrSystemCore.uc_NhapNhieuDong)
            If ucCtrl.ControlProcessCmdKey(msg, keyData) Then Return True
        End If

        Dim iMsgKey As Keys
        ' Keeps only the low 16 bits of WParam, which hold the virtual key code. Modifier state is
        ' therefore checked separately through Control.ModifierKeys.
        iMsgKey = msg.WParam.ToInt32 And &HFFFF
        Select Case iMsgKey
            Case Keys.F2
                btnLuu.PerformClick()
            Case Keys.F11
                Dim frmDich As New frmDichThuat(Me, "")
                If frmDich.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
                frmDich.Dispose()
            Case Keys.Escape  'Thoat
                DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Case Else
                ' Navigation keys are only remapped when no Shift, Ctrl or Alt is held, so those
                ' combinations reach the base handler untouched.
                If Control.ModifierKeys = Keys.None Then
                    ' Enter acts as Tab on every control except buttons, so a focused button still
                    ' receives its normal Enter click.
                    If iMsgKey = Keys.Enter Then
                        If Not TypeOf ActiveControl Is Button Then
                            ProcessDialogKey(Keys.Tab)
                            Return True
                        End If
                    ElseIf iMsgKey = Keys.Right Then
                        ' Late-bound through CObj so that both TextBox and LrTextBox expose
                        ' SelectionStart and Text. The check compares exact types, so any other
                        ' control, including other TextBox subclasses, simply tabs forward.
                        With CObj(ActiveControl)
                            If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                                ' With the caret at the end and nothing selected, Right moves to
                                ' the next field. A selection collapses to its end, and otherwise
                                ' the caret advances one character.
                                If .SelectionStart = .Text.Length AndAlso .SelectionLength = 0 Then
                                    ProcessDialogKey(Keys.Tab)
                                ElseIf .SelectionLength <> 0 Then
                                    .SelectionStart = .SelectionStart + .SelectionLength
                                    .SelectionLength = 0
                                Else
                                    .SelectionStart += 1
                                End If
                            Else
                                ProcessDialogKey(Keys.Tab)
                            End If
                        End With
                        Return True
                    ElseIf iMsgKey = Keys.Left Then
                        With CObj(ActiveControl)
                            If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                                ' At position 0 with nothing selected, Left moves back to the
                                ' previous field (Shift+Tab). Otherwise the caret steps left,
                                ' clamped at 0.
                                If .SelectionStart = 0 AndAlso .SelectionLength = 0 Then
                                    ProcessDialogKey(Keys.Shift + Keys.Tab)
                                ElseIf .SelectionLength <> 0 Then
                                    .SelectionStart = Math.Max(0, .SelectionStart - 1)
                                    .SelectionLength = 0
                                Else
                                    .SelectionStart = Math.Max(0, .SelectionStart - 1)
                                End If
                            Else
                                ProcessDialogKey(Keys.Shift + Keys.Tab)
                            End If
                        End With
                        Return True
                    End If
                End If
        End Select
        ' F2 and F11 also fall through to here after being handled, so the base class still sees
        ' those keys.
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub frmPhieuTheoDoiCNSVaoRa_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' When CheDoThietKe returns True, nothing else runs and bDangNap_ stays True.
        If CheDoThietKe() = True Then Exit Sub
        Icon = PhienBan.IcoLogo(PhienBan.iDoiTac)
        CuaSo.Dich(Me, "")
        NutBam()
        NapDuLieu()
        bDangNap_ = False
    End Sub

    Private Sub txtVVBMI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtVVChieuCao.Validated, txtVVCanNang.Validated
        ' Both values must be nonzero, which avoids division by zero. An empty or zero box blanks
        ' the BMI instead of showing a stale value.
        If bDangNap_ = False AndAlso txtVVCanNang.LrGiaTri <> 0 AndAlso txtVVChieuCao.LrGiaTri <> 0 Then
            ' The height is treated as centimetres: weight / height / height * 10000. For example,
            ' 60 and 170 give 60 / 170 / 170 * 10000 ≈ 20.76, which is passed to FormatNumber with
            ' 2.
            txtVVBMI.Text = ModHieuSys.FormatNumber(txtVVCanNang.LrGiaTri / txtVVChieuCao.LrGiaTri / txtVVChieuCao.LrGiaTri * 10000, 2, 0, False)
        Else
            txtVVBMI.Text = ""
        End If
    End Sub

    Private Sub txtRVBMI_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtRVChieuCao.Validated, txtRVCanNang.Validated
        If bDangNap_ = False AndAlso txtRVCanNang.LrGiaTri <> 0 AndAlso txtRVChieuCao.LrGiaTri <> 0 Then
            txtRVBMI.Text = ModHieuSys.FormatNumber(txtRVCanNang.LrGiaTri / txtRVChieuCao.LrGiaTri / txtRVChieuCao.LrGiaTri * 10000, 2, 0, False)
        Else
            txtRVBMI.Text = ""
        End If
    End Sub

#Region "Thao tac tren form"
    Private Sub btnLuu_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        ' DialogResult becomes OK only after a successful save, which closes the modal form. A
        ' failed save leaves it open with the user's input intact.
        If Luu() = False Then Return
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnThoat_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnHuy.Click
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
#End Region


#Region "Hàm thao tác dữ liệu"
    Private Sub NutBam()
        ' Buttons are laid out starting 5 pixels in from pnNutBam's right edge, on btnHuy's
        ' current Y, with a gap of 3. btnHuy is handed in before btnLuu.
        Dim iVitriX As Integer = Me.pnNutBam.Width - 5
        Dim iVitriY As Integer = btnHuy.Location.Y
        Dim iKhoangCach As Integer = 3
        Call ModHieuCom.DinhViNutBam("1", Me.btnHuy, iVitriX, iVitriY, iKhoangCach)
        Call ModHieuCom.DinhViNutBam("1", Me.btnLuu, iVitriX, iVitriY, iKhoangCach)
    End Sub

    Private Sub NapDuLieu()
        Dim sLoi As String = ""
        Dim tblDuLieu As DataTable
        tblDuLieu = duLieuLamViec_.StoredToDatatable("spgetcsstvaora", sLoi, "makcb", SqlDbType.NVarChar, sMaKcb_)
        ' A transport error is shown as message 52528. When no row comes back the boxes stay
        ' empty, and only the first row is ever used.
        If tblDuLieu Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(52528, sLoi)
        Else
            If tblDuLieu.Rows.Count = 0 Then Exit Sub
            Dim drDuLieu As DataRow = tblDuLieu.Rows(0)
            txtVVMach.Text = drDuLieu("vmach").ToString
            txtVVNhietDo.Text = drDuLieu("vnhietdo").ToString
            txtVVHuyetAp.Text = drDuLieu("vhuyetap").ToString
            txtVVCanNang.Text = drDuLieu("vcannang").ToString
            txtVVChieuCao.Text = drDuLieu("vchieucao").ToString
            txtVVNhipTho.Text = drDuLieu("vnhiptho").ToString
            ' BMI is computed here directly because the Validated handlers blank it while
            ' bDangNap_ is still True.
            If txtVVChieuCao.LrGiaTri <> 0 AndAlso txtVVCanNang.LrGiaTri <> 0 Then
                txtVVBMI.Text = ModHieuSys.FormatNumber(txtVVCanNang.LrGiaTri / txtVVChieuCao.LrGiaTri / txtVVChieuCao.LrGiaTri * 10000, 2, 0, False)
            End If
            txtRVMach.Text = drDuLieu("rmach").ToString
            txtRVNhietDo.Text = drDuLieu("rnhietdo").ToString
            txtRVHuyetAp.Text = drDuLieu("rhuyetap").ToString
            txtRVCanNang.Text = drDuLieu("rcannang").ToString
            txtRVChieuCao.Text = drDuLieu("rchieucao").ToString
            txtRVNhipTho.Text = drDuLieu("rnhiptho").ToString
            If txtRVChieuCao.LrGiaTri <> 0 AndAlso txtRVCanNang.LrGiaTri <> 0 Then
                txtRVBMI.Text = ModHieuSys.FormatNumber(txtRVCanNang.LrGiaTri / txtRVChieuCao.LrGiaTri / txtRVChieuCao.LrGiaTri * 10000, 2, 0, False)
            End If
        End If
    End Sub

    Private Function Luu() As Boolean
        Dim sLoi As String = ""
        ' The string array names the output parameters thongbao1 and thongbao2, each paired with a
        ' number. The returned array is then read as a result code followed by its message.
        ' Weights and heights are sent as Decimal values from LrGiaTri, while the other
        ' measurements are sent as raw text.
        Dim arrObj() As Object = duLieuLamViec_.StoredExecReturn("spupdcsstvaora", sLoi, _
                                      New String() {"thongbao1", "8", "thongbao2", "4000"}, _
                                       "makcb", SqlDbType.NVarChar, sMaKcb_, _
                                       "vmach", SqlDbType.NVarChar, txtVVMach.Text, _
                                       "vnhietdo", SqlDbType.NVarChar, txtVVNhietDo.Text, _
                                       "vhuyetap", SqlDbType.NVarChar, txtVVHuyetAp.Text, _
                                       "vcannang", SqlDbType.Decimal, txtVVCanNang.LrGiaTri, _
                                       "vchieucao", SqlDbType.Decimal, txtVVChieuCao.LrGiaTri, _
                                       "vnhiptho", SqlDbType.NVarChar, txtVVNhipTho.Text, _
                                       "rmach", SqlDbType.NVarChar, txtRVMach.Text, _
                                       "rnhietdo", SqlDbType.NVarChar, txtRVNhietDo.Text, _
                                       "rhuyetap", SqlDbType.NVarChar, txtRVHuyetAp.Text, _
                                       "rcannang", SqlDbType.Decimal, txtRVCanNang.LrGiaTri, _
                                       "rchieucao", SqlDbType.Decimal, txtRVChieuCao.LrGiaTri, _
                                       "rnhiptho", SqlDbType.NVarChar, txtRVNhipTho.Text, _
                                       "thongbao1", SqlDbType.Int, 0, "thongbao2", SqlDbType.NVarChar, "")
        ' A call failure reports sLoi under message 51002. A nonzero code returned by the
        ' procedure is shown with its own message text, and in both cases the save counts as
        ' failed.
        If sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
            Return False
        ElseIf arrObj(0) <> 0 Then
            ThongBao.Hien(arrObj(0), arrObj(1))
            Return False
        End If
        Return True
    End Function
#End Region
End Class
