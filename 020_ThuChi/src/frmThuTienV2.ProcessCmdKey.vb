' Handles the cashier form's keyboard shortcuts, loads a patient from a scanned or typed
' examination code, and ticks or unticks charge rows in bulk. ProcessCmdKey finds the innermost
' focused control and tries each handler in a fixed order: barcode scan, the uctHanhChinh panel,
' text-box Enter/Escape, mode-specific shortcuts, numeric input, cursor movement, then the base
' form. NapBenhNhan forces invoice-entry mode and loads status data, then detail data, with
' _flgIgnore raised. The ThuTc routines walk SrcChiTiet or one grid group, set the row flags, add
' to the totals through CongTongTien, and redraw grgChiTiet with IgnoreSourceChanging raised.
Imports System.ComponentModel
Imports LrEnums
Imports LrEnums.CauHinh
Imports LrHelperCore
Imports LrHelperCore.ModLinhHel
Imports LrSystemCore
Imports LrSystemCore.ModDiChuyenConTro
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModKeyEvent
Imports LrSystemCore.ModSystem

Partial Public Class frmThuTienV2
    Inherits Form

#Region "Variables"

#End Region

#Region "Events Handle"



    Protected Overrides Function ProcessCmdKey(ByRef msg As Message, keyData As Keys) As Boolean
        ' _flgCmdKey is raised only while uctHanhChinh.DoProcessCmdKey runs, so a key that comes
        ' back here during that call returns False instead of being handled twice.
        If _flgCmdKey Then Return False
        Dim oControl As Object = ActiveControl
        ' Nested containers also expose ActiveControl, so the loop uses late binding to reach the
        ' control that really has focus. The shortcut and NhapSo checks below compare against that
        ' control.
        While oControl IsNot Nothing AndAlso oControl.GetType.GetProperty("ActiveControl") IsNot Nothing
            oControl = oControl.ActiveControl
        End While
        If IsViewMode AndAlso keyData = (Keys.Shift Or Keys.Control Or Keys.R) Then  'Nạp lại DL
            ReLoad()
            Return True
        End If
        ' A result of "-1" swallows the key with no action. Any other non-empty result is taken as
        ' a complete examination code: the buffer is cleared, the patient is loaded and focus
        ' moves to the admin panel.
        Dim maKcbQuet As String = getMaKCBfromBarcode(keyData, sMakcbBarcode_)
        If "-1" = maKcbQuet Then Return True
        If maKcbQuet <> "" AndAlso maKcbQuet <> "-1" Then
            Console.WriteLine("Quét Barcode: " & maKcbQuet)
            sMakcbBarcode_ = ""
            NapBenhNhan(maKcbQuet)
            uctHanhChinh.Focus()
            Return True
        End If

        ' The earlier flag value is kept so the flag is cleared only by the call that set it,
        ' whether or not the panel handles the key.
        Dim flgCmd As Boolean = _flgCmdKey
        If Not flgCmd Then _flgCmdKey = True
        If uctHanhChinh.DoProcessCmdKey(msg, keyData) Then
            If Not flgCmd Then _flgCmdKey = False
            Return True
        End If
        If Not flgCmd Then _flgCmdKey = False

        Select Case keyData
            ' These boxes receive Enter/Escape before the shortcut table below, where Escape
            ' clicks btnThoat. If their handler sets Handled, processing stops here.
            Case Keys.Escape, Keys.Enter
                Dim e As New KeyEventArgs(keyData)
                If oControl Is txtSoPhieu Then
                    txtSoPhieu_KeyDown(txtSoPhieu, e)
                ElseIf oControl Is txtSoHoaDon Then
                    txtSoHoaDon_KeyDown(txtSoHoaDon, e)
                End If
                If e.Handled Then Return True
        End Select

        ' Ctrl+Shift+P only re-enables the three print buttons, and only when bTaiKhoanPhanMem_ is
        ' set. It does not return, so the key still reaches the numeric-input, navigation and base
        ' handling below.
        If (keyData = (Keys.Shift Or Keys.Control Or Keys.P)) AndAlso bTaiKhoanPhanMem_ Then
            SetPropertySameValue("Enabled", True, btnInChiPhi, btnInHoaDon, btnInPhieu)
        ElseIf keyData = (Keys.Control Or Keys.E) Then   'Điều chỉnh tổng
            btnDieuChinhTong.PerformClick()
            Return True
        ElseIf keyData = (Keys.Control Or Keys.F) Then   'Lọc CLS theo thông tin BN
            btnLoc.PerformClick()
            Return True
        ElseIf IsViewMode Then 'Đang Xem
            ' keyData carries its modifiers, so each Case is an exact match. For example, F9
            ' prints the receipt while Ctrl+F9, Shift+F9 and Alt+F9 each go to a different button.
            Select Case keyData
                Case Keys.Escape                        'thoat
                    btnThoat.PerformClick() : Return True

                Case Keys.F8, Keys.Delete Or Keys.Control                   'xoa phieu
                    btnXoa.PerformClick() : Return True

                Case Keys.F3, Keys.N Or Keys.Control                    'them phieu
                    btnThem.PerformClick() : Return True

                Case Keys.F4, Keys.M Or Keys.Control                    'sua phieu
                    btnSua.PerformClick() : Return True

                Case Keys.F6, Keys.H Or Keys.Control
                    btnHoaDonDT.PerformClick() : Return True

                Case Keys.F12                           'thanh toan
                    btnThanhToan.PerformClick() : Return True

                Case Keys.F9, Keys.P Or Keys.Control               'Tien Thuoc
                    btnInPhieu.PerformClick() : Return True

                Case Keys.F9 Or Keys.Control               'Chi Phi
                    btnInChiPhi.PerformClick() : Return True

                Case Keys.F10, Keys.F9 Or Keys.Shift                  'HOA DON
                    btnInHoaDon.PerformClick() : Return True

                Case Keys.F9 Or Keys.Alt                  'CLS
                    ' In a one-line If the colon-joined Return belongs to the Then part. When
                    ' btnInCLS is Nothing, Alt+F9 falls through to the handlers below.
                    If btnInCLS IsNot Nothing Then btnInCLS.PerformClick() : Return True

                Case Keys.D4 Or Keys.Control, Keys.NumPad4 Or Keys.Control ' Tinh lâi tiên
                    btnTinhLaiTien.PerformClick() : Return True
                ' Each Ctrl+K opens a new frmThuChi under the same MDI parent. There is no Return,
                ' so the key continues to the later handlers.
                Case Keys.K Or Keys.Control
                    Dim ThuChi As New frmThuChi(LrEnums.GlobalsThuChi.THUNGAN)
                    ThuChi.MdiParent = Me.MdiParent
                    ThuChi.Show()
            End Select
        Else ' Đang Thu Ngân
            If keyData = Keys.Escape Then   'thoat
                btnThoat.PerformClick() : Return True
            ElseIf keyData = Keys.F2 OrElse keyData = (Keys.Control Or Keys.S) Then                  '2.Save
                Dim c As New CancelEventArgs
                If txtTienBangSo.ContainsFocus Then txtTienBangSo_Validating(txtTienBangSo, c)
                If c.Cancel Then Return True
                btnLuu.PerformClick() : Return True
            End If
        End If

        ' Each NhapSo call may handle the key for its listed target controls, given the focused
        ' control. The first one that reports the key handled ends processing.
        If NhapSo(True, True, False, keyData, oControl, dtcTienTheoNguon) Then Return True
        ' The invoice number box takes numeric input only while a receipt is being entered.
        If Not IsViewMode AndAlso NhapSo(False, False, False, keyData, oControl, txtSoHoaDon) Then Return True

        If NhapSo(True, False, False, keyData, oControl, txtTienBangSo, txtTienBnDua) Then Return True
        ' The grid column takes numeric input only while both the grid and the column are shown.
        If dtgChiTiet.Visible AndAlso dtcTienChi.Visible AndAlso NhapSo(True, True, False, keyData, oControl, dtcTienChi) Then Return True

        ' Moving the cursor between controls is tried last, before the default form processing.
        If DiChuyenConTro(keyData, oControl, False, Nothing, Nothing, Nothing, False, True) Then Return True
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

