' Shows a patient's units in dgvDuTru (keyed by madutru and iddonvimau) and, in dgvQuariMex, the
' timed readings recorded against each unit: rate, breathing, temperature, blood pressure, pulse
' and notes. It lets the user add, edit, copy, delete, sign and print those readings. LayTheoDoi
' loads both tables from one stored procedure, and entering a unit row filters the readings view
' down to that unit. Each reading is saved on its own in dgvQuariMex_RowValidated when the user
' leaves the row. bDangNap_ silences the event handlers while data is loading, bThem_ and bSua_
' track the row being added or edited, and bChinhSua_ marks the edit mode that btnSua starts and
' that btnLuu or Huy ends.
Imports System.Text.RegularExpressions
Imports LrHelperCore
Imports LrSystemCore

Public Class frmPhieuTheoDoiTM
    ''' <summary>
    ''' bDangNap_ starts True, so handlers fired by InitializeComponent and Load do nothing until
    ''' loading ends. bThem_ is set when the user adds a grid row and bSua_ on the first edit of an
    ''' existing row. bChinhSua_ stays True for the whole edit session.
    ''' </summary>
    Private bDangNap_ As Boolean = True, bChinhSua_ As Boolean = False, bThem_ As Boolean = False, bSua_ As Boolean = False
    Private sTenQuyen_ As String = "PhieuTheoDoiTM"
    ''' <summary>
    ''' oDtDT_ holds the units (table 0 of the load) and oDtDB_ holds the readings (table 1). Both
    ''' are replaced on every LayTheoDoi call.
    ''' </summary>
    Private oDtDT_ As DataTable, oDtDB_ As DataTable
    ''' <summary>
    ''' Saved print-template choices for the current patient, one row per unit. It is reloaded by
    ''' NapMauIn and written back in btnLuu_Click and dgvQuariMex_RowValidated.
    ''' </summary>
    Private tblMauInBA As DataTable
    ''' <summary>
    ''' Column layout for dgvDuTru as ';'-separated entries whose first token is a field of oDtDT_.
    ''' H= is the header text and F= a .NET format string. The grid column names are the "dgvc"
    ''' prefix plus that field, as dgvcngay shows further down. LayDinhDangLuoi refreshes this array
    ''' in Load, and DinhDangLuoi applies it.
    ''' </summary>
    Private sDinhDangDT_() As String = {";sophieu|H=Số phiếu|I=0|W=100|Z|A=32;" _
                               & "nhommau|H=Nhóm máu|I=0|W=80|Z|A=32;" _
                               & "solan|H=Số lần|I=0|W=60|Z|A=64;" _
                               & "loaichepham|H=Loại chế phẩm|I=0|W=200|Z|A=0;" _
                               & "ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|W=115|A=32;" _
                               & "tennguoicho|H=Người cho|I=0|W=150|A=0;" _
                               & "ngaylaymau|H=Ngày lấy|I=0|W=80|A=32;" _
                               & "handung|H=Hạn dùng|I=0|W=80|A=32;" _
                               & "nhommaunguoicho|H=Nhóm máu cho|I=0|W=110|A=0;" _
                               & "ghichu|H=Ghi chú|I=0|R|W=200|A=0;" _
              , "", ""}
    ''' <summary>
    ''' Layout for dgvQuariMex in the same form as sDinhDangDT_. Its fields must match the columns
    ''' that RowValidating checks by name (ngay, tocdo, nhiptho, nhietdo, huyetap, mach).
    ''' </summary>
    Private sDinhDangDB_() As String = {";ngay|H=Ngày|I=6|F=dd/MM/yyyy HH:mm|W=115|A=64;" _
                               & "tocdo|H=Tốc độ (g/p)|I=8|F=N1|W=90|A=64;" _
                               & "nhiptho|H=Nhịp thở (l/p)|I=8|F=N0|W=90|A=64;" _
                               & "nhietdo|H=Nhiệt độ (°C)|I=9|F=N1|W=90|A=64;" _
                               & "huyetap|H=Huyết áp (mmHg)|I=0|W=120|A=0;" _
                               & "mach|H=Mạch (l/p)|I=9|F=N0|W=80|A=64;" _
                               & "sacmat|H=Sắc mặt|I=0|W=200|A=0;" _
                               & "quarimex|H=Diễn biến|I=0|W=FILL|A=0;" _
              , "", ""}
    <System.ComponentModel.Category("Contoso Properties")> _
    <System.ComponentModel.Description("Mã khám chữa bệnh của bệnh nhân đang thao tác.")> _
    <System.ComponentModel.Browsable(False)> _
    Public Property LrMaKcb As String = ""

    ''' <summary>
    ''' The patient code is only stored here. Loading waits for Load, which passes LrMaKcb to
    ''' ucHC.NapBenhNhan and then calls LayTheoDoi.
    ''' </summary>
    Public Sub New(Optional sMaKcb As String = "")


        InitializeComponent()
        Me.LrMaKcb = sMaKcb

    End Sub
    ''' <summary>
    ''' Function keys are routed to the matching buttons through PerformClick, so they go through
    ''' the same guards as a mouse click. Unmodified Enter, Right and Left then act as field
    ''' navigation before base processing.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' keyData includes Ctrl, Shift and Alt, so a modified key such as Alt+F4 matches no case
        ' and goes to base processing.
        Select Case keyData
            Case Keys.F2
                btnLuu.PerformClick()
                Return True
            Case Keys.F4
                btnSua.PerformClick()
                Return True
            Case Keys.F6
                btnKetThugalbeMex.PerformClick()
                Return True
            Case Keys.F8
                btnXoa.PerformClick()
                Return True
            Case Keys.F9
                btnInPhieu.PerformClick()
                Return True
            Case Keys.F11
                Dim frm As New frmDichThuat(Me, "")
                If frm.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                    Me.NutBam("1122223")
                End If
                frm.Dispose()
                Return True
            ' F12 and Ctrl+F12 open the layout editor for whichever grid has focus. Any focus
            ' outside dgvDuTru edits the readings grid layout.
            Case Keys.F12, Keys.Control Or Keys.F12
                If Me.ActiveControl Is dgvDuTru Then
                    CapNhatDinhDang(dgvDuTru, oDtDT_, Me.Name & "_" & dgvDuTru.Name, sDinhDangDT_, 0UI, "dgvc", True)
                Else
                    CapNhatDinhDang(dgvQuariMex, oDtDB_, Me.Name & "_" & dgvQuariMex.Name, sDinhDangDB_, 0UI, "dgvc", True)
                End If

                Return True
            ' While a reading row is being added or edited, Escape only drops the row flags and
            ' cancels the cell edit. The form closes, through btnThoat, only when no row is in
            ' progress.
            Case Keys.Escape
                If bThem_ Or bSua_ Then
                    bThem_ = False
                    bSua_ = False
                    Me.dgvQuariMex.CancelEdit()
                    Return True
                Else
                    btnThoat.PerformClick()
                    Return True
                End If
        End Select
        ' These rules apply only when no modifier is held. Enter moves to the next control unless
        ' a button has focus, so Enter still clicks buttons.
        If Control.ModifierKeys = Keys.None Then
            If (CType(msg.WParam.ToInt32() And Not Keys.Modifiers, Keys) = Keys.Enter) AndAlso Not TypeOf (Me.ActiveControl) Is Button Then
                Me.ProcessDialogKey(Keys.Tab)
                Return True
            ElseIf (CType(msg.WParam.ToInt32() And Not Keys.Modifiers, Keys) = Keys.Right) Then
                ' In a text box, Right at the very end of the text tabs forward. Elsewhere it
                ' moves the caret one place, or collapses a selection. Any other control tabs
                ' forward at once.
                With CObj(Me.ActiveControl)
                    If .GetType() Is GetType(TextBox) OrElse .GetType() Is GetType(LrTextBox) Then
                        If .SelectionStart = .Text.Length AndAlso .SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Tab)
                            Return True
                        ElseIf .SelectionLength <> 0 Then
                            ' Caret moves to the end of the selection. For example, start 1
                            ' and length 2 in "12345" puts the caret at 3.
                            .SelectionStart += .SelectionLength
                            .SelectionLength = 0
                            Return True
                        Else
                            .SelectionStart += 1
                            Return True
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Tab)
                        Return True
                    End If
                End With
            ElseIf (CType(msg.WParam.ToInt32() And Not Keys.Modifiers, Keys) = Keys.Left) Then
                ' Mirror of the Right handling. Left at position 0 with nothing selected tabs
                ' backward. With a selection, the caret goes one place before the selection start,
                ' so start 2 and length 2 leave the caret at 1. Math.Max keeps it at 0 or above.
                With CObj(Me.ActiveControl)
                    If .GetType() Is GetType(TextBox) OrElse .GetType() Is GetType(LrTextBox) Then
                        If .SelectionStart = 0 AndAlso .SelectionLength = 0 Then
                            Me.ProcessDialogKey(Keys.Tab Or Keys.Shift)
                            Return True
                        ElseIf .SelectionLength <> 0 Then
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                            .SelectionLength = 0
                            Return True
                        Else
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                            Return True
                        End If
                    Else
                        Me.ProcessDialogKey(Keys.Tab Or Keys.Shift)
                        Return True
                    End If
                End With
            End If
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)

    End Function
    ''' <summary>
    ''' Reloads the header panel when the form regains focus and ucHC shows a different patient than
    ''' LrMaKcb. It is skipped while a row is being added or edited, so an unsaved row is not
    ''' disturbed.
    ''' </summary>
    Protected Overrides Sub OnActivated(e As System.EventArgs)
        MyBase.OnActivated(e)
        If Me.bThem_ OrElse Me.bSua_ OrElse ucHC.LrMaKCB = LrMaKcb Then Return


        ucHC.NapBenhNhan(LrMaKcb, 0, 0)
    End Sub
    ''' <summary>
    ''' The order matters. The header is loaded while bDangNap_ is still True, so ucHC_MaKcbChanged
    ''' only records the code. The grids are then filled explicitly by LayTheoDoi.
    ''' </summary>
    Private Sub frmPhieuTheoDoiTM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load


        If CheDoThietKe() Then Exit Sub

        Me.Icon = PhienBan.IcoLogo(PhienBan.iDoiTac)
        Me.pnTieuDe.BackColor = cColorTitle
        Me.pnTieuDe1.BackColor = cColorTitle
        Me.lblTieuDe.ForeColor = cColorTextTitle
        Me.lblTieuDe1.ForeColor = cColorTextTitle
        Me.lblTrangThai.BackColor = cColorTitle

        ' Saved per-user layouts are read under the key formName_gridName. F12 saves under the
        ' same key.
        LayDinhDangLuoi(Me.Name & "_" & dgvDuTru.Name, sDinhDangDT_)
        LayDinhDangLuoi(Me.Name & "_" & dgvQuariMex.Name, sDinhDangDB_)
        GetDefChecked(chkInChiDinh, chkIPInMaBenh, chkIPInDienGiaiBenh)


        Me.ucHC.NapBenhNhan(LrMaKcb, 0, 0)
        CuaSo.Dich(Me, "")
        Me.NutBam("1122223")
        Me.TrangThaiDieuKhien()
        ' Cleared before LayTheoDoi, which sets and clears the flag again around its own binding.
        Me.bDangNap_ = False
        LayTheoDoi()
        cboMau.Visible = iSuDungKySo_
        cboMau.DisplayMember = "tenmauinorg"
        cboMau.ValueMember = "keymauin"
        ' cboMau lists the templates for btnInPhieu's key. The first entry whose maloaimauin is
        ' not 0 is preselected, and GetDefChecked then applies any stored default over it.
        Dim dtTemp As DataTable = LoadMauInTheoKey(btnInPhieu.KeyMauIn)
        cboMau.DataSource = dtTemp
        Dim dr() As DataRow = dtTemp.Select("maloaimauin <> 0")
        If dr.Length > 0 Then
            cboMau.SelectedValue = dr(0)("keymauin")
        End If
        GetDefChecked(cboMau)
    End Sub
    ''' <summary>
    ''' The code is recorded even during loading, so LrMaKcb always follows the header control.
    ''' Reloading the grids is left to the explicit LayTheoDoi call while bDangNap_ is True.
    ''' </summary>
    Private Sub ucHC_MaKcbChanged(sender As Object, e As uc_HanhChinh.MaKcbChangedEventArgs) Handles ucHC.MaKcbChanged
        Me.LrMaKcb = e.BanGhi("makcb").ToString()
        If Me.bDangNap_ Then Exit Sub
        LayTheoDoi()
    End Sub
