' Automated entry points that open a new slip, prefill it from caller arguments and settings, may
' press the save button themselves, and then close, hide or reveal the form depending on the
' result. Each method follows the same order: ThemPhieu starts the slip and may report a message
' in strMsg, the header panels and most buttons are hidden, and the date, reason and note are
' applied. Then save may be clicked, and a final branch decides the form's fate. Whether save is
' clicked comes from the blLuuLuon argument in two methods and from the fields bLuuLuonKhiTdThuChi
' or iTdChiTienCom in the others. The final branch treats the case where saving was requested and
' AccessFlag is AccessFlags.AddSubDetail apart from all other cases.
Imports CommonPrint
Imports LrComponents.Formats
Imports LrConnectData
Imports LrEnums
Imports LrHelperCore
Imports LrHelpers
Imports LrHelpersKySo
Imports LrPhieuKham
Imports LrQuyen
Imports LrSystem.LrSystemSoanTrang
Imports LrSystem30
Imports LrSystemCore
Imports ThuChi.BaoHiemYTe.HSTT
Imports ThuChi.ChiPhi.THuoc.PhienBan48.ToaThuoc
Imports ThuChi.HDDT
Imports ThuChi.VatTu

Partial Public Class frmThuChi
    Inherits Form

#Region "Tự động thu chi"

    ''' <summary>
    ''' Tự động mở form nhập và bắt buộc khách phải chi thêm. Lưu toa và chuyển trạng thái sang view
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <remarks></remarks>
    Public Overridable Sub TuDongChiThuocThem_CV(strData As Dictionary(Of String, Object), hideForm As Boolean, ByVal blLuuLuon As frmThuChi.LuuLuons, ByVal intLyDo As Integer, ByVal dateNgayDem As Date, ByVal strLuuY As String, ByVal bCoHienCanhBao As Boolean)
        ' Carries the outcome through the method: ThemPhieu's message, the empty-list message, or
        ' the "$$$$" marker for a save that did not reach view mode. The final branch reads it.
        Dim strMsg As String
        Dim _HasShow As Boolean

        btnLuu.Margin = New Padding(0, 3, 3, 3)
        ThemPhieu(False, strMsg)

        ' Every control in fpnButons is hidden first and the listed buttons are made visible
        ' afterwards, so any of them inside fpnButons reappear; swapping the two calls would leave
        ' them hidden.
        SetPropertySameValue("Visible", False, pnlThongTin, pnlLine2Header, btnHoaDonDT, pnlTimPhieu, fpnButons.Controls)
        SetPropertySameValue("Visible", True, btnLuu, btnInChiPhi, btnInPhieu, btnInHoaDon, btnThoat)

        uctHanhChinh.ReadOnly = True '20170102
        ' Prefilling and automatic collection run only when ThemPhieu reported nothing.
        If IsNullOrEmpty(strMsg) Then
            If Not IsNullOrEmpty(dateNgayDem) Then uctNgayLap.Value = dateNgayDem
            ' Int32.MinValue is the sentinel for "no reason given".
            If intLyDo <> Int32.MinValue Then txtLyDoTK.SelectedValue = intLyDo
            ' A non-empty note overwrites the text of the same reason box, so it replaces the
            ' selected reason's display text.
            If Not IsNullOrEmpty(strLuuY) Then txtLyDoTK.Text = strLuuY
            If strData IsNot Nothing Then
                If strData.ContainsKey(AddParamKeys.MaHinhThucTT) Then

                    txtHtThToan.SelectedValue = strData(AddParamKeys.MaHinhThucTT)
                End If
                ' DsMaThanhToanCT lists the mathanhtoanct ids whose grid rows are to be ticked for
                ' collection.
                If strData.ContainsKey(AddParamKeys.DsMaThanhToanCT) Then

                    ThuTcChiPhi(False, Nothing)

                    Dim mathanhtoanctSnCapNhatThuBN As Long() = Nothing
                    Dim value = strData(AddParamKeys.DsMaThanhToanCT)
                    ' The value is either a comma-separated string or an object assigned straight
                    ' to Long(). For example "12, 15,,12" loses its spaces, drops the empty entry
                    ' and the repeated 12, giving {12, 15}; a non-numeric piece makes CLng throw.
                    If GetType(String).IsAssignableFrom(value.GetType()) Then
                        'Mảng đơn giản
                        Dim value2 As String = value.ToString.Replace(" ", "")
                        mathanhtoanctSnCapNhatThuBN = value2.Split({","}, StringSplitOptions.RemoveEmptyEntries).Select(Function(x) CLng(x)).Distinct.ToArray
                    Else
                        mathanhtoanctSnCapNhatThuBN = value

                    End If
                    ' An empty list sets the message, but the code below still runs. With an empty
                    ' set no row matches, and the message later blocks the save and picks the
                    ' message-box branch.
                    If mathanhtoanctSnCapNhatThuBN.Count = 0 Then
                        strMsg = "Không có mathanhtoanct nào được truyền vào để thu."
                    End If
                    Dim dicMathanhtoanct = New HashSet(Of Long)(mathanhtoanctSnCapNhatThuBN)
                    ' Only content rows of grgChiTiet whose mathanhtoanct is in the set are
                    ' touched; the HashSet keeps each lookup constant-time.
                    Dim rowsToThuBn = SrcChiTiet.AsEnumerable.Where(Function(r) grgChiTiet.IsContentRow(r)).Where(Function(r) dicMathanhtoanct.Contains(CLng(r("mathanhtoanct")))).ToArray
                    ' Source-change handling is suppressed for the bulk edit and switched back
                    ' afterwards only if it was off on entry, so a caller that had already
                    ' suppressed it keeps that state.
                    Dim bChanging As Boolean = grgChiTiet.IgnoreSourceChanging
                    If Not bChanging Then grgChiTiet.IgnoreSourceChanging = True
                    Dim bIsUpdatedRow As Boolean = False
                    For Each r In rowsToThuBn

                        ' Rows that ChkCoTheThaoTac rejects keep their current ticks.
                        If Not ChkCoTheThaoTac(r) Then Continue For

                        bIsUpdatedRow = False
                        'CHECK khi nào thì thu bn
                        If (ModPrirenorSys.IsDBNull(r("tienbn"), 0) <> 0) AndAlso (iCpThuChiPhi0Dong = ModEnumCapNhatThuChiPhi0Dong.MacDinhLa_Thu_Tat_Ca_Dong_Chi_phi Or (iCpThuChiPhi0Dong = ModEnumCapNhatThuChiPhi0Dong.YeuCauCheckDauSaoThanhToanTruocKhiChi AndAlso (chkSauThanhToan.Checked OrElse CBool(r("dathubn"))))) Then
                            r("thubn") = True
                            bIsUpdatedRow = True
                        End If
                        If ModPrirenorSys.IsDBNull(r("tiench"), 0) <> 0 Then
                            r("thuch") = True
                            bIsUpdatedRow = True
                        End If
                        ' A row with zero or DBNull tiendc is still ticked when cotiendc is true;
                        ' DBNull cotiendc counts as False.
                        If ModPrirenorSys.IsDBNull(r("tiendc"), 0) <> 0 OrElse ModPrirenorSys.IsDBNull(r("cotiendc"), False) Then
                            r("thudc") = True
                            bIsUpdatedRow = True
                        End If
                        ' CongTongTien runs at most once per row, and only when at least one tick
                        ' was set.
                        If bIsUpdatedRow Then CongTongTien(r)
                    Next r
                    ' Tick states and totals are refreshed once after the loop instead of per row,
                    ' then the grid redraws.
                    UpdateChkState()

                    UpdateTongTien(True)
                    grgChiTiet.UpdateContent()

                    If Not bChanging Then grgChiTiet.IgnoreSourceChanging = False
                End If
            End If

            ' _flgKhongNapLaiDlTruocLuu is raised just before the programmatic save click and
            ' lowered again in the final branches. If the form is still not in view mode after the
            ' click, the save did not finish, and "$$$$" marks that case.
            If IsNullOrEmpty(strMsg) AndAlso blLuuLuon = frmThuChi.LuuLuons.Co Then

                _flgKhongNapLaiDlTruocLuu = True
                btnLuu.PerformClick()
                If Not IsViewMode Then strMsg = "$$$$"

            End If
        End If

        btnLuu.Focus()
        ' An exact "$$$$" reveals the form so the user can finish. A message beginning with "$$$$"
        ' hides or closes the form and shows the remaining text only if bCoHienCanhBao. An empty
        ' message means success and hides or closes the form. Any other message reveals the form
        ' and shows the message.
        If blLuuLuon = frmThuChi.LuuLuons.Co AndAlso AccessFlag = AccessFlags.AddSubDetail Then
            If strMsg = "$$$$" Then

                _flgKhongNapLaiDlTruocLuu = False
                ' The form is moved to the owner's location before CenterToScreen, then Opacity 1
                ' makes it fully visible; the same reveal sequence recurs in every branch below.
                If Me.Owner IsNot Nothing Then Me.Location = Me.Owner.Location
                Me.CenterToScreen()
                Me.Opacity = 1
                If Not hideForm Then LrSystemCore.ModPrirenorSys.SetCursor(Nothing)


                _HasShow = False
                strMsg = String.Empty
            ElseIf strMsg.IndexOf("$$$$") = 0 Then
                If hideForm Then Me.Hide() Else Me.Close()

                _HasShow = False
                If Not hideForm Then LrSystemCore.ModPrirenorSys.SetCursor(Nothing)
                If bCoHienCanhBao Then ModMsgBox.MsgBox(Replace(strMsg, "$$$$", String.Empty), "Tự động thu", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                strMsg = ""
            ElseIf IsNullOrEmpty(strMsg) Then
                If hideForm Then Me.Hide() Else Me.Close()
            Else
                _flgKhongNapLaiDlTruocLuu = False
                If Me.Owner IsNot Nothing Then Me.Location = Me.Owner.Location
                Me.CenterToScreen()
                Me.Opacity = 1
                If Not hideForm Then LrSystemCore.ModPrirenorSys.SetCursor(Nothing)

                ModMsgBox.MsgBox(strMsg, "Tự động thu", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)

            End If
        Else
            ' Outside auto-save in AddSubDetail mode, only a "$$$$"-prefixed message hides or
            ' closes the form. An exact marker, an empty message or any other text leaves the form
            ' revealed, with no message box.
            If strMsg = "$$$$" Then
                _flgKhongNapLaiDlTruocLuu = False
                If Me.Owner IsNot Nothing Then Me.Location = Me.Owner.Location
                Me.CenterToScreen()
                Me.Opacity = 1
                If Not hideForm Then LrSystemCore.ModPrirenorSys.SetCursor(Nothing)

                _HasShow = False
                strMsg = String.Empty
            ElseIf strMsg.IndexOf("$$$$") = 0 Then
                If hideForm Then Me.Hide() Else Me.Close()

                _HasShow = False
                If Not hideForm Then LrSystemCore.ModPrirenorSys.SetCursor(Nothing)
                If bCoHienCanhBao Then ModMsgBox.MsgBox(Replace(strMsg, "$$$$", String.Empty), "Tự động thu", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
                strMsg = ""
            Else
                _flgKhongNapLaiDlTruocLuu = False
                If Me.Owner IsNot Nothing Then Me.Location = Me.Owner.Location
                Me.CenterToScreen()
                Me.Opacity = 1
                If Not hideForm Then LrSystemCore.ModPrirenorSys.SetCursor(Nothing)

            End If
        End If
    End Sub


    ''' <summary>
    ''' Cứ thế mà lưu và hiện thị rồi thôi
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <remarks></remarks>
    Public Sub TuDongChiTraLaiVaoTaiKhoan(strData As Dictionary(Of String, Object), blLuuLuon As frmThuChi.LuuLuons, ByVal intLyDo As Integer, ByVal dateNgayDem As Date, ByVal strLuuY As String, Optional ByVal hideForm As Boolean = False)
        Dim strMsg As String

        btnLuu.Margin = New Padding(0, 3, 3, 3)
        ThemPhieu(False, strMsg)
        chkChiHoanUng.Checked = False

        ' The slip amount is tongclpnop from the first row of _tbTienBN with its sign flipped, so
        ' -250000 becomes 250000. The table must hold a row, or Rows(0) throws.
        TienPhieu = -1 * _tbTienBN.Rows(0).Item("tongclpnop")

        SetTienBangSo(TienPhieu)
        ' The tooltip carries the text SetTienBangSo just put into txtTienBangSo.
        ToolTip.SetToolTip(txtTienBangSo, txtTienBangSo.Text)

        SetPropertySameValue("Visible", False, pnlThongTin, pnlLine2Header, btnHoaDonDT, pnlTimPhieu, fpnButons.Controls)
        SetPropertySameValue("Visible", True, btnLuu, btnInChiPhi, btnInPhieu, btnThoat)
        uctHanhChinh.ReadOnly = True '20170102

        If IsNullOrEmpty(strMsg) Then
            If Not IsNullOrEmpty(dateNgayDem) Then uctNgayLap.Value = dateNgayDem
            If intLyDo <> Int32.MinValue Then txtLyDoTK.SelectedValue = intLyDo
            If Not IsNullOrEmpty(strLuuY) Then txtLyDoTK.Text = strLuuY

            ' The payment method is set only when strData exists and contains the MaHinhThucTT
            ' key.
            If Not (strData Is Nothing OrElse Not strData.Keys.Contains(AddParamKeys.MaHinhThucTT)) Then

                txtHtThToan.SelectedValue = strData(AddParamKeys.MaHinhThucTT)
            End If

            ' Unlike TuDongChiThuocThem_CV, no flag is raised and no marker is set around this
            ' save click.
            If blLuuLuon = frmThuChi.LuuLuons.Co Then

                btnLuu.PerformClick()
            End If
        End If
        If blLuuLuon = frmThuChi.LuuLuons.Co AndAlso AccessFlag = AccessFlags.AddSubDetail Then
            ' strMsg here holds only what ThemPhieu returned. The save click counts as done only
            ' when it left the form in view mode.
            If IsNullOrEmpty(strMsg) AndAlso IsViewMode Then
                If hideForm Then Me.Hide() Else Me.Close()
            Else
                ' A failed save click with no ThemPhieu message reveals the form silently; a
                ' message box appears only when strMsg has text.
                If Not (Me.Owner Is Nothing) Then
                    Me.Location = Me.Owner.Location
                End If
                Me.CenterToScreen()
                Me.Opacity = 1
                If Not IsNullOrEmpty(strMsg) Then ModMsgBox.MsgBox(strMsg, "Tự động chi trả lại", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        Else
            ' Without auto-save in AddSubDetail mode the form is always revealed for the user.
            If Not (Me.Owner Is Nothing) Then
                Me.Location = Me.Owner.Location
            End If
            Me.CenterToScreen()
            Me.Opacity = 1
        End If
    End Sub
    ''' <summary>
    ''' Cứ thế mà lưu và hiện thị rồi thôi
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <remarks></remarks>
    Public Sub TuDongChiTraLai(strData As Dictionary(Of String, Object), blLuuLuon As frmThuChi.LuuLuons, ByVal intLyDo As Integer, ByVal dateNgayDem As Date, ByVal strLuuY As String)
        Dim strMsg As String

        btnLuu.Margin = New Padding(0, 3, 3, 3)
        ThemPhieu(False, strMsg)
        ' The tick is applied even when ThemPhieu reported a message.
        chkChiTraLai.Checked = True 'Chi trả lại 

        SetPropertySameValue("Visible", False, pnlThongTin, pnlLine2Header, btnHoaDonDT, pnlTimPhieu, fpnButons.Controls)
        SetPropertySameValue("Visible", True, btnLuu, btnInChiPhi, btnInPhieu, btnThoat)
        uctHanhChinh.ReadOnly = True '20170102

        If IsNullOrEmpty(strMsg) Then
            If Not IsNullOrEmpty(dateNgayDem) Then uctNgayLap.Value = dateNgayDem
            If intLyDo <> Int32.MinValue Then txtLyDoTK.SelectedValue = intLyDo
            If Not IsNullOrEmpty(strLuuY) Then txtLyDoTK.Text = strLuuY

            ' Saving here follows the bLuuLuonKhiTdThuChi field rather than blLuuLuon; only the
            ' value 1 clicks save.
            If bLuuLuonKhiTdThuChi = 1 Then

                btnLuu.PerformClick()
            End If
        End If
        ' Values 3 and 4 also reach the closing branch with no save click here, so the form closes
        ' whenever ThemPhieu reported nothing. IsViewMode is not consulted, and Close is always
        ' used.
        If (bLuuLuonKhiTdThuChi = 1 OrElse
            bLuuLuonKhiTdThuChi = 3 OrElse
                bLuuLuonKhiTdThuChi = 4) AndAlso
            AccessFlag = AccessFlags.AddSubDetail Then
            If IsNullOrEmpty(strMsg) Then
                Me.Close()
            Else
                If Not (Me.Owner Is Nothing) Then
                    Me.Location = Me.Owner.Location
                End If
                Me.CenterToScreen()
                Me.Opacity = 1
                ModMsgBox.MsgBox(strMsg, "Tự động chi trả lại", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        Else
            If Not (Me.Owner Is Nothing) Then
                Me.Location = Me.Owner.Location
            End If
            Me.CenterToScreen()
            Me.Opacity = 1
        End If
    End Sub
    ''' <summary>
    ''' Cứ thế mà lưu và hiện thị rồi thôi
    ''' </summary>
    ''' <param name="strData"></param>
    ''' <remarks></remarks>
    Public Overridable Sub TuDongChiTienCom(strData As Dictionary(Of String, Object), blLuuLuon As frmThuChi.LuuLuons, ByVal intLyDo As Integer, ByVal dateNgayDem As Date, ByVal strLuuY As String)
        Dim strMsg As String

        btnLuu.Margin = New Padding(0, 3, 3, 3)
        ' _loaiPhieuTdSinh is set before ThemPhieu so the value is already in place while the new
        ' slip is created.
        _loaiPhieuTdSinh = 1
        ThemPhieu(False, strMsg)
        chkChiTienCom.Checked = True 'Chi tiền cơm

        SetPropertySameValue("Visible", False, pnlThongTin, pnlLine2Header, btnHoaDonDT, pnlTimPhieu, fpnButons.Controls)
        SetPropertySameValue("Visible", True, btnLuu, btnInChiPhi, btnInPhieu, btnThoat)
        uctHanhChinh.ReadOnly = True '20170102

        If IsNullOrEmpty(strMsg) Then
            If Not IsNullOrEmpty(dateNgayDem) Then uctNgayLap.Value = dateNgayDem
            If intLyDo <> Int32.MinValue Then txtLyDoTK.SelectedValue = intLyDo
            If Not IsNullOrEmpty(strLuuY) Then txtLyDoTK.Text = strLuuY

            ' iTdChiTienCom = 1 both triggers the save and enables closing; any other value leaves
            ' the form revealed without a message.
            If iTdChiTienCom = 1 Then
                btnLuu.PerformClick()
            End If
        End If
        If iTdChiTienCom = 1 AndAlso AccessFlag = AccessFlags.AddSubDetail Then
            If IsNullOrEmpty(strMsg) Then
                Me.Close()
            Else
                If Not (Me.Owner Is Nothing) Then
                    Me.Location = Me.Owner.Location
                End If
                Me.CenterToScreen()
                Me.Opacity = 1
                ModMsgBox.MsgBox(strMsg, "Tự động chi tiền cơm", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        Else
            If Not (Me.Owner Is Nothing) Then
                Me.Location = Me.Owner.Location
            End If
            Me.CenterToScreen()
            Me.Opacity = 1
        End If

    End Sub

    ''' <summary>
    ''' Cứ thế mà lưu và hiện thị rồi thôi
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub TuDongThuChiTienHoanUng(blLuuLuon As frmThuChi.LuuLuons, ByVal intLyDo As Integer, ByVal dateNgayDem As Date, ByVal strLuuY As String, Optional ByVal fnSoTien As Decimal = 0)
        Dim strMsg As String

        btnLuu.Margin = New Padding(0, 3, 3, 3)
        ThemPhieu(False, strMsg)
        ' Same tick as in TuDongChiTraLai, applied even when ThemPhieu reported a message.
        chkChiTraLai.Checked = True

        SetPropertySameValue("Visible", False, pnlThongTin, pnlLine2Header, btnHoaDonDT, pnlTimPhieu, fpnButons.Controls)
        SetPropertySameValue("Visible", True, btnLuu, btnInChiPhi, btnInPhieu, btnThoat)
        uctHanhChinh.ReadOnly = True '20170102

        If IsNullOrEmpty(strMsg) Then
            If Not IsNullOrEmpty(dateNgayDem) Then uctNgayLap.Value = dateNgayDem
            If intLyDo <> Int32.MinValue Then txtLyDoTK.SelectedValue = intLyDo
            If Not IsNullOrEmpty(strLuuY) Then txtLyDoTK.Text = strLuuY
            ' CStr formats fnSoTien with the current culture's decimal separator; the default 0
            ' enters "0".
            txtTienBangSo.Text = CStr(fnSoTien)

            If bLuuLuonKhiTdThuChi = 1 Then

                btnLuu.PerformClick()
            End If
        End If
        ' Same gating as TuDongChiTraLai: only 1 clicks save, while 1, 3 or 4 with AddSubDetail
        ' close the form when ThemPhieu reported nothing and otherwise reveal it with the message.
        If (bLuuLuonKhiTdThuChi = 1 OrElse
            bLuuLuonKhiTdThuChi = 3 OrElse
                bLuuLuonKhiTdThuChi = 4) AndAlso
            AccessFlag = AccessFlags.AddSubDetail Then

            If IsNullOrEmpty(strMsg) Then
                Me.Close()
            Else
                If Not (Me.Owner Is Nothing) Then
                    Me.Location = Me.Owner.Location
                End If
                Me.CenterToScreen()
                Me.Opacity = 1
                ModMsgBox.MsgBox(strMsg, "Tự động chi trả lại", MessageBoxButtons.OK, MessageBoxIcon.Hand, MessageBoxDefaultButton.Button1, Nothing, 0)
            End If
        Else
            ' Any other setting leaves the slip open and visible for the user to review and save
            ' by hand.
            If Not (Me.Owner Is Nothing) Then
                Me.Location = Me.Owner.Location
            End If
            Me.CenterToScreen()
            Me.Opacity = 1
        End If

    End Sub
#End Region

End Class