#End Region

#Region "CAC HAM TAM CHI"

    Public Function NapBenhNhan(sMaKCB As String) As Boolean
        ' The wait cursor is restored only if this call set it.
        Dim flgCursor As Boolean = IsWaitCursor()
        If Not flgCursor Then SetCursor(Cursors.WaitCursor)

        Dim msg_ = ""
        ' The mode switch and radio update run with _flgIgnore raised. The flag is reset only if
        ' this call raised it, which keeps an outer caller's setting.
        If _viewMode <> ViewModes.LapPhieu Then
            Dim flgIgn = _flgIgnore : If Not flgIgn Then _flgIgnore = True
            SetViewMode(ViewModes.LapPhieu)
            If Not rbbLapPhieu.Checked Then rbbLapPhieu.Checked = True
            If Not flgIgn Then _flgIgnore = False
        End If

        Dim flgIgnore = _flgIgnore : If Not flgIgnore Then _flgIgnore = True
        ' The Do ... Loop While False body runs once. Exit Do on the first error message jumps to
        ' the cleanup below, so the flag, interface and cursor are still restored.
        Do
            ' The first load fetches only patient status by the given code. The code stored in
            ' StInfo then drives the detail load below.
            DoGetData(sMaKCB, Integer.MinValue, Datas.TrangThaiBN, True, msg_)
            If Not IsNullOrEmpty(msg_) Then Exit Do

            _MaKCB = StInfo.MaKCB
            If Not IsNullOrEmpty(msg_) Then Exit Do

            Dim dts As Datas = Datas.TatCa

            If _viewMode = ViewModes.LapPhieu Then
                dts = Datas.LapPhieu
            ElseIf _viewMode = ViewModes.XemPhieu Then
                dts = Datas.XemPhieu
            End If

            ' In automatic mode the exemption data is always left out. Advance data is also left
            ' out unless MaLoaiTc is ThuTruocVP. In that case ibit is 0, so TamUng stays in dts.
            If _flgTuDong Then
                Dim ibit = If(MaLoaiTc = MaLoaiTCs.ThuTruocVP, 0, Datas.TamUng)
                dts = dts And Not (Datas.MienThu Or ibit)
            End If
            DoGetData(MaKCB, Integer.MinValue, dts, True, msg_)
            If Not IsNullOrEmpty(msg_) Then Exit Do
        Loop While False

        If Not flgIgnore Then _flgIgnore = False

        ' The interface is rebuilt even after a failed load. The error is then shown, and the
        ' result is True only when no message was produced.
        InitInterface()
        If Not flgCursor Then SetCursor(Nothing)
        If Not IsNullOrEmpty(msg_) Then ErrorMessage(msg_, "", True, True)
        Return IsNullOrEmpty(msg_)
    End Function
    Public Sub ReLoad()
        ' Picks the reload data set for the current view mode and forwards it with True.
        Dim dt = If(_viewMode = ViewModes.LapPhieu, Datas.NapLaiLapPhieu, Datas.NapLaiXemPhieu)
        ReLoad(dt, True)
    End Sub

