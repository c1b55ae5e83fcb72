' Supplies the keyboard shortcuts, closing result and load-time setup of the room and bed
' assignment form. ProcessCmdKey first lets a uc_NhapNhieuDong stored in the focused TextBox's Tag
' handle the key, then maps function keys to button clicks, F12 to saving the grid format, and
' unmodified Enter and arrow keys to focus movement. Load builds the patient table behind
' txtMaKCB, fills the combo boxes, filters oDtDN_ by the selected department row while bDangNap_
' is True, and ends by calling LayXepPhongGiuong. FormClosing turns bThayDoi_ into OK or Cancel,
' so the caller can tell whether anything changed.
Imports LrSystemCore

Partial Public Class frmXepPhongGiuong
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only reads and writes bCoChiPhi_; the attributes show it in the designer's property grid
    ''' with a default of False.
    ''' </summary>
    <System.ComponentModel.Category("PRIRATEC Properties"),
     System.ComponentModel.Description("Có chi phí từ tính tiền giường tự động (phục vụ nạp lại)?."),
     System.ComponentModel.Browsable(True),
     System.ComponentModel.DefaultValue(False)>
    Public Property PriraTecChiPhi() As Boolean
        'Có chi phí từ tính tiền giường tự động (phục vụ nạp lại)?.
        Get
            Return bCoChiPhi_
        End Get
        Set(value As Boolean)
            bCoChiPhi_ = value
        End Set
    End Property

    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, ByVal keyData As Keys) As Boolean

        ' If the multi-line control reports the key as handled, nothing below runs.
        If TypeOf Me.ActiveControl Is TextBox AndAlso TypeOf Me.ActiveControl.Tag Is uc_NhapNhieuDong Then
            Dim ctrBox As uc_NhapNhieuDong = Me.ActiveControl.Tag
            If ctrBox.ControlProcessCmdKey(msg, keyData) Then
                Return True
            End If
        End If

        ' keyData includes Ctrl, Shift and Alt, so Ctrl+F2 does not match F2 and goes to base
        ' processing.
        Dim keyCode As Keys = keyData

        ' keyData is compared whole, so each case here matches only the bare key, and each returns
        ' True so base processing never sees it too.
        Select Case keyCode

            Case Keys.F2
                btnLuu.PerformClick()
                Return True

            Case Keys.F3
                btnThem.PerformClick()
                Return True

            Case Keys.F4
                btnSua.PerformClick()
                Return True

            Case Keys.F5
                btnTaiLai.PerformClick()
                Return True

            Case Keys.F8
                btnXoa.PerformClick()
                Return True

            Case Keys.F9
                btnInTheoDoi.PerformClick()
                Return True

            Case Keys.F11
                ' On OK, CuaSo.Dich is applied to the form again and Huy is called; the dialog is
                ' disposed whatever the result.
                Dim frmDich As New frmDichThuat(Me, "")
                If frmDich.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                    CuaSo.Dich(Me, "")
                    Huy()
                End If
                frmDich.Dispose()
                Return True

            Case Keys.Escape
                btnThoat.PerformClick()
                Return True

            ' F6, F7 and F10 match but do nothing, so they go on to the checks below and then to
            ' base processing.
            Case Keys.F6, Keys.F7, Keys.F10
        End Select

        Select Case keyCode
            ' Both F12 and Ctrl+F12 save the grid format under the form name joined to the grid
            ' name, the same key that Load reads with LayDinhDangLuoi.
            Case Keys.F12, Keys.Control Or Keys.F12
                ModHieuCom.CapNhatDinhDang(dgvChuyenPhong, oDtPG_, Me.Name & "_" & dgvChuyenPhong.Name, sDinhDang_, 0UI, "dgvc", True)
                Return True
        End Select

        ' Reads the modifiers held right now rather than those in keyData; Enter and the arrows
        ' are handled only when none is held.
        Dim key As Keys = Control.ModifierKeys
        Select Case key
            Case Keys.None
                If keyCode = Keys.Enter Then
                    If Me.ActiveControl Is txtMaKCB Then
                        ' Runs the code check directly with Cancel preset to True, then selects
                        ' the text for the next entry; there is no Return, so Enter still reaches
                        ' base processing.
                        txtMaKCB_Validating(txtMaKCB, New System.ComponentModel.CancelEventArgs(True))
                        txtMaKCB.SelectAll()

                    ElseIf Not TypeOf Me.ActiveControl Is Button Then
                        ' Enter acts as Tab except on buttons, where it is left to base processing
                        ' so the button still clicks.
                        Me.ProcessDialogKey(Keys.Tab)
                        Return True
                    End If
                End If

                Dim ctrl As Object
                If keyCode = Keys.Right Then
                    ctrl = Me.ActiveControl
                    ' ctrl is Object, so the Selection members are late-bound; the type test is
                    ' exact, so any other TextBox subclass takes the Case Else branch.
                    Select Case ctrl.GetType()
                        Case GetType(TextBox), GetType(LrTextBox)
                            ' Right leaves the box only when the caret is at the end with nothing
                            ' selected; a selection of start 2 and length 3 instead puts the caret
                            ' at 5.
                            If ctrl.SelectionStart = ctrl.Text.Length AndAlso ctrl.SelectionLength = 0 Then
                                Me.ProcessDialogKey(Keys.Tab)
                            ElseIf ctrl.SelectionLength <> 0 Then
                                ctrl.SelectionStart = ctrl.SelectionStart + ctrl.SelectionLength
                                ctrl.SelectionLength = 0
                            Else
                                ' No selection and not at the end: the caret moves one character
                                ' to the right.
                                ctrl.SelectionStart += 1
                            End If
                        Case Else
                            Me.ProcessDialogKey(Keys.Tab)
                    End Select
                    Return True

                ElseIf keyCode = Keys.Left Then
                    ctrl = Me.ActiveControl
                    Select Case ctrl.GetType()
                        Case GetType(TextBox), GetType(LrTextBox)
                            ' Mirrors Right: Shift+Tab moves focus back only from position 0 with
                            ' nothing selected.
                            If ctrl.SelectionStart = 0 AndAlso ctrl.SelectionLength = 0 Then
                                Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)
                            ElseIf ctrl.SelectionLength <> 0 Then
                                ' Unlike Right, a selection of start 2 and length 3 puts the caret
                                ' at 1, one before the selection.
                                ctrl.SelectionStart = Math.Max(0, ctrl.SelectionStart - 1)
                                ctrl.SelectionLength = 0
                            Else
                                ctrl.SelectionStart = Math.Max(0, ctrl.SelectionStart - 1)
                            End If
                        Case Else
                            Me.ProcessDialogKey(Keys.Shift Or Keys.Tab)
                    End Select
                    Return True

                End If

        End Select


        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub frmXepPhongGiuong_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Whatever way the form closes, DialogResult is OK only if bThayDoi_ is set.
        Me.DialogResult = If(bThayDoi_, Windows.Forms.DialogResult.OK, Windows.Forms.DialogResult.Cancel)
    End Sub

    Private Sub frmXepPhongGiuong_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Set before the design-mode check, so this runs even in the designer.
        panDungDieuTri.Visible = ModThietLap.bDungDieuTri

        If ModSystem.CheDoThietKe() Then
            Return
        End If

        Me.Icon = PhienBan.IcoLogo(PhienBan.iDoiTac)

        pnTieuDe1.BackColor = cColorTitle_ : lblTieuDe1.ForeColor = cColorTextTitle_
        pnTieuDe2.BackColor = cColorTitle_ : lblTieuDe2.ForeColor = cColorTextTitle_
        pnTieuDe3.BackColor = cColorTitle_ : lblTieuDe3.ForeColor = cColorTextTitle_
        lblTrangThai.BackColor = cColorTitle_

        CuaSo.Dich(Me, "")

        oDtBN_ = New DataTable : With oDtBN_
            .Columns.Add("ct", GetType(Integer))
            .Columns.Add("makcb", GetType(String))
            .Columns.Add("hoten", GetType(String))
            .Columns.Add("tenphai", GetType(String))
            .Columns.Add("madoituong", GetType(Integer))
            .Columns.Add("matuyendangky", GetType(Integer))
            .Columns.Add("ngaydk", GetType(Date))
            ' makcb is the primary key, so adding a second row with the same code fails with a
            ' constraint error.
            .PrimaryKey = New DataColumn() {.Columns("makcb")}
        End With
        txtMaKCB.LrDuLieu = oDtBN_

        Dim oDtNG As DataTable = ModHieuSys.TaoBangNguon(",Bệnh nhân,Thân nhân", "chon,ma,ten", ",", True, False)
        cboBenhNhan.DisplayMember = "ten" : cboBenhNhan.ValueMember = "ma"
        cboBenhNhan.DataSource = oDtNG
        ' Index 1 selects the second row of the source table built just above.
        cboBenhNhan.SelectedIndex(LrSystemCore.LrComboBoxChangedType.ToanPhan) = 1

        ' The registry value, "1" by default, goes straight into the IN list, giving "machuyenmon
        ' IN (1)".
        Dim sCmbNV As String = ModRegedit.GetRegedit("MaChuyenMon", "BacSy", "1") : txtMaNv.LrKhoaBoSung = sCmbNV : txtMaNv.LrDieuKienLoc = "machuyenmon IN (" & sCmbNV & ")"

        txtMaHh.LrKhoaBoSung = CStr(enHangMuc.Giuong) : txtMaHh.LrCauLenhThamSo = CStr(enHangMuc.Giuong)
        'Chỉ hiện đầu nhắc khi có thân nhân
        lblMaHh.LrHienDauNhac = bSytaNix_ OrElse ModThietLap.iCamKeYLenhChuaKeGiuong_ <> 0

        ModHieuCom.LayDinhDangLuoi(Me.Name & "_" & dgvChuyenPhong.Name, sDinhDang_)

        lblAiLam.TabStop = False : lblAiLam.Tag = "" : TrangThaiDieuKhien(True) : NutBam("1222223")
        ' Here the default CancelEventArgs is used, with Cancel False.
        txtMaKCB_Validating(txtMaKCB, New System.ComponentModel.CancelEventArgs)

        bDangNap_ = True

        cboKhoaXepGiuong.SelectedValue = iMaDieuTri_
        ' A department code not found in the list falls back to the first item.
        If cboKhoaXepGiuong.SelectedValue = Nothing Then cboKhoaXepGiuong.SelectedIndex(LrSystemCore.LrComboBoxChangedType.ToanPhan) = 0

        ' With no selected row, "1 = 2" hides every row; with makk 5 and an empty madieutri the
        ' filter becomes "1 = 1 AND (makk IS NULL OR makk = 5)", and rows with NULL in a column
        ' match any selection.
        Dim sFt As String = "1 = 2"
        Dim dr As DataRow = cboKhoaXepGiuong.SelectedItem
        If dr IsNot Nothing Then
            sFt = "1 = 1"
            If dr("makk").ToString <> "" Then sFt &= " AND (makk IS NULL OR makk = " & dr("makk") & ")"
            If dr("madieutri").ToString <> "" Then sFt &= " AND (madieutri IS NULL OR madieutri = " & dr("madieutri") & ")"
        End If
        oDtDN_.DefaultView.RowFilter = sFt

        ' The combo is bound to the filtered view, so it offers only rows that passed the filter
        ' above.
        cboDonEvrofenXepGiuong.DataSource = oDtDN_.DefaultView
        cboDonEvrofenXepGiuong.SelectedValue = iMaDieuTriDN_
        If cboDonEvrofenXepGiuong.SelectedValue = Nothing Then cboDonEvrofenXepGiuong.SelectedIndex(LrSystemCore.LrComboBoxChangedType.ToanPhan) = 0

        bDangNap_ = False

        LayXepPhongGiuong()
    End Sub

    Private Sub frmXepPhongGiuong_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ' bThongBao_ is cleared only around the automatic click of btnThem and then restored.
        If ModThietLap.bToiGianThaoTac_ Then bThongBao_ = False : btnThem.PerformClick() : bThongBao_ = True
        btnSaoChep.Visible = ModThietLap.bDungDieuTri
    End Sub
End Class
