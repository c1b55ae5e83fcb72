' Event wiring and keyboard handling for a form that records monitoring entries for one patient,
' backed by oDtDS_ and drawn as a chart image in oBitmap_. The patient header control ucHC raises
' patient and department changes; these handlers, the date filters and the reload button all call
' LayTheoDoi and then VeBieuDo(0, oDtDS_), which redraws the chart from the first row. bDangNap_
' stays True until Load has finished, so events fired while the form is being built do no loading.
' bThem_ and bSua_ mark add and edit mode; while either is set, row changes prompt or are ignored,
' and reloads on activation are skipped.
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystemCore.ModMayIn
Imports LrSystemCore.PhienBan
Imports LrSystemCore.ThongBao
Imports LrSystemCore.ModConnectData
Imports LrSystemCore.ModRegedit
Imports LrSystemCore.ModString
Imports LrSystemCore.CuaSo
Imports LrSystemCore.ModHieuCom
Imports LrSystemCore.ModHieuSys
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModChung
Imports LrSystemCore.ModThietLap

Partial Public Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Maps function keys to the toolbar buttons through PerformClick, so each shortcut goes
    ''' through the same checks as a mouse click. The later checks read the key code from msg.WParam
    ''' rather than keyData. Every handled key returns True so the focused control never sees it.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' keyData includes Ctrl, Shift and Alt, so a modified key such as Alt+F4 matches no case
        ' and goes to base processing; only Ctrl+F12 has a case of its own.
        Select Case keyData
            Case Keys.F2
                btnLuu.PerformClick()
                Return True

            Case Keys.F3
                btnThem.PerformClick()
                Return True

            Case Keys.F4
                btnSua.PerformClick()
                Return True

            Case Keys.F8
                btnXoa.PerformClick()
                Return True

            Case Keys.F9
                btnInPhieu.PerformClick()
                Return True

            Case Keys.F11
                ' The translation dialog is disposed explicitly because ShowDialog does not
                ' dispose the form. After OK, text and button states are re-applied with the same
                ' calls that Load makes.
                Dim p = New frmDichThuat(Me, "")
                If p.ShowDialog(Me) = DialogResult.OK Then
                    Dich(Me, "")
                    NutBam("1122223")
                End If
                p.Dispose()
                Return True

            Case Keys.Control Or Keys.F12
                ' ModifierKeys must be exactly Control. Otherwise the Select ends and the key goes
                ' on to the checks below.
                If ModifierKeys = Keys.Control Then
                    CapNhatDinhDang(dgvDS, oDtDS_, Name & "_" & dgvDS.Name, sDinhDangDS_, 0UI, "dgvc", True)
                    Return True
                End If

            Case Keys.Escape
                ' In add or edit mode Escape abandons the entry instead of closing the form.
                If bThem_ OrElse bSua_ Then
                    Huy()
                Else
                    Me.Close()
                End If
                Return True

            ' These keys are matched but do nothing here; none of them passes the checks below, so
            ' they end at base processing.
            Case Keys.F5
            Case Keys.F6
            Case Keys.F7
            Case Keys.F10

        End Select

        ' The key code comes from WParam with the modifier bits masked off. Shift+/ therefore also
        ' jumps out of the three blood pressure boxes.
        If (ActiveControl Is txtHuyetApTDT OrElse ActiveControl Is txtHuyetApTDTr OrElse ActiveControl Is txtHuyetApTDS) AndAlso
           (CType(msg.WParam.ToInt32() And CInt(Keys.KeyCode), Keys) = Keys.OemQuestion OrElse
            CType(msg.WParam.ToInt32() And CInt(Keys.KeyCode), Keys) = Keys.Divide) Then ' dấu /: chuyển ô khi nhập huyết áp
            ProcessDialogKey(Keys.Tab)
            Return True
        End If

        If Control.ModifierKeys = Keys.Alt Then
            ' Alt+Left and Alt+Right move between the input tabs only when ViTriTrang() is not -1.
            ' At the first or last tab the index stays put, but the key is still consumed.
            If CType(msg.WParam.ToInt32() And CInt(Keys.KeyCode), Keys) = Keys.Left AndAlso ViTriTrang() <> -1 Then ' trai
                If tabNhapLieu.SelectedIndex > 0 Then tabNhapLieu.SelectedIndex -= 1
                Return True
            ElseIf CType(msg.WParam.ToInt32() And CInt(Keys.KeyCode), Keys) = Keys.Right AndAlso ViTriTrang() <> -1 Then ' phai
                If tabNhapLieu.SelectedIndex < tabNhapLieu.TabCount - 1 Then tabNhapLieu.SelectedIndex += 1
                Return True
            End If
        End If

        If Control.ModifierKeys = Keys.None Then
            ' Enter acts as Tab on every control except buttons, so a button still clicks on
            ' Enter.
            If CType(msg.WParam.ToInt32() And CInt(Keys.KeyCode), Keys) = Keys.Enter AndAlso
               TypeOf ActiveControl IsNot Button Then
                ProcessDialogKey(Keys.Tab)
                ' If focus lands on the tab strip itself, the tab handler is called directly to
                ' put the caret in that tab's first field.
                If TypeOf ActiveControl Is TabControl Then tabNhapLieu_SelectedIndexChanged(tabNhapLieu, New EventArgs)
                Return True
            End If

            If CType(msg.WParam.ToInt32() And CInt(Keys.KeyCode), Keys) = Keys.Right Then ' phím mũi tên phải
                ' Late binding through CObj reaches SelectionStart and Text on either textbox
                ' type. GetType Is matches only those two exact types, so any other control,
                ' including combo boxes, gets Tab on Right arrow.
                With CObj(ActiveControl)
                    If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                        ' The caret leaves the box only from the end with nothing selected. A
                        ' selection collapses to its end, e.g. start 4 and length 3 leaves the
                        ' caret at 7. Otherwise the caret moves one character.
                        If .SelectionStart = .Text.Length AndAlso .SelectionLength = 0 Then
                            ProcessDialogKey(Keys.Tab)
                        ElseIf .SelectionLength <> 0 Then
                            .SelectionStart += .SelectionLength
                            .SelectionLength = 0
                        Else
                            .SelectionStart += 1
                        End If
                    Else
                        ProcessDialogKey(Keys.Tab)
                    End If
                End With

                Return True
            ElseIf CType(msg.WParam.ToInt32() And CInt(Keys.KeyCode), Keys) = Keys.Left Then ' phím mũi tên trái
                With CObj(ActiveControl)
                    If .GetType Is GetType(TextBox) OrElse .GetType Is GetType(LrTextBox) Then
                        ' From position 0 with no selection, focus goes back one control. With a
                        ' selection, the caret goes one place left of where the selection starts,
                        ' e.g. start 4 and length 3 leaves it at 3, never below 0.
                        If .SelectionStart = 0 AndAlso .SelectionLength = 0 Then
                            ProcessDialogKey(Keys.Shift Or Keys.Tab)
                        ElseIf .SelectionLength <> 0 Then
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                            .SelectionLength = 0
                        Else
                            .SelectionStart = Math.Max(0, .SelectionStart - 1)
                        End If
                    Else
                        ProcessDialogKey(Keys.Shift Or Keys.Tab)
                    End If
                End With

                Return True
            End If
        End If

        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    ''' <summary>
    ''' On reactivation the patient header is reloaded only when its code differs from LrMaKcb.
    ''' Nothing is reloaded in add or edit mode, so an unsaved entry is not overwritten.
    ''' </summary>
    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)

        If bThem_ OrElse bSua_ OrElse ucHC.LrMaKCB = LrMaKcb Then Exit Sub
        ucHC.NapBenhNhan(LrMaKcb, 0L, 0L)
        oBitmap_ = VeBieuDo(0, oDtDS_)
    End Sub

    ''' <summary>
    ''' True from construction until the end of Load. Handlers check it so that events raised while
    ''' controls are filled do not start loads or save settings.
    ''' </summary>
    Private bDangNap_ As Boolean = True
    Private bThem_ As Boolean = False
    Private bSua_ As Boolean = False
    Private sTenQuyen_ As String = "PhieuTheoDoiLM"
    Private sSection_ As String = "PhieuTheoDoiLM"
    ''' <summary>
    ''' Profession codes used to filter doctors and nurses. These literals are used only when the
    ''' registry has no value; Load reads the registry, and an admin Ctrl+click on the code labels
    ''' changes them.
    ''' </summary>
    Private sCMBacSy_ As String = "1"
    Private sCMDieuDuong_ As String = "8"
    Private sMaKK_ As String = ""
    Private iMaBsDt_ As String = ""
    ''' <summary>
    ''' Grid column layout. Only the first element is filled. LayDinhDangLuoi loads the saved layout
    ''' into this array under the form and grid name, and Ctrl+F12 updates it through
    ''' CapNhatDinhDang.
    ''' </summary>
    Private sDinhDangDS_() As String = {
            ";ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|W=110|Z|S|A=32;" &
            "tenbsdt|H=Bác sỹ điều trị|I=0|W=200|A=0;" &
            "tenbsth|H=Bác sỹ thực hiện|I=0|W=200|A=0;" &
            "tenddth|H=Điều dưỡng thực hiện|I=0|W=200|A=0;",
            "", "", ""}
    ''' <summary>
    ''' Chart paging: iBatDau_ is the first row handed to VeBieuDo, and iTrang_ + 1 is shown as the
    ''' page total in lblTrang.
    ''' </summary>
    Private iTrang_ As Integer = 0
    Private iBatDau_ As Integer = 0

    Public Sub New(Optional ByVal sMaKcb As String = "", Optional ByVal iMaKhamBenh As Long = 0L, Optional ByVal iMaDieuTri As Long = 0L)
        InitializeComponent()
        ' The codes are stored after InitializeComponent, so Load can pass LrMaKcb to the patient
        ' header.
        LrMaKcb = sMaKcb
        LrMaKhamBenh = iMaKhamBenh
        LrMaDieuTri = iMaDieuTri
    End Sub

    Private Sub frmPhieuTheoDoiLM_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' In the designer the form body does not run, so no registry, database or settings access
        ' happens there.
        If CheDoThietKe() Then Exit Sub
        Icon = IcoLogo(iDoiTac)
        txtSCSoNgay.Text = CStr(iSoNgaySaoChep_)
        pnTieuDe.BackColor = ModDorrolioHel.cColorTitle
        lblTuNgay.ForeColor = ModDorrolioHel.cColorTextTitle
        lblDenNgay.ForeColor = ModDorrolioHel.cColorTextTitle
        sCMBacSy_ = CStr(GetRegedit("MaChuyenMon", "BacSyDT", sCMBacSy_))
        sCMDieuDuong_ = CStr(GetRegedit("MaChuyenMon", "DieuDuongLM", sCMDieuDuong_))
        XuLyDieuKienLoc()
        LayDinhDangLuoi(Name & "_" & dgvDS.Name, sDinhDangDS_)
        GetDefChecked(New Object() {chkIPInGopMau, chkIPInTatCaTrang, chkIPInTatCaKhoa, chkIPInMaBenh, chkIPInDienGiaiBenh, chkIPXuatBenhAn, chkTLInGhiChu, chkTLLayGiaTriCu})
        GetDefCheckedMH(New Object() {txtTLMangLoc, txtTLDichLoc, txtTLHeparin, txtTLTanCong, txtTLDuyTri})
        ' Defaults are filled only when the saved value is empty, so a saved value always wins.
        If txtTLMangLoc.Text = "" Then txtTLMangLoc.Text = "F6HPS"
        If txtTLDichLoc.Text = "" Then txtTLDichLoc.Text = "Bicarbonat"
        If txtTLHeparin.Text = "" Then txtTLHeparin.Text = "5000"
        If txtTLTanCong.Text = "" Then txtTLTanCong.Text = "2000"
        If txtTLDuyTri.Text = "" Then txtTLDuyTri.Text = "3000"
        NapThietLap()
        ' Loading the patient raises MaKcbChanged and KhoaChanged while bDangNap_ is still True.
        ' Those handlers record the codes without loading; clearing the flag first and then
        ' calling LayTheoDoi loads the list once.
        ucHC.NapBenhNhan(LrMaKcb, 0L, 0L)
        Dich(Me, "")
        NutBam("1122223")
        TrangThaiDieuKhien(True)
        bDangNap_ = False
        LayTheoDoi()
    End Sub

    Private Sub frmPhieuTheoDoiLM_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Shown
        ' The chart is drawn on Shown rather than in Load, after the data has been loaded and the
        ' form has its size.
        oBitmap_ = VeBieuDo(0, oDtDS_)
    End Sub

    Private Sub frmPhieuTheoDoiLM_SizeChanged(ByVal sender As Object, ByVal e As EventArgs) Handles Me.SizeChanged
        ViTriAnh()
    End Sub

    Private Sub ucHC_MaKcbChanged(ByVal sender As Object, ByVal e As uc_HanhChinh.MaKcbChangedEventArgs) Handles ucHC.MaKcbChanged
        ' The new code is stored even during Load, so LayTheoDoi in Load uses it.
        LrMaKcb = e.BanGhi("makcb").ToString()
        If bDangNap_ Then Exit Sub
        LayTheoDoi()
        oBitmap_ = VeBieuDo(0, oDtDS_)
    End Sub

    Private Sub ucHC_KhoaChanged(ByVal sender As Object, ByVal e As uc_HanhChinh.KhoaChangedEventArgs) Handles ucHC.KhoaChanged
        btnSaoChep.HidePopup()
        LrMaKcb = ucHC.LrMaKCB
        ' Only one of the two codes is set from "ma": when khoa is KhamBenh, LrMaDieuTri gets
        ' CLng(Nothing), which is 0, and the reverse for DieuTri. Any other khoa value leaves both
        ' at 0.
        LrMaKhamBenh = CLng(If(e.BanGhi("khoa") = KhoaDieuTri.KhamBenh, e.BanGhi("ma"), Nothing))
        LrMaDieuTri = CLng(If(e.BanGhi("khoa") = KhoaDieuTri.DieuTri, e.BanGhi("ma"), Nothing))
        LrMaDieuTriDN = CLng(ValNothing(e.BanGhi("madieutridn")))
        sMaKK_ = e.BanGhi("makk").ToString()
        iMaBsDt_ = e.BanGhi("manv").ToString()
        If bDangNap_ Then Exit Sub
        LayTheoDoi()
        oBitmap_ = VeBieuDo(0, oDtDS_)
    End Sub

    Private Sub LocNgay_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtDenNgay.ValueChanged, txtTuNgay.ValueChanged
        If bDangNap_ Then Exit Sub
        LayTheoDoi()
        oBitmap_ = VeBieuDo(0, oDtDS_)
    End Sub

    Private Sub dgvDS_RowEnter(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvDS.RowEnter
        If CheDoThietKe() OrElse bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        ' An empty table, or an index past the last grid row, clears the detail fields instead of
        ' reading a bound row. The print templates are reloaded in both cases.
        If oDtDS_ Is Nothing OrElse oDtDS_.Rows.Count = 0 OrElse e.RowIndex >= dgvDS.RowCount Then
            HienThongTin(Nothing)
        Else
            Dim dongDL As DataRow = CType(dgvDS.Rows(e.RowIndex).DataBoundItem, DataRowView).Row
            HienThongTin(dongDL)
        End If
        NapMauIn()
    End Sub

    Private Sub dgvDS_RowValidating(ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs) Handles dgvDS.RowValidating
        ' This guard already exits in add mode, so the save prompt below is reached only in edit
        ' mode. Setting e.Cancel keeps the user on the row being edited.
        If CheDoThietKe() OrElse bDangNap_ OrElse bThem_ OrElse dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        If bThem_ OrElse bSua_ Then
            Select Case HoiKhiDangSua()
                Case MsgBoxResult.Yes
                    ' Yes saves, and stays on the row if Luu returns False. No discards, and
                    ' Cancel stays without saving.
                    e.Cancel = Not Luu()
                Case MsgBoxResult.No
                    Huy()
                Case MsgBoxResult.Cancel
                    e.Cancel = True
            End Select
        End If
    End Sub

    Private Sub chkIP_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkIPInGopMau.CheckedChanged, chkIPInDienGiaiBenh.CheckedChanged, chkIPInMaBenh.CheckedChanged
        If bDangNap_ Then Exit Sub
        ' Only three of the print options are saved as defaults when toggled, and never while Load
        ' is restoring them.
        SetDefChecked(sender, "")
    End Sub

    Private Sub lblAiLam_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' An empty Tag means no author information is set, so the click does nothing.
        If lblAiLam.Tag = "" Then Exit Sub
        ModHieuHel.ShowAiLam(CStr(lblAiLam.Tag))
    End Sub

    Private Sub lblMaBs_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblMaBsTh.DoubleClick, lblMaBsTh.Click, lblMaBsDt.DoubleClick, lblMaBsDt.Click
        ' Non-admins get a notice on any click. Admins change the setting only when Ctrl is held;
        ' a plain admin click does nothing.
        If Not IsAdmin() Then
            ThongBao.Hien(51009, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        ElseIf Control.ModifierKeys = Keys.Control Then
            Dim sLoi As String = ""
            Dim dtChuyenMon As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmchuyenmon", sLoi)
            ' Either a null table or a non-empty error text stops here, and the error text is
            ' shown.
            If dtChuyenMon Is Nothing OrElse sLoi <> "" Then
                ThongBao.Hien(52511, New Object() {sLoi})
                Exit Sub
            End If
            Dim frm As New frmNhapGiaTri("Thiết lập chuyên môn bác sỹ", NhapGiaTri.DanhSach, "Chọn:", sCMBacSy_, dtChuyenMon, "machuyenmon,tenchuyenmon,chon", "", New Size, False, True, Me.Name & sender.Name, "●", True)
            If frm.ShowDialog() = DialogResult.OK Then
                sCMBacSy_ = frm.GiaTri.ToString()
                ' The new choice is written back under the same registry key Load reads, then the
                ' filters are rebuilt at once.
                SetRegedit("MaChuyenMon", "BacSyDT", sCMBacSy_)
                XuLyDieuKienLoc()
            End If
            frm.Dispose()
        End If
    End Sub

    Private Sub lblMaDd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblMaDdTh.DoubleClick, lblMaDdTh.Click
        If Not IsAdmin() Then
            ThongBao.Hien(51009, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
        ElseIf Control.ModifierKeys = Keys.Control Then
            Dim sLoi As String = ""
            Dim dtChuyenMon As DataTable = duLieuLamViec_.StoredToDatatable("spgetdmchuyenmon", sLoi)
            If dtChuyenMon Is Nothing OrElse sLoi <> "" Then
                ThongBao.Hien(52511, New Object() {sLoi})
                Exit Sub
            End If
            Dim frm As New frmNhapGiaTri("Thiết lập chuyên môn điều dưỡng", NhapGiaTri.DanhSach, "Chọn:", sCMDieuDuong_, dtChuyenMon, "machuyenmon,tenchuyenmon,chon", "", New Size, False, True, Me.Name & sender.Name, "●", True)
            If frm.ShowDialog() = DialogResult.OK Then
                sCMDieuDuong_ = frm.GiaTri.ToString()
                SetRegedit("MaChuyenMon", "DieuDuongLM", sCMDieuDuong_)
                XuLyDieuKienLoc()
            End If
            frm.Dispose()
        End If
    End Sub

    Private Sub cboTLMauMach_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles cboTLMauMach.DrawItem
        ' Index -1 is drawn when there is no item, e.g. an empty edit area, so there is nothing to
        ' paint. The 30-pixel black frame holds a swatch inset by one pixel, filled with the
        ' colour whose name is the item text. The text starts at the fixed x of 35.
        If e.Index = -1 Then Exit Sub
        e.DrawBackground()
        Dim brMau As Brush = New SolidBrush(Color.FromName(DirectCast(cboTLMauMach.Items(e.Index), String)))
        e.Graphics.DrawRectangle(Pens.Black, e.Bounds.Left + 2, e.Bounds.Top + 2, 30, e.Bounds.Height - 5)
        e.Graphics.FillRectangle(brMau, e.Bounds.Left + 3, e.Bounds.Top + 3, 29, e.Bounds.Height - 6)
        brMau.Dispose()
        e.Graphics.DrawString(DirectCast(cboTLMauMach.Items(e.Index), String), cboTLMauMach.Font, Brushes.Black, 35.0F, e.Bounds.Top + 2)
        e.DrawFocusRectangle()
    End Sub

    Private Sub tabNhapLieu_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabNhapLieu.SelectedIndexChanged
        ' Switching tabs puts the caret in the first input of the chosen tab.
        Select Case tabNhapLieu.SelectedTab.Name
            Case tpChiSo.Name
                Me.ActiveControl = txtMachT
            Case tpTheoDoi.Name
                Me.ActiveControl = txtMangLoc
        End Select
    End Sub

    ''' <summary>
    ''' Signing acts on the current bound row and is ignored while loading, adding or editing.
    ''' </summary>
    Private Sub ptbKySo_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ptbKySo.Click
        If bDangNap_ OrElse bThem_ OrElse bSua_ Then Exit Sub
        If dgvDS.CurrentRow Is Nothing OrElse dgvDS.CurrentRow.DataBoundItem Is Nothing Then Exit Sub
        Dim sDaKy As String = ""
        Dim dongDL As DataRow = CType(dgvDS.CurrentRow.DataBoundItem, DataRowView).Row
        Dim dongMau As DataRow = ModWKySo.KySoMauPhieuTL(KySoPhieu.TheoDoiLocMau)
        If dongDL Is Nothing Then Exit Sub
        Dim thamSo As Object() = ModWKySo.KySoKhoiTaoThamSo(dongDL, dongMau("cotma").ToString())
        If thamSo Is Nothing Then Exit Sub
        Dim khoaKy As New KySoKey(dongMau("spky").ToString(), thamSo)
        ' With Ctrl held, KySoAiLam is called and its sDaKy is written to the row without signing.
        If Control.ModifierKeys = Keys.Control Then
            ModWKySo.KySoAiLam(KySoPhieu.TheoDoiLocMau, khoaKy, sDaKy)
            dongDL("daky") = sDaKy
            ' AcceptChanges keeps the updated daky value from marking the row as an unsaved
            ' change.
            dongDL.AcceptChanges()
        Else
            ' The status icon, row and chart are updated only when KySoXML returns True.
            If ModWKySo.KySoXML(KySoPhieu.TheoDoiLocMau, ucHC.LrMaKCB, khoaKy, sDaKy, True, "") Then
                ModWKySo.KySoTrangThai(ptbKySo, sDaKy)
                dongDL("daky") = sDaKy
                dongDL.AcceptChanges()
                oBitmap_ = VeBieuDo(0, oDtDS_)
            End If
        End If
    End Sub

    Private Sub btnTaiLai_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTaiLai.Click
        If bDangNap_ Then Exit Sub
        LayTheoDoi()
        oBitmap_ = VeBieuDo(0, oDtDS_)
    End Sub

    Private Sub btnTruoc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTruoc.Click
        ' The page size comes from the settings text box. With fewer grid rows than one page,
        ' paging resets and the page label is cleared.
        Dim iSoCot As Integer = CInt(txtTLSoCot.Text)
        If dgvDS.RowCount < iSoCot Then
            lblTrang.Text = ""
            iTrang_ = 0
            iBatDau_ = 0
        Else
            ' Steps back one page, never below row 0. With 7 per page, a start of 14 becomes 7,
            ' and a start of 5 becomes 0.
            If iBatDau_ <= iSoCot Then iBatDau_ = iSoCot
            iBatDau_ -= iSoCot
            oBitmap_ = VeBieuDo(iBatDau_, oDtDS_)
            ' The page shown is iBatDau_ \ iSoCot + 1, e.g. 7 \ 7 + 1 = 2. iTrang_ is not changed
            ' here except by the reset.
            lblTrang.Text = (iBatDau_ \ iSoCot + 1).ToString() & "/" & (iTrang_ + 1).ToString()
        End If
    End Sub

    Private Sub btnSau_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSau.Click
        Dim iSoCot As Integer = CInt(txtTLSoCot.Text)
        If dgvDS.RowCount < iSoCot Then
            lblTrang.Text = ""
            iTrang_ = 0
            iBatDau_ = 0
        Else
            ' The start advances only if the next page still begins inside the table. With 20 rows
            ' and 7 per page it goes 0, 7, 14 and then stays at 14, and the chart is redrawn
            ' either way.
            If iBatDau_ + iSoCot < dgvDS.DataSource.Rows.Count Then
                iBatDau_ += iSoCot
            End If
            oBitmap_ = VeBieuDo(iBatDau_, oDtDS_)
            lblTrang.Text = (iBatDau_ \ iSoCot + 1).ToString() & "/" & (iTrang_ + 1).ToString()
        End If
    End Sub
End Class