#End Region

#Region "Chu dong"
    ''' <summary>
    ''' Sets thubn to chon on every eligible row of the whole source, or of gr when one is given.
    ''' With update False the checkbox and total refresh is skipped. Try/Finally puts
    ''' IgnoreSourceChanging back even if a row update throws.
    ''' </summary>
    Private Sub ThuTcTienBN(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing, Optional ByVal update As Boolean = True)
        Dim ignore = grgChiTiet.IgnoreSourceChanging : If Not ignore Then grgChiTiet.IgnoreSourceChanging = True
        Try
            Dim rows = If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
            For Each sr As DataRow In rows
                ' Rows refused by ChkCoTheThaoTac are skipped. A row whose tienbn is zero (null
                ' counts as 0) is also skipped when iCpThuChiPhi0Dong is non-zero and either the
                ' setting is CpKhongChi0Dong, chkSauThanhToan is unchecked, or the row's dathubn
                ' is set. When the setting is 0, zero-amount rows are ticked too.
                If Not ChkCoTheThaoTac(sr) Then Continue For
                'Neu CP: khong hien thi cac phieu 0 dong va that su 0 dong
                If IsDBNull(sr("tienbn"), 0) = 0 AndAlso (ModThietLap.iCpThuChiPhi0Dong <> 0 AndAlso (ModThietLap.iCpThuChiPhi0Dong = CauHinhNoiTru.CpKhongChi0Dong OrElse Not chkSauThanhToan.Checked OrElse CBool(sr("dathubn")))) Then Continue For

                sr("thubn") = chon
                CongTongTien(sr)
            Next
            If update Then
                UpdateChkState()
                UpdateTongTien()
            End If
            grgChiTiet.UpdateContent()
        Finally
            If Not ignore Then grgChiTiet.IgnoreSourceChanging = False
        End Try
    End Sub

    ''' <summary>
    ''' Same walk as ThuTcTienBN but for thuch, and rows with zero or null tiench are always
    ''' skipped.
    ''' </summary>
    Private Sub ThuTcTienCh(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing,
                            Optional ByVal update As Boolean = True)
        Dim ignore = grgChiTiet.IgnoreSourceChanging : If Not ignore Then grgChiTiet.IgnoreSourceChanging = True
        Dim rows = If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
        For Each sr As DataRow In rows
            If Not ChkCoTheThaoTac(sr) Then Continue For
            If IsDBNull(sr("tiench"), 0) = 0 Then Continue For
            sr("thuch") = chon
            CongTongTien(sr)
        Next
        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If

        grgChiTiet.UpdateContent()
        If Not ignore Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Same walk for thudc; rows with zero or null tiendc are always skipped.
    ''' </summary>
    Private Sub ThuTcTienDC(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing,
                            Optional ByVal update As Boolean = True)
        Dim ignore = grgChiTiet.IgnoreSourceChanging : If Not ignore Then grgChiTiet.IgnoreSourceChanging = True
        Dim rows = If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
        For Each sr As DataRow In rows
            If Not ChkCoTheThaoTac(sr) Then Continue For
            If IsDBNull(sr("tiendc"), 0) = 0 Then Continue For
            sr("thudc") = chon
            CongTongTien(sr)
        Next
        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If

        grgChiTiet.UpdateContent()
        If Not ignore Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Acts only for BHYT patients, and only on rows whose maloaik is Noi or Ngoai (a null maloaik
    ''' becomes MinValue and is skipped). Every non-zero amount on a row gets its flag set, and
    ''' CongTongTien runs once per changed row.
    ''' </summary>
    Private Sub ThuTcThuocBH(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing,
                             Optional ByVal update As Boolean = True)
        Dim ignore = grgChiTiet.IgnoreSourceChanging : If Not ignore Then grgChiTiet.IgnoreSourceChanging = True
        Dim rows = If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
        For Each sr As DataRow In rows
            If Not ChkCoTheThaoTac(sr) Then Continue For
            If Not StInfo.DoiTuongBHYT OrElse (Not IsDBNull(sr("maloaik"), Integer.MinValue) = LrEnums.MaLoaiKCB.Noi AndAlso Not IsDBNull(sr("maloaik"), Integer.MinValue) = LrEnums.MaLoaiKCB.Ngoai) Then Continue For
            Dim chtu As Boolean = False
            If IsDBNull(sr("tienbn"), 0) <> 0 Then sr("thubn") = chon : chtu = True
            If IsDBNull(sr("tiench"), 0) <> 0 Then sr("thuch") = chon : chtu = True
            If IsDBNull(sr("tiendc"), 0) <> 0 Then sr("thudc") = chon : chtu = True
            If chtu Then CongTongTien(sr)
        Next
        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If

        grgChiTiet.UpdateContent()
        If Not ignore Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' For BHYT patients only rows whose maloaik is Kham are changed. For other patients every
    ''' eligible row is. Flags are set only for non-zero amounts.
    ''' </summary>
    Private Sub ThuTcNgoaiBH(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing,
                             Optional ByVal update As Boolean = True)
        Dim ignore = grgChiTiet.IgnoreSourceChanging : If Not ignore Then grgChiTiet.IgnoreSourceChanging = True
        Dim rows = If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
        For Each sr As DataRow In rows
            If Not ChkCoTheThaoTac(sr) Then Continue For
            If StInfo.DoiTuongBHYT AndAlso Not IsDBNull(sr("maloaik"), Integer.MinValue) = LrEnums.MaLoaiKCB.Kham Then Continue For
            Dim chtu As Boolean = False
            If IsDBNull(sr("tienbn"), 0) <> 0 Then sr("thubn") = chon : chtu = True
            If IsDBNull(sr("tiench"), 0) <> 0 Then sr("thuch") = chon : chtu = True
            If IsDBNull(sr("tiendc"), 0) <> 0 Then sr("thudc") = chon : chtu = True
            If chtu Then CongTongTien(sr)
        Next
        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If

        grgChiTiet.UpdateContent()
        If Not ignore Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Selects the same rows as ThuTcThuocBH but sets only thubn, and only where tienbn is
    ''' non-zero.
    ''' </summary>
    Private Sub ThuTcTienBnPt(Optional ByVal chon As Boolean = True, Optional ByVal gr As GridGroup = Nothing,
                              Optional ByVal update As Boolean = True)
        Dim ignore = grgChiTiet.IgnoreSourceChanging : If Not ignore Then grgChiTiet.IgnoreSourceChanging = True
        Dim rows = If(gr Is Nothing, SrcChiTiet.Rows, gr.TableRows)
        For Each sr As DataRow In rows
            If Not ChkCoTheThaoTac(sr) Then Continue For

            If Not StInfo.DoiTuongBHYT OrElse (Not IsDBNull(sr("maloaik"), Integer.MinValue) = LrEnums.MaLoaiKCB.Noi AndAlso Not IsDBNull(sr("maloaik"), Integer.MinValue) = LrEnums.MaLoaiKCB.Ngoai) Then Continue For
            If IsDBNull(sr("tienbn"), 0) <> 0 Then sr("thubn") = chon : CongTongTien(sr)
        Next
        If update Then
            UpdateChkState()
            UpdateTongTien()
        End If

        grgChiTiet.UpdateContent()
        If Not ignore Then grgChiTiet.IgnoreSourceChanging = False
    End Sub

#End Region

End Class
