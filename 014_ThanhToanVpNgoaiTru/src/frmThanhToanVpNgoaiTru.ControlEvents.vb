' Handles the user-interface events of the outpatient payment form. A patient grid offers a
' per-row button that lists CLS items not yet done, plus status tooltips. Check events on expCheck
' pause grgNhom's reaction to source changes while rows are checked. Checkboxes and radio buttons
' chain the Enabled state of panels and date controls. A link expands the filter header, and an
' auto-run countdown timer takes its interval from typed text and saves its on/off state to an ini
' file. _flgIgnore silences several handlers, and TimeAuto and _tsCount carry the timer interval
' and the running count.
Imports System.ComponentModel
Imports LrComponents
Imports LrComponents.Message
Imports LrConnectData
Imports LrHelpers
Imports LrHelpers.ModBaoCao
Imports LrHelpers.ThemTatCaDmToolStripMenuItem
Imports LrHelperCore
Imports LrHelperCore.LrHelpersThanhToan
Imports LrQuyen
Imports LrSystem
Imports LrSystemCore
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModMsgBox
Imports LrThietLap
Imports ThanhToanVpNgoaiTru.ModChoThanhToan
Imports ThanhToanVpNgoaiTru.AutoThanhToan

Partial Public Class frmThanhToanVpNgoaiTru
    Inherits Form

    ''' <summary>
    ''' Acts only on clicks in dtcXemCLS for real patient rows. The row comes through DefaultViewDS,
    ''' so the grid index maps to the bound view row. sLoi first receives any error from
    ''' "spgetclschualam" (called with the row's makcb), then is reused as the message body.
    ''' </summary>
    Private Sub dtgDanhSachBN_CellContentClick(sender As Object, e As DataGridViewCellEventArgs) Handles dtgDanhSachBN.CellContentClick
        If e.RowIndex >= 0 AndAlso e.ColumnIndex = dtcXemCLS.Index Then
            Dim r = DefaultViewDS(e.RowIndex).Row
            If r IsNot Nothing AndAlso Not grgNhom.IsGroupHeader(r) Then
                Dim sLoi As String = ""
                Dim dt = duLieuLamViec_.StoredToDatatable("spgetclschualam", sLoi, "makcb", SqlDbType.NVarChar, r("makcb"))
                If Not IsNullOrEmpty(sLoi) Then
                    sLoi = "Lỗi khi nạp dữ liệu CLS chưa làm: " & sLoi
                ElseIf dt.Rows.Count > 0 Then
                    ' Each returned row is turned into a cost-item name by GetTenChiPhi and the
                    ' names are joined with line breaks, using the "    + " and "" arguments
                    ' around the items.
                    sLoi = StrJoin(dt.AsEnumerable.Select(Function(r1) ClsThanhToanBase.GetTenChiPhi(r1, True, False)).ToArray(), vbCrLf, "    + ", "")
                    sLoi = "Bệnh nhân có các dịch vụ CLS sau chưa làm:" & vbCrLf & sLoi
                End If
                ' sLoi is still empty here only when the procedure reported no error and returned
                ' zero rows, which leads to the informational box instead of the error box.
                If Not IsNullOrEmpty(sLoi) Then
                    ErrorMessage(sLoi, "", True, True)
                Else
                    MsgBox("Bệnh nhân không còn dịch vụ CLS nào chưa làm.", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, Nothing, 0)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' The dtcXemCLS tooltip is set before the group-header test, so it also shows on header rows.
    ''' The status-column tooltips are read only from content rows.
    ''' </summary>
    Private Sub dtgDanhSachBN_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles dtgDanhSachBN.CellToolTipTextNeeded
        If e.RowIndex >= 0 Then
            If e.ColumnIndex = dtcXemCLS.Index Then
                e.ToolTipText = "Xem danh sách các dịch vụ CLS của bệnh nhân chưa làm"
            ElseIf Not grgNhom.IsGroupHeader(e.RowIndex) Then
                Dim r = DefaultViewDS(e.RowIndex).Row
                If e.ColumnIndex = dtcDaRaVien.Index Then
                    ' A DBNull ngayrv means the visit is not finished. Otherwise the end time is
                    ' shown as dd/MM/yyyy HH:mm:ss.
                    e.ToolTipText = If(Not IsDBNull(r("ngayrv")), "Bệnh nhân đã kết thúc khám bệnh vào " & CDate(r("ngayrv")).ToString("dd/MM/yyyy HH:mm:ss"), "Bênh nhân chưa kết thúc khám bệnh")
                ElseIf e.ColumnIndex = dtcDaThuHet.Index Then
                    e.ToolTipText = If(IsDBNull(r("dathuhet"), False), "Bênh nhân đã thu hết chi phí", "Bênh nhân chưa thu hết chi phí")
                ElseIf e.ColumnIndex = dtcDaXongCLS.Index Then
                    e.ToolTipText = If(IsDBNull(r("daxongcls"), False), "Bệnh nhân đã làm xong tất cả chỉ định CLS", "Bênh nhân đang còn chỉ định CLS chưa làm")
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A row can be checked only when ChkCoTheThaoTac accepts its data row.
    ''' </summary>
    Private Sub expCheck_RowCanCheckNeeded(sender As Object, e As DataRowActivedEventAgrs) Handles expCheck.RowCanCheckNeeded
        e.Actived = ChkCoTheThaoTac(e.DataRow)
    End Sub

    ''' <summary>
    ''' Each single check change is wrapped: the flag is raised here and cleared in RowCheckChanged.
    ''' grgNhom therefore ignores the source edits made by the check itself.
    ''' </summary>
    Private Sub expCheck_RowCheckChanging(sender As Object, e As RowCheckChangeEventArgs) Handles expCheck.RowCheckChanging
        grgNhom.IgnoreSourceChanging = True
    End Sub

    Private Sub expCheck_RowCheckChanged(sender As Object, e As RowCheckChangeEventArgs) Handles expCheck.RowCheckChanged
        grgNhom.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Bulk checking (the ChonTatCa family) is wrapped the same way, from CheckProcessBegining to
    ''' CheckProcessEnd. If an end event is not raised, the flag stays True.
    ''' </summary>
    Private Sub expCheck_CheckProcessBegining(sender As Object, e As CancelEventArgs) Handles expCheck.CheckProcessBegining
        grgNhom.IgnoreSourceChanging = True
    End Sub

    Private Sub expCheck_CheckProcessEnd(sender As Object, e As EventArgs) Handles expCheck.CheckProcessEnd
        grgNhom.IgnoreSourceChanging = False
    End Sub

    ''' <summary>
    ''' Relabels groups only when grouping on makkrv. A DBNull key gets one fixed label, and a
    ''' non-null key whose text comes out empty gets another.
    ''' </summary>
    Private Sub grgNhom_GroupDisplayedTextNeeded(sender As Object, e As GridGroupTextNeededEventArgs) Handles grgNhom.GroupDisplayedTextNeeded
        If grgNhom.GroupOn = "makkrv" Then
            If IsDBNull(e.GridGroup.FirstContentRow("makkrv")) Then
                e.Text = "Khoa không tồn tại"
            ElseIf IsNullOrEmpty(e.Text) Then
                e.Text = "Bệnh nhân chưa thanh toán"
            End If
        End If
    End Sub

    Private Sub fpnExButtons_Paint(sender As Object, e As PaintEventArgs) Handles fpnExButtons.Paint
        ' Only the left edge has width 1; the other three widths are 0. The result is a 1-pixel
        ' silver vertical line at x = 0 from y = 8 to y = 28, acting as a separator.
        ControlPaint.DrawBorder(e.Graphics, New Rectangle(0, 8, 5, 20), Color.Silver, 1, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid, Color.Silver, 0, ButtonBorderStyle.Solid)
    End Sub

    Private Sub mtsKhoa_PopupClosed(sender As Object, e As EventArgs) Handles mtsKhoa.PopupClosed
        ' An empty selection is never kept: closing the popup with nothing chosen reselects every
        ' item.
        If mtsKhoa.IsUnSelectedAll Then
            mtsKhoa.SelectAll()
        End If
    End Sub

#Region " chuc nang phu tro "
    Private Sub lblAiLam_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblAiLam.LinkClicked
        ' Using disposes the audit dialog once its modal ShowDialog returns. KeyLuuVet tells it
        ' which menu's history to show.
        Using fr As New frmLuuVetNguoiDung()
            fr.TenMenu_ = KeyLuuVet
            fr.ShowDialog(Me)
        End Using
    End Sub

#Region " controls state changes "
    Private Sub chkTdKetThucKB_CheckedChanged(sender As Object, e As EventArgs) Handles _
        chkTdKetThucKB.CheckedChanged, chkBatBuocKham.CheckedChanged
        ' Both checkboxes route here, so chkTdKetThucKB's state is reapplied to pnlKetThucKb and
        ' chkBatBuocKham whenever either one changes.
        SetEnabled(chkTdKetThucKB.Checked, False, pnlKetThucKb, chkBatBuocKham)
    End Sub

    Private Sub chkSuaNgayTt_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuaNgayTt.CheckedChanged
        SetEnabled(chkSuaNgayTt.Checked, False, pnlSuaNgayTt)
    End Sub

    ''' <summary>
    ''' Each date input is enabled only when its panel is enabled and its own radio button is
    ''' selected. Listening to EnabledChanged keeps the input in step when the panel is toggled.
    ''' </summary>
    Private Sub rbbNgayRvNhap_CheckedChanged(sender As Object, e As EventArgs) Handles rbbNgayRvNhap.CheckedChanged, rbbNgayRvNhap.EnabledChanged
        uctNgayKtKham.Enabled = pnlKetThucKb.Enabled AndAlso rbbNgayRvNhap.Checked
    End Sub

    Private Sub rbbNgayTtNhap_CheckedChanged(sender As Object, e As EventArgs) Handles rbbNgayTtNhap.CheckedChanged, rbbNgayTtNhap.EnabledChanged
        uctNgayTt.Enabled = pnlSuaNgayTt.Enabled AndAlso rbbNgayTtNhap.Checked
    End Sub

    Private Sub rbbNgayRvNgayDk_CheckedChanged(sender As Object, e As EventArgs) Handles rbbNgayRvNgayDk.CheckedChanged, pnlKetThucKb.EnabledChanged
        uctNgayDkGioRv.Enabled = pnlKetThucKb.Enabled AndAlso rbbNgayRvNgayDk.Checked
    End Sub

    Private Sub chkSuaNgayDuyetCLS_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuaNgayDuyetCLS.CheckedChanged
        pnlNgayDuyetCLS.Enabled = chkSuaNgayDuyetCLS.Checked
    End Sub

    Private Sub chkSuaNvDuyetCLS_CheckedChanged(sender As Object, e As EventArgs) Handles chkSuaNvDuyetCLS.CheckedChanged
        pnlNvDuyetCLS.Enabled = chkSuaNvDuyetCLS.Checked
    End Sub

    Private Sub rbbDuyetTheoNgayDk_CheckedChanged(sender As Object, e As EventArgs) Handles rbbDuyetTheoNgayDk.CheckedChanged, pnlNgayDuyetCLS.EnabledChanged
        uctGioDuyetCLS.Enabled = pnlNgayDuyetCLS.Enabled AndAlso rbbDuyetTheoNgayDk.Checked
    End Sub

    Private Sub rbbNgayDuyetNhap_CheckedChanged(sender As Object, e As EventArgs) Handles rbbNgayDuyetNhap.CheckedChanged, pnlNgayDuyetCLS.EnabledChanged
        uctNgayDuyetCLS.Enabled = pnlNgayDuyetCLS.Enabled AndAlso rbbNgayDuyetNhap.Checked
    End Sub

    ''' <summary>
    ''' One handler serves four menu items and picks the action by comparing the sender reference.
    ''' </summary>
    Private Sub mnuMenuItem_Click(sender As Object, e As EventArgs) Handles mnuChonTatCa.Click, mnuBoChonTatCa.Click, mnuChuaKetThucKB.Click, mnuDaKetThucKB.Click
        If sender Is mnuChonTatCa Then
            ChonTatCa(True, Nothing)
        ElseIf sender Is mnuBoChonTatCa Then
            ChonTatCa(False, Nothing)
        ElseIf sender Is mnuDaKetThucKB Then
            ChonTatCaDaRaVien(True, Nothing)
        ElseIf sender Is mnuChuaKetThucKB Then
            ChonTatCaChuaRaVien(True, Nothing)
        End If
    End Sub

    ''' <summary>
    ''' sender is Object, so Value is resolved late-bound at run time. An empty value is replaced
    ''' with Nothing so that later code sees "no date" rather than an empty value.
    ''' </summary>
    Private Sub uctNgayKtKham_Validated(sender As Object, e As EventArgs) Handles _
    uctNgayKtKham.Validated, uctNgayTt.Validated, uctNgayDuyetCLS.Validated
        If IsNullOrEmpty(sender.Value) Then
            sender.Value = Nothing
        End If
    End Sub
#End Region

#End Region

    Private Sub grsTimChiTiet_SearchingEnd(sender As Object, e As EventArgs) Handles grsTimChiTiet.SearchingEnd
        ' Skipped while _flgIgnore is set; otherwise _lblBorderRight is reset to 1 pixel high
        ' after each search.
        If _flgIgnore Then Return

        _lblBorderRight.Height = 1
    End Sub

#Region " popups closing "
    ''' <summary>
    ''' Moving focus to a checkbox and back makes the date control lose focus, so its Validated
    ''' handler (uctNgayKtKham_Validated) runs on the typed text before the popup closes.
    ''' </summary>
    Private Sub btnChay_PopupClosing(sender As Object, e As CancelEventArgs) Handles btnChay.PopupClosing
        If uctNgayKtKham.ContainsFocus Then
            chkTdKetThucKB.Focus()
            uctNgayKtKham.Focus()
        ElseIf uctNgayTt.ContainsFocus Then
            chkTdKetThucKB.Focus()
            uctNgayTt.Focus()
        End If
    End Sub

    Private Sub btnDuyetLamCLS_PopupClosing(sender As Object, e As CancelEventArgs) Handles btnDuyetLamCLS.PopupClosing
        If uctNgayDuyetCLS.ContainsFocus Then
            chkSuaNgayDuyetCLS.Focus()
            uctNgayDuyetCLS.Focus()
        End If
    End Sub

#End Region

#Region " chuc nang tim kiem "
    Private Sub cbxDanhSach_SelectedValueChanged(sender As Object, e As EventArgs) Handles cbxDanhSach.SelectedValueChanged
        ' The status filter is disabled when list index 1 or 2 is selected. It stays enabled for
        ' other indexes, including -1 when nothing is selected.
        SetPropertySameValue("Enabled", cbxDanhSach.SelectedIndex <> 1 AndAlso cbxDanhSach.SelectedIndex <> 2, lblTrangThai, mtsTrangThai)
    End Sub

#Region " show more "
    ''' <summary>
    ''' Toggles between a collapsed header (143 px) and an expanded one (170 px, 27 px taller) that
    ''' shows the workplace and KSK filters. DanhMuc is reloaded only on expanding.
    ''' </summary>
    Private Sub lblMore_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles lblMore.LinkClicked
        If _flgShowMore Then
            lblMore.Text = "Nhiều hơn"
            ToolTip.SetToolTip(lblMore, "Bấm vào đây để hiển thị tất cả điều kiện chọn")
            pnlHeader.Height = 143
            SetPropertySameValue("Visible", False, lblNoiLamViec, mtsNoiLamViec, lblDoanKSK, mtsDoanKSK)

            _flgShowMore = False
        Else
            lblMore.Text = "Rút gọn"
            ToolTip.SetToolTip(lblMore, "Bấm vào đây để chỉ hiển thị những điều kiện chọn cơ bản")
            pnlHeader.Height = 170
            SetPropertySameValue("Visible", True, lblNoiLamViec, mtsNoiLamViec, lblDoanKSK, mtsDoanKSK)
            ReLoad(Datas.DanhMuc)

            _flgShowMore = True
        End If
    End Sub

    Private Sub uctNgay_ValueChanged(sender As Object, e As EventArgs) Handles _
    uctTuNgay.ValueChanged, uctDenNgay.ValueChanged
        If _flgIgnore Then
            Return
        End If
        ' DanhMuc is reloaded only when mtsDoanKSK is visible, meaning expanded mode. In collapsed
        ' mode, lblMore_LinkClicked reloads it when the header is expanded again.
        If mtsDoanKSK.Visible Then
            ReLoad(Datas.DanhMuc)
        End If
    End Sub
#End Region

#End Region

#Region " tu dong chay "
    ''' <summary>
    ''' Skipped while _flgIgnore is set or the box is read-only. Text that does not parse is
    ''' replaced by the current TimeAuto, zero-padded: 1 h 5 min 9 s is shown as "01:05:09".
    ''' </summary>
    Private Sub txtGioTD_Validating(sender As Object, e As CancelEventArgs) Handles txtGioTD.Validating
        If _flgIgnore OrElse sender.ReadOnly Then
            Return
        End If
        Dim tg As TimeSpan
        If Not String.IsNullOrEmpty(sender.Text) AndAlso Not TimeSpan.TryParse(sender.Text, tg) Then
            sender.Text = TimeAuto.Hours.ToString().PadLeft(2, "0"c) & ":" & _
                          TimeAuto.Minutes.ToString().PadLeft(2, "0"c) & ":" &
                          TimeAuto.Seconds.ToString().PadLeft(2, "0"c)
        Else
            ' A new interval also resets the remaining count. A running timer is stopped and
            ' started again so that the countdown begins from the new value. For example, "1:30"
            ' parses to 1 h 30 min and is written back as "01:30:00".
            If tg <> TimeAuto Then
                TimeAuto = tg
                _tsCount = TimeAuto
                If timCounter.Enabled Then
                    'Bat dau lai neu count da chay
                    timCounter.[Stop]()
                    timCounter.Start()
                End If
            End If
            sender.Text = TimeAuto.Hours.ToString().PadLeft(2, "0"c) & ":" & _
                          TimeAuto.Minutes.ToString().PadLeft(2, "0"c) & ":" &
                          TimeAuto.Seconds.ToString().PadLeft(2, "0"c)
        End If
    End Sub

    ''' <summary>
    ''' The branch follows timCounter.Enabled, not chkTuDongChay.Checked, so the two must stay in
    ''' step. Starting reloads _tsCount from TimeAuto. The checkbox state is then saved under the
    ''' TuDongChay key in ConfigSection.
    ''' </summary>
    Private Sub chkTuDongChay_CheckedChanged(sender As Object, e As EventArgs) Handles chkTuDongChay.CheckedChanged
        If (timCounter.Enabled) Then
            lblTuDong.Visible = False
            timCounter.Stop()
        Else
            _tsCount = TimeAuto
            timCounter.Start()
            lblTuDong.Visible = True
        End If
        mIni.WriteString(KeyMinis.TuDongChay, ConfigSection, Nothing) = chkTuDongChay.Checked
    End Sub

    ''' <summary>
    ''' Names of the ini keys for the auto-run settings; only TuDongChay is written in these
    ''' handlers.
    ''' </summary>
    Class KeyMinis
        Public Shared TgTuDongChay As String = "TgTuDongChay"
        Public Shared TuDongChay As String = "TuDongChay"
        Public Shared KhungGioTuDongChay As String = "KhungGioTuDongChay"
    End Class

#End Region

End Class