#Region "Dữ liệu đang chọn"
    ''' <summary>
    ''' Ignored during loading, during row edits and before the readings are loaded. This keeps the
    ''' readings filter from changing under a row being edited.
    ''' </summary>
    Private Sub dgvDuTru_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDuTru.RowEnter
        If CheDoThietKe() OrElse bDangNap_ OrElse e.ColumnIndex >= dgvDuTru.ColumnCount _
                OrElse e.RowIndex >= dgvDuTru.RowCount OrElse bThem_ OrElse bSua_ OrElse oDtDB_ Is Nothing Then Exit Sub
        ' With "show all" checked, the readings view stays unfiltered and the unit row only
        ' follows the selected reading.
        If chkTatCa.Checked Then Exit Sub
        Dim odr As DataRow = CType(dgvDuTru.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
        KySoTrangThai(ptbKySo1, odr("daky").ToString)

        ' The pelrimex are concatenated unquoted, so they must be numeric. dgvQuariMex binds to
        ' oDtDB_.DefaultView, so the RowCount check below counts only this unit's readings.
        oDtDB_.DefaultView.RowFilter = "madutru = " & odr("madutru") & " AND iddonvimau = " & odr("iddonvimau")
        ' The button layout depends on whether the selected unit has readings. With none,
        ' btnKetThugalbeMex (index 4) gets 2 instead of 1.
        If dgvQuariMex.RowCount = 0 Then
            NutBam("1122223")
        Else
            NutBam("1121113")
        End If
        NapMauIn(odr)
    End Sub

    ''' <summary>
    ''' Unchecking re-applies the unit filter by replaying RowEnter on the current cell. Checking
    ''' it, or unchecking with no bound row, first discards any edit session through Huy and then
    ''' shows every reading.
    ''' </summary>
    Private Sub chkTatCa_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTatCa.CheckedChanged
        If oDtDB_ Is Nothing Then Exit Sub
        If Not chkTatCa.Checked AndAlso Not dgvDuTru.CurrentRow Is Nothing Then
            If dgvDuTru.CurrentRow.DataBoundItem IsNot Nothing Then
                dgvDuTru_RowEnter(dgvDuTru, New DataGridViewCellEventArgs(dgvDuTru.CurrentCell.ColumnIndex, dgvDuTru.CurrentCell.RowIndex))
            Else
                If bChinhSua_ Then
                    Huy()
                End If
                oDtDB_.DefaultView.RowFilter = ""
            End If
        Else
            If bChinhSua_ Then
                Huy()
            End If
            oDtDB_.DefaultView.RowFilter = ""
        End If

    End Sub
    ''' <summary>
    ''' lblAiLam.Tag holds the ailam text of the reading last entered in dgvQuariMex, and is empty
    ''' when that row has no bound data.
    ''' </summary>
    Private Sub lblAiLam_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        If lblAiLam.Tag = "" Then Exit Sub
        ShowAiLam(lblAiLam.Tag)
    End Sub

    ''' <summary>
    ''' Signs the unit row, and is refused during loading or row editing. A Ctrl+click goes through
    ''' KySoAiLam. A plain click signs a one-row copy through KySoXML, so the grid's table is not
    ''' passed to the signer.
    ''' </summary>
    Private Sub ptbKySo1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbKySo1.Click
        'Kiểm tra bệnh án tại đây
        If bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        If dgvDuTru.CurrentRow Is Nothing OrElse dgvDuTru.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim odr As DataRow = CType(Me.dgvDuTru.CurrentRow.DataBoundItem, DataRowView).Row
        Dim sTrangThai As String = ""
        Dim doiTuongCanKySo As KySoKey = New KySoKey("spupdkysothongtinchomau",
                                                     {"madutru", SqlDbType.Int, odr("madutru"),
                                                      "iddonvimau", SqlDbType.Int, odr("iddonvimau")})
        If Control.ModifierKeys = Keys.Control Then
            KySoAiLam(KySoPhieu.ThongTinChoMau, doiTuongCanKySo, sTrangThai)
            ptbKySo1.BackgroundImage =
                If(sTrangThai = "", My.Resources.Unlock, My.Resources.KhoaSo)
            ' AcceptChanges makes the new daky the row's baseline, so the row does not look
            ' modified and a later RejectChanges keeps the signature.
            odr("daky") = sTrangThai
            odr.AcceptChanges()

        Else
            ' Clone copies only the schema. Adding ItemArray and accepting gives a single
            ' unchanged row with the same values.
            Dim dataTable_ As DataTable = odr.Table.Clone()
            dataTable_.Rows.Add(odr.ItemArray)
            dataTable_.AcceptChanges()
            If KySoXML(dataTable_, KySoPhieu.ThongTinChoMau, ucHC.LrMaKCB, doiTuongCanKySo, sTrangThai) Then
                KySoTrangThai(ptbKySo1, sTrangThai)
                odr("daky") = sTrangThai
                odr.AcceptChanges()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Same signing flow as ptbKySo1_Click, applied to the selected reading and keyed by maquarimex
    ''' alone.
    ''' </summary>
    Private Sub ptbKySo2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ptbKySo2.Click
        'Kiểm tra bệnh án tại đây
        If bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        If dgvQuariMex.CurrentRow Is Nothing OrElse dgvQuariMex.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim odr As DataRow = CType(Me.dgvQuariMex.CurrentRow.DataBoundItem, DataRowView).Row
        Dim sTrangThai As String = ""
        Dim doiTuongCanKySo As KySoKey = New KySoKey("spupdkysophieutruyenmau",
                                                     {"maquarimex", SqlDbType.Int, odr("maquarimex")})
        If Control.ModifierKeys = Keys.Control Then
            KySoAiLam(KySoPhieu.TheoDoiTruyenMau, doiTuongCanKySo, sTrangThai)
            odr("daky") = sTrangThai
            odr.AcceptChanges()
        Else
            Dim dataTable_ As DataTable = odr.Table.Clone()
            dataTable_.Rows.Add(odr.ItemArray)
            dataTable_.AcceptChanges()
            If KySoXML(dataTable_, KySoPhieu.TheoDoiTruyenMau, ucHC.LrMaKCB, doiTuongCanKySo, sTrangThai) Then
                KySoTrangThai(ptbKySo2, sTrangThai)
                odr("daky") = sTrangThai
                odr.AcceptChanges()
            End If
        End If
    End Sub
#End Region

#Region "Dữ liệu diễn biến TM"
    ''' <summary>
    ''' Shows the signature state and ailam of the entered reading. A row without bound data, such
    ''' as the new-row placeholder, resets the icon to unlocked.
    ''' </summary>
    Private Sub dgvQuariMex_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvQuariMex.RowEnter
        If dgvQuariMex.Rows(e.RowIndex) Is Nothing OrElse dgvQuariMex.Rows(e.RowIndex).DataBoundItem Is Nothing Then
            lblAiLam.Tag = ""
            ptbKySo2.BackgroundImage = My.Resources.Resources.Unlock
        Else
            Dim Odr As DataRow = CType(dgvQuariMex.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            lblAiLam.Tag = Odr("ailam").ToString
            KySoTrangThai(ptbKySo2, Odr("daky").ToString)
            If chkTatCa.Checked Then
                ' Find works because LayTheoDoi sets oDtDT_'s primary key to the madutru and
                ' iddonvimau pair, in that order.
                Dim oDrDT As DataRow = oDtDT_.Rows.Find(New Object() {Odr("madutru"), Odr("iddonvimau")})
                If Not oDrDT Is Nothing Then
                    ' The grid row is found by its bound row, so any sort order of dgvDuTru's
                    ' view is respected. Setting CurrentCell raises
                    ' dgvDuTru_RowEnter, which returns early because chkTatCa is checked.
                    For Each oRowDT As DataGridViewRow In dgvDuTru.Rows
                        If oRowDT.DataBoundItem IsNot Nothing AndAlso CType(oRowDT.DataBoundItem, DataRowView).Row Is oDrDT Then
                            dgvDuTru.CurrentCell = oRowDT.Cells(0)
                            Exit For
                        End If
                    Next
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Fills the new reading with keys from the selected unit, a freshly generated maquarimex, the
    ''' current user and the current time to the minute. Setting bThem_ makes
    ''' CurrentCellDirtyStateChanged leave this row alone.
    ''' </summary>
    Private Sub dgvQuariMex_UserAddedRow(sender As Object, e As DataGridViewRowEventArgs) Handles dgvQuariMex.UserAddedRow
        If CheDoThietKe() OrElse bDangNap_ OrElse dgvQuariMex.RowCount = 0 Then Exit Sub

        Dim odrChinhSua As DataRow = CType(dgvDuTru.CurrentRow.DataBoundItem, DataRowView).Row
        Dim odrThem As DataRow = CType(dgvQuariMex.CurrentRow.DataBoundItem, DataRowView).Row
        odrThem("maquarimex") = fSinhMa("quarimextruyenmau", "maquarimex", "", "", "", False, False, "", "")
        odrThem("makcb") = LrMaKcb
        odrThem("madutru") = odrChinhSua("madutru")
        odrThem("iddonvimau") = odrChinhSua("iddonvimau")
        odrThem("maailam") = iNguoiDungID_
        ' The time is stored as text in dd/MM/yyyy HH:mm form, the same form the duplicate check
        ' in RowValidating builds, so two readings in the same minute collide.
        odrThem("ngay") = ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy HH:mm")
        bThem_ = True
    End Sub
    ''' <summary>
    ''' The first edit of an existing reading marks it as edited and claims it for the current user
    ''' only when maailam is still empty. New rows are skipped because bThem_ is already set.
    ''' </summary>
    Private Sub dgvQuariMex_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvQuariMex.CurrentCellDirtyStateChanged
        If CheDoThietKe() OrElse bDangNap_ OrElse bThem_ OrElse dgvQuariMex.RowCount = 0 Then Exit Sub
        Dim odrDangSua As DataRow = CType(dgvQuariMex.CurrentRow.DataBoundItem, DataRowView).Row
        If odrDangSua("maailam").ToString = "" Then
            odrDangSua("maailam") = iNguoiDungID_
        End If
        bSua_ = True
    End Sub
    ''' <summary>
    ''' Validation runs only for a row being added or edited in an editable grid. LrRoiDongHopLe
    ''' lets the row go with no checks.
    ''' </summary>
    Private Sub dgvQuariMex_RowValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvQuariMex.RowValidating
        If CheDoThietKe() OrElse bDangNap_ OrElse dgvQuariMex.ReadOnly Then Exit Sub
        If Not bThem_ AndAlso Not bSua_ Then Exit Sub
        If dgvQuariMex.CurrentRow Is Nothing Then Exit Sub
        If dgvQuariMex.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        If dgvQuariMex.LrRoiDongHopLe Then Exit Sub
        ' The row is cancelled up front. Each check below that fails just exits, keeping the user
        ' on the row, and only the final line clears Cancel.
        e.Cancel = True
        If ChuaNhapOLuoi(dgvQuariMex, e.RowIndex, "ngay", 51040, "", "dgvc", True) Then Exit Sub
        If ChuaNhapOLuoi(dgvQuariMex, e.RowIndex, "tocdo", 51040, 0, "dgvc", True) Then Exit Sub
        If ChuaNhapOLuoi(dgvQuariMex, e.RowIndex, "nhiptho", 51040, 0, "dgvc", True) Then Exit Sub
        If ChuaNhapOLuoi(dgvQuariMex, e.RowIndex, "nhietdo", 51040, 0, "dgvc", True) Then Exit Sub
        If ChuaNhapOLuoi(dgvQuariMex, e.RowIndex, "huyetap", 51040, "", "dgvc", True) Then Exit Sub
        If ChuaNhapOLuoi(dgvQuariMex, e.RowIndex, "mach", 51040, 0, "dgvc", True) Then Exit Sub

        Dim odrDangSua As DataRow = CType(dgvQuariMex.CurrentRow.DataBoundItem, DataRowView).Row

        ' DuocPhepLam is given the row's owner (maailam) and key. A False result keeps the row
        ' cancelled.
        If Not ModWKySo.DuocPhepLam(ValNothing(odrDangSua("maailam")), odrDangSua("maquarimex").ToString, True, "") Then
            Exit Sub
        End If
        ' nếu chức năng có kiểm soát ngày thì kiểm tra
        If iSoGioCamNhapToBenhAn > 0 Then
            If (bThem_) Then
                Dim DateDel As Integer = DateDiff(DateInterval.Minute, DateAdd(DateInterval.Hour, iSoGioCamNhapToBenhAn, odrDangSua("ngay")), ModLinhHel.Now(Nothing))
                If (DateDel > 0) Then
                    ModMsgBox.MsgBox("Ngày lập phiếu đã quá thời gian cho phép làm. Cấm làm sau " & iSoGioCamNhapToBenhAn & " giờ so với hiện tại", _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                    Exit Sub
                End If
            End If
        End If

        ' Kiểm tra dữ liệu thêm hoặc chỉnh sửa có trùng với dữ liệu có trên lưới trừ chính bản thân nó.
        Dim dtView As DataTable = oDtDB_.DefaultView.ToTable
        ' CStr of an XElement returns its concatenated text, so this builds the filter "ngay =
        ' 'dd/MM/yyyy HH:mm' AND maquarimex <> 'id'". The check runs on the current view, so with
        ' the unit filter on it compares only readings of the same unit.
        Dim xmlDoc As New XElement("f")
        xmlDoc.Add("ngay = '")
        xmlDoc.Add(CDate(odrDangSua("ngay")).ToString("dd/MM/yyyy HH:mm"))
        xmlDoc.Add("' AND maquarimex <> '")
        xmlDoc.Add(odrDangSua("maquarimex").ToString)
        xmlDoc.Add("'")
        Dim selectingRows = dtView.Select(CStr(xmlDoc))

        ' Length is used as a condition, so any match (a count other than 0) counts as a
        ' duplicate. Focus then returns to the ngay cell of the same row.
        If selectingRows.Length Then
            ThongBao.Hien(52546, CDate(odrDangSua("ngay")).ToString("dd/MM/yyyy HH:mm"))
            dgvQuariMex.CurrentCell = dgvQuariMex("dgvcngay", e.RowIndex)
            Exit Sub
        End If

        'Kiểm tra ngày truyền máu có lớn hơn ngày y lệnh y lệnh duyệt.
        Dim odrDT As DataRow = CType(dgvDuTru.CurrentRow.DataBoundItem, DataRowView).Row
        If CDate(odrDangSua("ngay")) < CDate(odrDT("ngayduyet")) Then
            ThongBao.Hien(53081, CDate(odrDT("ngayduyet")).ToString("dd/MM/yyyy HH:mm"))
            Exit Sub
        End If

        ' The final gates are the patient's transfer state and the record status. Both must pass
        ' before Cancel is cleared.
        If ucHC.DaChuyenKhoa(True, True, "", True) Then Exit Sub
        If (TrangThai(LrMaKcb, 0, False, True, 0, Nothing) <> TrangThaiPhieu.Binh_Thuong) Then Exit Sub
        e.Cancel = False

    End Sub
    ''' <summary>
    ''' Saves the validated reading. Every exit after the guard line passes through Ghim, which
    ''' resets the cursor and the row flags.
    ''' </summary>
    Private Sub dgvQuariMex_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvQuariMex.RowValidated
        If CheDoThietKe() OrElse bDangNap_ OrElse dgvQuariMex.ReadOnly OrElse Not (bThem_ OrElse bSua_) OrElse dgvQuariMex.CurrentRow Is Nothing OrElse dgvQuariMex.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim oDr As DataRow = CType(dgvQuariMex.CurrentRow.DataBoundItem, DataRowView).Row
        Me.Cursor = Cursors.WaitCursor
        ' The right needed follows the flag: adding needs Them_du_lieu, and editing needs
        ' Chinh_sua_du_lieu.
        If (bThem_ AndAlso Not CheckQuyen(LoaiQuyen.Luu_du_lieu, sTenQuyen_, ChucNang.Them_du_lieu, "", True, "", "", True)) _
            OrElse (bSua_ AndAlso Not CheckQuyen(LoaiQuyen.Luu_du_lieu, sTenQuyen_, ChucNang.Chinh_sua_du_lieu, "", True, "", "", True)) Then
            GoTo Ghim
        End If
        ' An unchanged row, such as one entered and left with no edit, is not sent to the server.
        If oDr.RowState <> DataRowState.Unchanged Then


            Dim idx As Integer = cboMau.SelectedIndex
            If cboMau.Visible Then
                ' Index 0 is rejected as well as -1, so the first item in cboMau never counts as a
                ' choice.
                If idx < 1 Then
                    ThongBao.Hien(90303, "Chưa xác định được mẫu View bệnh án. Mời bạn vui lòng xác định mẫu View bệnh án trước khi thực hiện chức năng này.")
                    Me.Cursor = Cursors.Default
                    GoTo Ghim
                End If

                Dim odrMauIn As DataRow = cboMau.Items(idx).Row
                ' One template record is kept per unit under an underscore key. For example,
                ' madutru 15 and iddonvimau 3 give TheoDoiTruyenMau_15_3. The record is created if
                ' missing and otherwise updated in place.
                Dim keymauin As String = "TheoDoiTruyenMau_" & oDr("madutru") & "_" & oDr("iddonvimau")

                Dim odrs() As DataRow = tblMauInBA.Select("keymauin='" & keymauin & "'")
                Dim odrm As DataRow = Nothing

                If odrs.Length = 0 Then
                    odrm = tblMauInBA.NewRow
                    odrm("keymauin") = keymauin
                    odrm("maloaimauin") = odrMauIn("maloaimauin")
                    odrm("idmauin") = odrMauIn("idmauin")
                    tblMauInBA.Rows.Add(odrm)
                Else
                    odrm = odrs(0)
                End If
                odrm("ct") = ucHC.LrCT
                odrm("makcb") = ucHC.LrMaKCB
                odrm("maloaimauin") = odrMauIn("maloaimauin")
                odrm("idmauin") = odrMauIn("idmauin")
                odrm("keymauin") = keymauin
                ' The patient's template rows are written back with the same select used to load
                ' them in NapMauIn. The combo is then reselected by its own key form, which uses
                ' hyphens rather than underscores.
                Dim bOK As Boolean = CnDLServer(tblMauInBA, "Select * From thongtinmauinbenhan Where makcb=N'" & Replace(LrMaKcb, "'", "''") & "'")
                If bOK Then
                    cboMau.SelectedValue = String.Format("TheoDoiTruyenMau-{0}-{1}", odrMauIn("maloaimauin").ToString, odrMauIn("idmauin").ToString)
                End If
            End If

            'Kiểm tra người xử lý cuối cùng là nếu bệnh nhân nội trú
            If ",31031,38240,".Contains(String.Format(",{0},", sMaCoSoKCB)) OrElse bKiemSoatDaChamCong Then
                Dim t As Type = GetType(ModNoiTruHel)
                ' DaChamCong is looked up by name and called with no target, so it is treated as a
                ' shared method. If no public method of that name exists, the check is skipped.
                Dim m As System.Reflection.MethodInfo = t.GetMethod("DaChamCong", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)

                If Not (m Is Nothing) Then
                    If Not CBool(m.Invoke(Nothing, {oDr("maailam"), oDr("ngay")})) Then
                        GoTo Ghim
                    End If
                End If
            End If

            ' ailam is refreshed just before saving. The audit text is taken from the row before
            ' it is sent.
            oDr("ailam") = AiLam()
            Dim sLyDo As String = LayDuLieuLuuVet(oDr, "theo dõi chức tryền máu")
            Dim sThongBao As String = ""
            Dim dtTemp As DataTable = oDr.Table.Clone()
            dtTemp.Rows.Add(oDr.ItemArray)
            ' The row is sent as a one-row copy. The insert or update procedure is chosen by
            ' bThem_, and thongbao1 and thongbao2 are declared as output parameters.
            Dim obj() As Object = DuLieuLamViec_.StoredCNDatarowWithOut(dtTemp.Rows(0), If(Not bThem_, "spupdquarimextruyenmau", "spinsquarimextruyenmau"), {"thongbao1", "8", "thongbao2", "4000"}, sThongBao)
            If sThongBao <> "" Then
                ThongBao.Hien(If(Not bThem_, 52542, 52541), sThongBao)
                GoTo Ghim
            End If
            ' A nonzero first result is a message code shown with the second result as its text,
            ' and the row is then reverted at Ghim.
            If obj(0) <> 0 Then
                ThongBao.Hien(obj(0), obj(1))
                GoTo Ghim
            End If
            ' The audit entry is written only after the server reports success. AcceptChanges then
            ' fixes the saved values, so the RejectChanges at Ghim does not undo them.
            LuuVetNguoiDung(DuLieuLV.NoiTru, sLyDo, Me.Name, 0, "")
            oDr.AcceptChanges()
        End If

        bThem_ = False
        bSua_ = False

' Both outcomes reach this label. After a save, AcceptChanges has already run, so RejectChanges
' leaves the row as saved. On a failure path RejectChanges reverts the edit, and both flags are
' cleared here as well. A new row that was never accepted is removed from oDtDB_.
Ghim:
        oDr.RejectChanges()
        bThem_ = False
        bSua_ = False
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Reload is ignored during loading. Unsaved grid changes are dropped because LayTheoDoi
    ''' replaces both tables.
    ''' </summary>
    Private Sub btnTaiLai_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTaiLai.Click
        If bDangNap_ Then Exit Sub

        LayTheoDoi()

    End Sub

    ''' <summary>
    ''' Enters edit mode once a patient and a unit are selected, the user holds the edit right, and
    ''' the record status is normal. A failed check only resets the cursor.
    ''' </summary>
    Private Sub btnSua_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSua.Click
        '  Kiểm tra dữ liệu
        If ucHC.LrMaKCB = "" OrElse dgvDuTru.CurrentRow Is Nothing OrElse dgvDuTru.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        '  Xét quyền hợp lệ
        Me.Cursor = Cursors.WaitCursor
        If Not CheckQuyen(LoaiQuyen.Luu_du_lieu, sTenQuyen_, ChucNang.Chinh_sua_du_lieu, "", True, "", "", True) Then
            Me.Cursor = Cursors.Default
        ElseIf TrangThai(LrMaKcb, 0, False, True, 0, Nothing) <> TrangThaiPhieu.Binh_Thuong Then
            Me.Cursor = Cursors.Default
        Else
            ' "Show all" is turned off so the readings grid shows only the selected unit, which
            ' the date check in RowValidating relies on.
            If chkTatCa.Checked Then chkTatCa.Checked = False
            Me.bChinhSua_ = True
            ' Passing False makes dgvQuariMex editable and lets the user add rows, while the
            ' header control becomes read-only.
            Me.TrangThaiDieuKhien(False)
            Me.lblTrangThai.Text = _SUA_
            Me.lblTrangThai.Chay()
            Me.NutBam("2212224")
            Me.dgvQuariMex.ChonCotMacDinh()
            Me.Cursor = Cursors.Default
        End If

    End Sub

    ''' <summary>
    ''' Readings are saved row by row in RowValidated. This button stores the template choice for
    ''' the current reading's unit and leaves edit mode.
    ''' </summary>
    Private Sub btnLuu_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLuu.Click
        If dgvQuariMex.CurrentRow Is Nothing OrElse dgvQuariMex.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim idx As Integer = cboMau.SelectedIndex
        If cboMau.Visible Then
            ' Same template upsert as in RowValidated, keyed on the current reading's madutru and
            ' iddonvimau.
            If idx < 1 Then
                ModMsgBox.MsgBox("Chưa xác định được mẫu View bệnh án. Mời bạn vui lòng xác định mẫu View bệnh án trước khi thực hiện chức năng này.", MsgBoxStyle.Exclamation, "Thông báo", Nothing, 0)
                Me.Cursor = Cursors.Default
                cboMau.Focus()
                Exit Sub
            End If

            Dim odrMauIn As DataRow = cboMau.Items(idx).Row
            Dim odrIn As DataRow = CType(dgvQuariMex.CurrentRow.DataBoundItem, DataRowView).Row
            Dim keymauin As String = "TheoDoiTruyenMau_" & odrIn("madutru") & "_" & odrIn("iddonvimau")

            Dim odr() As DataRow = tblMauInBA.Select("keymauin='" & keymauin & "'")
            Dim odrm As DataRow = Nothing

            If odr.Length = 0 Then
                odrm = tblMauInBA.NewRow
                odrm("keymauin") = keymauin
                odrm("maloaimauin") = odrMauIn("maloaimauin")
                odrm("idmauin") = odrMauIn("idmauin")
                tblMauInBA.Rows.Add(odrm)
            Else
                odrm = odr(0)
            End If
            odrm("ct") = ucHC.LrCT
            odrm("makcb") = ucHC.LrMaKCB
            odrm("maloaimauin") = odrMauIn("maloaimauin")
            odrm("idmauin") = odrMauIn("idmauin")
            odrm("keymauin") = keymauin
            Dim bOK As Boolean = CnDLServer(tblMauInBA, "Select * From thongtinmauinbenhan Where makcb=N'" & Replace(LrMaKcb, "'", "''") & "'")
            If bOK Then
                cboMau.SelectedValue = String.Format("TheoDoiTruyenMau-{0}-{1}", odrMauIn("maloaimauin").ToString, odrMauIn("idmauin").ToString)
            End If

        End If

        ' bDangNap_ is held True while the grids are reset, so handlers fired by the layout change
        ' do nothing.
        bDangNap_ = True : bChinhSua_ = False : bThem_ = False : bSua_ = False
        SetDefChecked(cboMau, "")

        Me.lblTrangThai.Dung()
        TrangThaiDieuKhien()
        If dgvQuariMex.RowCount = 0 Then
            NutBam("1122223")
        Else
            NutBam("1121113")
        End If
        bDangNap_ = False
    End Sub
    ''' <summary>
    ''' Deletion needs a selected reading, DuocPhepLam for its owner, the delete right, no transfer,
    ''' a normal record status and the user's confirmation. The ElseIf chain ends at the first check
    ''' that fails.
    ''' </summary>
    Private Sub btnXoa_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnXoa.Click
        ' Nếu chưa có bệnh nhân, không được xóa
        If ucHC.LrMaKCB = "" Then Exit Sub

        If dgvQuariMex.CurrentRow Is Nothing OrElse dgvQuariMex.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Me.Cursor = Cursors.WaitCursor
        Dim odr As DataRow = CType(Me.dgvQuariMex.CurrentRow.DataBoundItem, DataRowView).Row


        If Not ModWKySo.DuocPhepLam(ValNothing(odr("maailam")), odr("maquarimex").ToString, True, "") Then
            Me.Cursor = Cursors.Default
            Exit Sub
        End If
        ' Xác nhận quyền xóa du lieu
        If Not CheckQuyen(LoaiQuyen.Luu_du_lieu, sTenQuyen_, ChucNang.Xoa_du_lieu, "", True, "", "", True) Then
            'Huỷ nhiệm vụ

        ElseIf ucHC.DaChuyenKhoa(True, True, "", True) Then
        ElseIf TrangThai(LrMaKcb, 0, False, True, 0, Nothing) <> TrangThaiPhieu.Binh_Thuong Then
        ElseIf ThongBao.HienLap(52544, iSoLanHoiKhiXoa_, odr("maquarimex").ToString & "-" & CDate(odr("ngay")).ToString("dd/MM/yyyy")) = MsgBoxResult.Cancel Then
            'Hỏi có thực sự muốn xóa?
        Else
            ' The server deletes first. The local row is removed only when there is neither a
            ' message nor a nonzero result code.
            Dim sThongBao As String = ""
            Dim obj() As Object = DuLieuLamViec_.StoredExecReturn("spdelquarimextruyenmau", sThongBao,
                                                                                  {"thongbao1", "8", "thongbao2", "4000"},
                                                                          "maquarimex", SqlDbType.Int, odr("maquarimex"),
                                                                          "madutru", SqlDbType.Int, odr("madutru"),
                                                                         "iddonvimau", SqlDbType.Int, odr("iddonvimau"),
                                                                         "thongbao1", SqlDbType.Int, 0,
                                                                         "thongbao2", SqlDbType.NVarChar, "")

            If sThongBao <> "" Then
                ThongBao.Hien(52543, sThongBao)
            ElseIf obj(0) <> 0 Then
                ThongBao.Hien(obj(0), obj(1))
            Else
                ' Delete followed by AcceptChanges removes the row from oDtDB_ for good, so a
                ' later RejectChanges cannot bring it back.
                odr.Delete()
                Dim sLyDo As String = LayDuLieuLuuVet(odr, "theo dõi truyền máu")
                LuuVetNguoiDung(DuLieuLV.NoiTru, sLyDo, Me.Name, 0, "")
                odr.AcceptChanges()
                ' With the last reading gone, the template combo is cleared and the button layout
                ' goes back to the no-reading form.
                If dgvQuariMex.RowCount = 0 Then
                    NutBam("1122223")
                    cboMau.SelectedValue = ""
                Else
                    NutBam("1121113")
                End If
            End If
        End If
        Me.Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Does nothing when no readings are shown. Ending a unit needs at least one visible reading.
    ''' </summary>
    Private Sub btnKetThugalbeMex_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKetThugalbeMex.Click
        If dgvQuariMex.RowCount = 0 Then Exit Sub
        KetThugalbeMex()

    End Sub

    ''' <summary>
    ''' During an edit session, Close first cancels the session through Huy. Only a second press
    ''' closes the form.
    ''' </summary>
    Private Sub btnThoat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnThoat.Click

        If bChinhSua_ Then
            Huy()
            Exit Sub
        End If

        ' Thoát để quay về chương trình chính
        Me.Close()

    End Sub

    ''' <summary>
    ''' One handler saves the state of all three print checkboxes as defaults, but not while the
    ''' form is loading.
    ''' </summary>
    Private Sub chkInChiDinh_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkInChiDinh.CheckedChanged, chkIPInDienGiaiBenh.CheckedChanged, chkIPInMaBenh.CheckedChanged
        If bDangNap_ Then Exit Sub
        SetDefChecked(sender, "")
    End Sub

    ''' <summary>
    ''' Runs before btnInPhieu prints the selected unit.
    ''' </summary>
    Private Sub btnInPhieu_PrePrintAll(sender As Object, e As PrePrintAllEventArgs) Handles btnInPhieu.PrePrintAll
        If dgvDuTru.CurrentRow Is Nothing OrElse dgvDuTru.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim odr As DataRow = CType(dgvDuTru.CurrentRow.DataBoundItem, DataRowView).Row
        btnInPhieu.HidePopup()
        ' A unit without ngaykt must be ended first. If the end dialog is cancelled, printing is
        ' cancelled.
        If (ModGiapSys.IsDBNull(odr("ngaykt"))) AndAlso Not KetThugalbeMex() Then
            e.Cancel = True
        ElseIf e.KeuIn <> KieuIns.FormMau AndAlso btnInPhieu.InMauCung Then
            e.Cancel = True
            Me.Cursor = Cursors.WaitCursor

            Dim obj As clsPrint = Nothing
            ModSelteTroHel.InPhieuTheoDoiTM(btnInPhieu, ucHC.LrMaKCB, odr("madutru"), odr("iddonvimau"), ucHC.txtSoBA.Text, chkInChiDinh.Checked, chkIPInMaBenh.Checked, chkIPInDienGiaiBenh.Checked, Not e.XuatBA, obj)
            If e.XuatBA AndAlso obj IsNot Nothing Then
                obj.signCA.maKCB = LrMaKcb
                modReport.ExportJsonPrint(obj)
            End If

            Me.Cursor = Cursors.Default
        End If
    End Sub
    ''' <summary>
    ''' Fills the report parameters for the selected unit and sets the signature list that modReport
    ''' prints with.
    ''' </summary>
    Private Sub btnInPhieu_PrintParamNeeded(sender As Object, e As PrintParamNeededEventArgs) Handles btnInPhieu.PrintParamNeeded
        If dgvDuTru.CurrentRow Is Nothing OrElse dgvDuTru.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim odr As DataRow = CType(dgvDuTru.CurrentRow.DataBoundItem, DataRowView).Row
        ' Thêm chữ ký cho thông tin chỉ định truyền máu
        Dim sxml As String = ""
        sxml = odr("daky").ToString
        ' The unit's signatures and the request's signatures from dutrumau are merged into one
        ' ';'-joined string. The request part is tagged "dutru", and either part may be missing.
        Dim sDaKyMau As String = LayDaKyDuTruMau(odr("madutru"))
        If Not String.IsNullOrEmpty(sxml) Then
            If Not String.IsNullOrEmpty(sDaKyMau) Then
                sxml += ";" + ModWKySo.DinhDanhChuoiDaKy(sDaKyMau, "dutru")
            End If
        Else
            If Not String.IsNullOrEmpty(sDaKyMau) Then
                sxml = ModWKySo.DinhDanhChuoiDaKy(sDaKyMau, "dutru")
            End If
        End If
        ' ListCK is shared report state, so it is cleared when there are no signatures. Otherwise
        ' an earlier print's signatures would carry over.
        If Not String.IsNullOrEmpty(sxml) Then
            modReport.ListCK = modReport.AddSignInfo(sxml)
        Else
            modReport.ListCK = Nothing
        End If


        e.Params.TrySetValue("makcb", ucHC.LrMaKCB, True)
        e.Params.TrySetValue("madutru", odr("madutru"), True)
        e.Params.TrySetValue("iddonvimau", odr("iddonvimau"), True)
        e.Params.TrySetValue("inmabenh", chkIPInMaBenh.CheckedNumber, True)
        e.Params.TrySetValue("indiengiaibenh", chkIPInDienGiaiBenh.CheckedNumber, True)
    End Sub


#End Region
#Region "Thủ tục phụ"
    ''' <summary>
    ''' Lays out the seven right-hand buttons from a seven-character code of digits 0 to 4. Anything
    ''' else is ignored: "1122225" leaves "5" after the Regex removes the allowed digits, and
    ''' "11222235" fails the length test.
    ''' </summary>
    Private Sub NutBam(Optional ByVal sThietLap As String = "1122223")

        If sThietLap.Length <> 7 OrElse Regex.Replace(sThietLap, "(0|1|2|3|4)", String.Empty) <> "" Then Exit Sub


        Dim iX As Integer = 0, iY As Integer = btnThoat.Location.Y, iCachNut As Integer = 3

        ' The buttons are placed from btnThoat (character 6) down to btnTaiLai (character 0),
        ' sharing iX and iY and a 3-pixel gap.
        DinhViNutBam(sThietLap(6), btnThoat, iX, iY, iCachNut, True)
        DinhViNutBam(sThietLap(5), btnInPhieu, iX, iY, iCachNut, True)
        DinhViNutBam(sThietLap(4), btnKetThugalbeMex, iX, iY, iCachNut, True)
        DinhViNutBam(sThietLap(3), btnXoa, iX, iY, iCachNut, True)
        DinhViNutBam(sThietLap(2), btnLuu, iX, iY, iCachNut, True)
        DinhViNutBam(sThietLap(1), btnSua, iX, iY, iCachNut, True)
        DinhViNutBam(sThietLap(0), btnTaiLai, iX, iY, iCachNut, True)

        ' btnPhanUngHH and btnSaoChep always use code "1" and are placed from iX 5. chkTatCa is
        ' then moved to sit 10 pixels right of lblTieuDe1.
        iX = 5
        DinhViNutBam("1", btnPhanUngHH, iX, iY, iCachNut, False)
        DinhViNutBam("1", btnSaoChep, iX, iY, iCachNut, False)
        chkTatCa.Location = New System.Drawing.Point(Me.lblTieuDe1.Location.X + Me.lblTieuDe1.Width + 10, chkTatCa.Location.Y)

    End Sub
    ''' <summary>
    ''' The default True means read-only: the grid is locked and the header editable. False reverses
    ''' both, and the grid layout is reapplied either way.
    ''' </summary>
    Private Sub TrangThaiDieuKhien(Optional ByVal bChiDoc As Boolean = True)
        ucHC.ReadOnly = Not bChiDoc
        dgvQuariMex.ReadOnly = bChiDoc
        dgvQuariMex.AllowUserToAddRows = Not bChiDoc
        DinhDangLuoi(dgvQuariMex, oDtDB_, sDinhDangDB_, 0UI, "dgvc", False, False, False)
    End Sub
#End Region
    ''' <summary>
    ''' Loads both tables for LrMaKcb. On an error message, or a result without exactly two tables,
    ''' the current grids are kept.
    ''' </summary>
    Private Sub LayTheoDoi()
        Dim sThongBao As String = ""
        Me.Cursor = Cursors.WaitCursor
        Dim obj As DataSet = DuLieuLamViec_.StoredToDataset("spgetquarimextruyenmau", sThongBao,
                                                        "makcb", SqlDbType.NVarChar, LrMaKcb)
        Me.Cursor = Cursors.Default
        ' The check requires two tables, and also no message text, before anything is bound.
        If obj Is Nothing OrElse obj.Tables.Count <> 2 OrElse sThongBao <> "" Then
            ThongBao.Hien(52540, sThongBao)
            Exit Sub
        End If
        bDangNap_ = True

        oDtDB_ = obj.Tables(1)
        ' Primary keys are needed by Rows.Find in dgvQuariMex_RowEnter, which uses the madutru and
        ' iddonvimau pair.
        oDtDB_.PrimaryKey = {oDtDB_.Columns("maquarimex")}
        DinhDangLuoi(dgvQuariMex, oDtDB_, sDinhDangDB_, 0UI, "dgvc", False, False, False)
        dgvQuariMex.DataSource = oDtDB_

        oDtDT_ = obj.Tables(0)
        oDtDT_.PrimaryKey = {oDtDT_.Columns("madutru"), oDtDT_.Columns("iddonvimau")}
        DinhDangLuoi(dgvDuTru, oDtDT_, sDinhDangDT_, 0UI, "dgvc", False, False, False)
        ' dgvQuariMex is bound before dgvDuTru. Binding dgvDuTru raises RowEnter while bDangNap_
        ' is still True, so the filter is applied by the explicit call below, after the flag is
        ' cleared.
        dgvDuTru.DataSource = oDtDT_.DefaultView
        Me.bDangNap_ = False

        ' The explicit RowEnter for row 0 applies the first unit's filter. If dgvDuTru is empty,
        ' the RowIndex guard in the handler makes it a no-op.
        dgvDuTru_RowEnter(dgvDuTru, New DataGridViewCellEventArgs(0, 0))

        If dgvQuariMex.RowCount = 0 Then
            NutBam("1122223")
        Else
            NutBam("1121113")
        End If
    End Sub

    ''' <summary>
    ''' Opens the end dialog for the selected unit. It returns True only when the user confirms, and
    ''' the dialog's values are then copied into the unit row.
    ''' </summary>
    Private Function KetThugalbeMex() As Boolean
        If dgvDuTru.CurrentRow Is Nothing OrElse dgvDuTru.CurrentRow.DataBoundItem Is Nothing Then Return False

        Dim odr As DataRow = CType(dgvDuTru.CurrentRow.DataBoundItem, DataRowView).Row

        ' Lấy ngày diễn biến lớn nhất của dữ liệu
        Dim dtQuariMex As Date = Date.MinValue
        If oDtDB_.DefaultView.Count > 0 Then
            Dim dt As DataTable = oDtDB_.DefaultView.ToTable
            ' Only readings of the selected unit count, whatever chkTatCa shows.
            ' Date.MinValue is passed when there are no readings.
            Dim oMaxNgay As Object = dt.Compute("MAX(ngay)", "madutru = " & odr("madutru") & " AND iddonvimau = " & odr("iddonvimau"))
            If Not IsDBNull(oMaxNgay) Then dtQuariMex = CDate(oMaxNgay)
        End If

        ' frmKetThucTM is given the unit row and the latest reading time, or Date.MinValue when
        ' there are none.
        Dim frm As New frmKetThucTM(odr, dtQuariMex)
        Dim kq As System.Windows.Forms.DialogResult = System.Windows.Forms.DialogResult.Cancel
        OpenNewForm(frm, Nothing, True, Me, kq, False, False)

        ' On Cancel, nothing in the unit row changes.
        If kq = System.Windows.Forms.DialogResult.Cancel Then Return False

        ' The six end fields are copied from the dialog's record and accepted, so they become the
        ' row's baseline without being sent from this form.
        odr("ngaykt") = frm.LrBanGhi("ngaykt")
        odr("mabskt") = frm.LrBanGhi("mabskt")
        odr("maddkt") = frm.LrBanGhi("maddkt")
        odr("soluongyc") = frm.LrBanGhi("soluongyc")
        odr("soluongtt") = frm.LrBanGhi("soluongtt")
        odr("nhanxet") = frm.LrBanGhi("nhanxet")
        odr.AcceptChanges()
        Return True

    End Function

    ''' <summary>
    ''' Ends an edit session. Every pending change in oDtDB_ is discarded, including rows that were
    ''' added but not saved, and the grid goes back to read-only.
    ''' </summary>
    Private Sub Huy()
        Me.bDangNap_ = True
        bChinhSua_ = False : bThem_ = False : bSua_ = False
        oDtDB_.RejectChanges()
        Me.lblTrangThai.Dung()
        TrangThaiDieuKhien()
        If Me.dgvQuariMex.RowCount = 0 Then
            NutBam("1122223")
        Else

            NutBam("1121113")
        End If
        bDangNap_ = False
    End Sub
    ''' <summary>
    ''' Reads the signature string of request madutru. It returns "" when the query gives no table
    ''' or no rows.
    ''' </summary>
    Private Function LayDaKyDuTruMau(madutru As Integer) As String
        Dim sSL As String, dt As DataTable, sthongbao As String = ""
        sSL = "SELECT daky FROM dutrumau AS d WHERE d.madutru=" & madutru
        dt = DuLieuLamViec_.LayBangDL(sSL, sthongbao, False)
        If dt Is Nothing OrElse dt.Rows.Count = 0 Then Return ""
        Return dt.Rows(0)("daky").ToString()
    End Function

    ''' <summary>
    ''' Reloads the patient's template choices whenever a unit is entered. The combo shows the saved
    ''' choice for that unit, or the stored default when there is none. Nothing happens while cboMau
    ''' is hidden.
    ''' </summary>
    Private Sub NapMauIn(odr As DataRow)
        If cboMau.Visible Then
            tblMauInBA = DuLieuLamViec_.LayBangDL("Select * From thongtinmauinbenhan Where makcb=N'" & Replace(LrMaKcb, "'", "''") & "'", "", False)
            Dim odrin() As DataRow = Nothing
            If Not IsNothing(tblMauInBA) Then
                odrin = tblMauInBA.Select("keymauin='TheoDoiTruyenMau_" & odr("madutru") & "_" & odr("iddonvimau") & "'")
            End If
            If Not IsNothing(odrin) AndAlso odrin.Length > 0 Then
                cboMau.SelectedValue = String.Format("TheoDoiTruyenMau-{0}-{1}", odrin(0)("maloaimauin").ToString, odrin(0)("idmauin").ToString)
            Else
                GetDefChecked(cboMau)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Duplicates the selected reading as a new reading timed now and owned by the current user. It
    ''' runs the same ownership, duplicate-minute and time-keeping checks as RowValidating, inserts
    ''' it on the server, and adds it locally only on success.
    ''' </summary>
    Private Sub btnSaoChep_Click(sender As Object, e As EventArgs) Handles btnSaoChep.Click
        '  Kiểm tra dữ liệu
        If ucHC.LrMaKCB = "" OrElse dgvDuTru.CurrentRow Is Nothing OrElse dgvDuTru.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        '  Xét quyền hợp lệ
        '  Đảm bảo rằng chỉ khi nào không thêm, không chỉnh sửa mới thực hiện lệnh sao chép
        If bThem_ OrElse bSua_ OrElse bChinhSua_ Then Exit Sub
        Me.Cursor = Cursors.WaitCursor

        If Not CheckQuyen(LoaiQuyen.Luu_du_lieu, sTenQuyen_, ChucNang.Them_du_lieu, "", True, "", "", True) Then
            GoTo Boraw
        ElseIf TrangThai(LrMaKcb, 0, False, True, 0, Nothing) <> TrangThaiPhieu.Binh_Thuong Then
            GoTo Boraw
        End If
        If dgvQuariMex.CurrentRow Is Nothing OrElse dgvQuariMex.CurrentRow.DataBoundItem Is Nothing Then GoTo Boraw

        Dim odr, odrThem As DataRow
        odr = CType(dgvQuariMex.CurrentRow.DataBoundItem, DataRowView).Row
        odrThem = oDtDB_.NewRow
        ' Every column is copied first, and the key, owner, unit and time are then overwritten, so
        ' only the measured values carry over.
        CopyDataTo(odr, odrThem, Nothing, Nothing)
        odrThem("maquarimex") = fSinhMa("quarimextruyenmau", "maquarimex", "", "", "", False, False, "", "")
        odrThem("makcb") = LrMaKcb
        odrThem("madutru") = odr("madutru")
        odrThem("iddonvimau") = odr("iddonvimau")
        odrThem("maailam") = iNguoiDungID_
        odrThem("ngay") = ModLinhHel.Now(Nothing).ToString("dd/MM/yyyy HH:mm")

        If Not ModWKySo.DuocPhepLam(ValNothing(odrThem("maailam")), odrThem("maquarimex").ToString, True, "") Then
            GoTo Boraw
        End If

        ' Kiểm tra dữ liệu thêm hoặc chỉnh sửa có trùng với dữ liệu có trên lưới trừ chính bản thân nó.
        Dim dtView As DataTable = oDtDB_.DefaultView.ToTable
        ' Copying twice within the same minute is rejected here, because the new row's time is
        ' now, to the minute.
        Dim xmlDoc As New XElement("f")
        xmlDoc.Add("ngay = '")
        xmlDoc.Add(CDate(odrThem("ngay")).ToString("dd/MM/yyyy HH:mm"))
        xmlDoc.Add("' AND maquarimex <> '")
        xmlDoc.Add(odrThem("maquarimex").ToString)
        xmlDoc.Add("'")
        Dim selectingRows = dtView.Select(CStr(xmlDoc))
        If selectingRows.Length Then
            ThongBao.Hien(52546, CDate(odrThem("ngay")).ToString("dd/MM/yyyy HH:mm"))
            GoTo Boraw
        End If
        'Kiểm tra người xử lý cuối cùng là nếu bệnh nhân nội trú
        If (",31031,38240,".Contains(String.Format(",{0},", sMaCoSoKCB)) OrElse bKiemSoatDaChamCong) Then

            ' Same optional DaChamCong check as in RowValidated. It is skipped when the method is
            ' not found.
            Dim t As Type = GetType(ModNoiTruHel)
            Dim m As System.Reflection.MethodInfo = t.GetMethod("DaChamCong", System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.Static Or System.Reflection.BindingFlags.Public)

            If Not (m Is Nothing) Then
                If Not CBool(m.Invoke(Nothing, {odrThem("maailam"), odrThem("ngay")})) Then
                    GoTo Boraw
                End If
            End If
        End If

        odrThem("ailam") = AiLam()
        Dim sLyDo As String = LayDuLieuLuuVet(odrThem, "theo dõi chức tryền máu")
        Dim sThongBao As String = ""
        Dim dtTemp As DataTable = odrThem.Table.Clone()
        dtTemp.Rows.Add(odrThem.ItemArray)
        Dim obj() As Object = DuLieuLamViec_.StoredCNDatarowWithOut(dtTemp.Rows(0), "spinsquarimextruyenmau", {"thongbao1", "8", "thongbao2", "4000"}, sThongBao)
        If sThongBao <> "" Then
            ThongBao.Hien(52541, sThongBao)
            GoTo Boraw
        End If
        If obj(0) <> 0 Then
            ThongBao.Hien(obj(0), obj(1))
            GoTo Boraw
        End If
        LuuVetNguoiDung(DuLieuLV.NoiTru, sLyDo, Me.Name, 0, "")
        ' The row is added only after the server insert succeeds. AcceptChanges on the whole table
        ' also accepts any other pending changes in oDtDB_.
        oDtDB_.Rows.Add(odrThem)
        oDtDB_.AcceptChanges()

Boraw:
        Me.Cursor = Cursors.Default

    End Sub

    ''' <summary>
    ''' Opens a form created by name for the selected unit and hands it the unit row. Nothing
    ''' happens if the form cannot be created.
    ''' </summary>
    Private Sub btnPhanUngHH_Click(sender As Object, e As EventArgs) Handles btnPhanUngHH.Click
        If dgvDuTru.CurrentRow Is Nothing OrElse dgvDuTru.CurrentRow.DataBoundItem Is Nothing Then Exit Sub

        Dim drDuTru As DataRow = CType(dgvDuTru.CurrentRow.DataBoundItem, DataRowView).Row
        ' frmPhanUngHoaHop is a screen of the hospital program that stands in no part: made by name, nothing opens without it.
        Dim frm As Object = New WBase("frmPhanUngHoaHop").TaoForm()
        If frm Is Nothing Then Exit Sub
        ' frm is typed Object, so _oDr is set through late binding, and a form without that member
        ' fails only at run time.
        frm._oDr = drDuTru
        OpenNewForm(frm, Nothing, True, Me, System.Windows.Forms.DialogResult.Cancel, False, False)

    End Sub
End Class
