' Shows the records returned by the "spgetchisosinhton" procedure for one sMaKcb_ value, within a
' date window, and lets the user pick one row to hand back to the caller. The constructor stores
' the code and source and sets the window. Load then sets up the combo and settings, clears
' bDangNap_ and fills the grid. Entering a row copies its columns into the text fields. Save
' returns OK only when a bound row is current, and the caller then reads the read-only properties,
' which return whatever those fields hold.
Imports LrSystemCore

Public Class frmChiSoSinhTonChon
    ''' <summary>
    ''' Starts True so that RowEnter, reload and the checkbox-setting save all do nothing while Load
    ''' is still setting up. Load clears it just before NapDuLieu, so the RowEnter raised by the
    ''' first binding does fill the fields.
    ''' </summary>
    Private bDangNap_ As Boolean = True

    Private sMaKcb_ As String = ""
    Private iNoiLayCSST_ As NoiLayCSST = NoiLayCSST.BV
    Private oDt_ As DataTable
    ''' <summary>
    ''' The three-element layout array is shared by LayDinhDangLuoi, DinhDangLuoi and
    ''' CapNhatDinhDang. Its first element lists the "ngay" and "tennv" columns.
    ''' </summary>
    Private sDinhDang_() As String = {";ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=64;tennv|H=Điều dưỡng|I=0|R|W=FILL|A=0;", "", ""}

    Public Sub New(ByVal sMaKcb As String, ByVal iNoiLayCSST As NoiLayCSST, ByVal oNgayKe As Date)
        InitializeComponent()

        Me.sMaKcb_ = sMaKcb
        Me.iNoiLayCSST_ = iNoiLayCSST

        ' An unset Date is replaced by Now. The window spans three days either side, keeping the
        ' time of day: 10th 08:00 gives 7th 08:00 to 13th 08:00.
        If oNgayKe = #00:00:00# OrElse IsDate(oNgayKe) = False Then oNgayKe = Now
        txtTuNgay.Value = DateAdd(DateInterval.Day, -3, oNgayKe)
        txtDenNgay.Value = DateAdd(DateInterval.Day, 3, oNgayKe)
    End Sub

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property TLLayCaNgayLap() As Boolean
        Get
            Return chkTLLayCaNgayLap.Checked
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property Ngay() As String
        Get
            Return txtNgay.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property MaNV() As String
        Get
            Return txtMaNV.Tag.ToString
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property HuyetAp() As String
        Get
            Return txtHuyetAp.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property Mach() As String
        Get
            Return txtMach.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property NhietDo() As String
        Get
            Return txtNhietDo.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property NhipTho() As String
        Get
            Return txtNhipTho.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property ChieuCao() As String
        Get
            Return txtChieuCao.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property CanNang() As String
        Get
            Return txtCanNang.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property BMI() As String
        Get
            Return txtBMI.Text
        End Get
    End Property

    <System.ComponentModel.Browsable(False)> _
    <System.ComponentModel.DefaultValue(False)> _
    Public Overloads ReadOnly Property SPO2() As String
        Get
            Return txtSPO2.Text
        End Get
    End Property


    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        If TypeOf Me.ActiveControl Is TextBox Then
            ' A TextBox whose Tag holds a uc_NhapNhieuDong gets the first chance at every key. If
            ' it reports the key handled, the form's own shortcuts below are skipped.
            If TypeOf Me.ActiveControl.Tag Is uc_NhapNhieuDong Then
                With CType(Me.ActiveControl.Tag, uc_NhapNhieuDong)
                    If .ControlProcessCmdKey(msg, keyData) Then Return True
                End With
            End If
        End If

        ' Masking with Keys.KeyCode drops modifier bits, so Shift+F2 or Ctrl+Escape match the same
        ' cases as the bare keys.
        Dim intKeyCode As Keys = msg.WParam.ToInt32 And Keys.KeyCode
        Select Case intKeyCode
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F11
                Dim frm As New frmDichThuat(Me, "")
                If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                End If
                frm.Dispose()
                Return True
            Case Keys.F12
                ' Uses the same layout key (form name plus grid name) that Load passes to
                ' LayDinhDangLuoi, so the edited layout is the one restored next time.
                CapNhatDinhDang(dgvDS, oDt_, Me.Name & "_" & dgvDS.Name, sDinhDang_, 0UI, "dgvc", True)
                Return True
            Case Keys.Escape
                Me.Close()
                Return True
        End Select

        'Jump to next control
        If Control.ModifierKeys = Keys.None Then
            ' Enter acts like Tab except on a Button, where it is left to the base handler.
            If intKeyCode = Keys.Enter AndAlso Not TypeOf Me.ActiveControl Is Button Then
                Me.ProcessDialogKey(Keys.Tab)
                Return True
            End If
            If intKeyCode = Keys.Right Then
                ' Late binding lets one block serve both TextBox and LrTextBox. The type test is
                ' exact, so any other control, including other TextBox subclasses, just moves
                ' focus.
                With CObj(Me.ActiveControl)
                    If .GetType Is GetType(TextBox) OrElse _
                            .GetType Is GetType(LrTextBox) Then
                        ' With "120" and the caret at 3 with no selection, Right moves to the next
                        ' control. With a selection, it collapses to the selection's end.
                        ' Otherwise the caret moves one place right.
                        If .SelectionStart = .Text.Length AndAlso .SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Tab)
                        Else
                            If .SelectionLength <> 0 Then
                                .SelectionStart = .SelectionStart + .SelectionLength
                                .SelectionLength = 0
                            Else
                                .SelectionStart += 1
                            End If
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Tab)
                    End If
                End With
                Return True
            ElseIf intKeyCode = Keys.Left Then
                With CObj(Me.ActiveControl)
                    If .GetType Is GetType(TextBox) OrElse _
                            .GetType Is GetType(LrTextBox) Then
                        If .SelectionStart = 0 AndAlso .SelectionLength = 0 Then
                            ' At the very start with no selection, Left moves focus backwards
                            ' (Shift+Tab).
                            Me.ProcessDialogKey(Keys.Tab Or Keys.Shift)
                        Else
                            If .SelectionLength <> 0 Then
                                ' A selection collapses to one place before its start, not to the
                                ' start itself: start 2, length 3 gives caret 1. Math.Max keeps it
                                ' at or above 0.
                                .SelectionStart = Math.Max(0, .SelectionStart - 1)
                                .SelectionLength = 0
                            Else
                                .SelectionStart = Math.Max(0, .SelectionStart - 1)
                            End If
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Tab Or Keys.Shift)
                    End If
                End With
                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub frmChiSoSinhTonChon_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' In the designer, none of the runtime setup runs.
        If CheDoThietKe() = True Then Exit Sub
        Icon = PhienBan.IcoLogo(PhienBan.iDoiTac)
        ' Fills sDinhDang_ from the saved layout before NapDuLieu formats the grid with it.
        LayDinhDangLuoi(Me.Name & "_" & dgvDS.Name, sDinhDang_)

        ' Restores the checkbox's saved state. bDangNap_ is still True, so the CheckedChanged
        ' handler does not write it straight back.
        GetDefChecked(chkTLLayCaNgayLap)

        cboNoiLay.DisplayMember = "ten"
        cboNoiLay.ValueMember = "ma"
        ' Binding and then selecting raise SelectedValueChanged, which sets the visibility of the
        ' last two field groups. NapDuLieu later reads the combo, not iNoiLayCSST_, so a choice
        ' the user makes governs reloads.
        cboNoiLay.DataSource = LayBangTuEnum(GetType(NoiLayCSST))
        cboNoiLay.SelectedValue = iNoiLayCSST_

        CuaSo.Dich(Me, "")
        NutBam()

        bDangNap_ = False

        NapDuLieu()
    End Sub

    Private Sub chkTLLayCaNgayLap_CheckedChanged(sender As Object, e As System.EventArgs) Handles chkTLLayCaNgayLap.CheckedChanged
        If CheDoThietKe() = True OrElse bDangNap_ = True Then Exit Sub
        SetDefChecked(sender, "")
    End Sub

    Private Sub dgvDS_RowEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDS.RowEnter
        ' Also ignores header and out-of-range indices that can arrive while the grid is
        ' rebinding.
        If bDangNap_ = True OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 _
                OrElse e.RowIndex >= dgvDS.RowCount OrElse e.ColumnIndex > dgvDS.ColumnCount Then Exit Sub
        If dgvDS.Rows(e.RowIndex) Is Nothing OrElse dgvDS.Rows(e.RowIndex).DataBoundItem Is Nothing Then Exit Sub

        ' Assumes the grid is bound to a DataTable, as NapDuLieu arranges, so each bound item is a
        ' DataRowView.
        With CType(dgvDS.Rows(e.RowIndex).DataBoundItem, System.Data.DataRowView).Row
            txtNgay.Value = ValDate(.Item("ngay"))

            ' Fills the staff field through LrGiaTri with False, unlike the plain Text assignments
            ' below.
            txtMaNV.LrGiaTri(False) = .Item("manv").ToString

            txtHuyetAp.Text = .Item("huyetap").ToString
            txtMach.Text = .Item("mach").ToString
            txtNhietDo.Text = .Item("nhietdo").ToString
            txtNhipTho.Text = .Item("nhiptho").ToString
            txtChieuCao.Text = .Item("chieucao").ToString
            txtCanNang.Text = .Item("cannang").ToString
            txtBMI.Text = .Item("bmi").ToString
            txtSPO2.Text = .Item("spo2").ToString
        End With

    End Sub

    Private Sub btnTaiLai_Click(sender As System.Object, e As System.EventArgs) Handles btnTaiLai.Click
        If bDangNap_ = True Then Exit Sub
        NapDuLieu()
    End Sub

    Private Sub btnLuu_Click(sender As System.Object, e As System.EventArgs) Handles btnLuu.Click
        ' With no current bound row the dialog stays open. F2 reaches this same check through
        ' PerformClick.
        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then
            Exit Sub
        End If
        ' Setting DialogResult closes the modal dialog. The caller's property reads then reflect
        ' the last row entered.
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnHuy_Click(sender As System.Object, e As System.EventArgs) Handles btnHuy.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub NutBam(Optional ByVal sThietLap As String = "13")
        ' sThietLap must be exactly two characters. The regex strips every 0–4 digit, so anything
        ' left over rejects the string.
        If sThietLap.Length <> 2 Then Exit Sub
        If System.Text.RegularExpressions.Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub

        Dim iTrai As Integer = 0
        Dim iY As Integer = btnHuy.Location.Y
        Dim iCach As Integer = 3

        ' Character 1 places btnHuy and character 0 places btnLuu. Both start from left 0 at
        ' btnHuy's current Y with a spacing of 3, and btnHuy is placed first.
        DinhViNutBam(sThietLap(1), btnHuy, iTrai, iY, iCach, True)
        DinhViNutBam(sThietLap(0), btnLuu, iTrai, iY, iCach, True)
    End Sub

    Private Sub NapDuLieu()
        Dim sLoi As String = ""
        ' Passes the combo's current value and both window dates. sLoi receives any error text.
        oDt_ = duLieuLamViec_.StoredToDatatable("spgetchisosinhton", sLoi, _
                                         "makcb", SqlDbType.NVarChar, sMaKcb_, _
                                         "noilaycsst", SqlDbType.Int, cboNoiLay.SelectedValue, _
                                         "tungay", SqlDbType.SmallDateTime, txtTuNgay.Value, _
                                         "denngay", SqlDbType.SmallDateTime, txtDenNgay.Value)

        ' On failure message 51002 is shown and the grid keeps its previous data source.
        If oDt_ Is Nothing OrElse sLoi <> "" Then
            ThongBao.Hien(51002, sLoi)
        Else
            ' Formats the grid for the new table before binding it, so the layout from sDinhDang_
            ' applies at once.
            DinhDangLuoi(dgvDS, oDt_, sDinhDang_, 0UI, "dgvc", False, False, False)
            dgvDS.DataSource = oDt_
        End If
    End Sub

    Private Sub cboNoiLay_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cboNoiLay.SelectedValueChanged
        ' The BMI label, unit and field show only for value 1. The SPO2 ones show for 0 or 1. Any
        ' other value hides both groups.
        lblBMI.Visible = cboNoiLay.SelectedValue = 1
        lblBMIDV.Visible = cboNoiLay.SelectedValue = 1
        txtBMI.Visible = cboNoiLay.SelectedValue = 1

        lblSPO2.Visible = cboNoiLay.SelectedValue = 0 OrElse cboNoiLay.SelectedValue = 1
        lblSPO2DV.Visible = cboNoiLay.SelectedValue = 0 OrElse cboNoiLay.SelectedValue = 1
        txtSPO2.Visible = cboNoiLay.SelectedValue = 0 OrElse cboNoiLay.SelectedValue = 1
    End Sub
End Class
