' Reacts to edits on a partial form. It colours one numeric entry against age bands read from
' oDtTuoi, and it computes a weight/height-style ratio into txtBMI or txtC5. It also drives a copy
' popup whose date range feeds oDtSaoChep_ and whose button sends the rows flagged "chon" to the
' stored procedure "spsaocheptheodoicns". A settings popup saves its controls with SetRegedit
' under sSection_ and redraws the chart into oBitmap_ through VeBieuDo. bDangNap_ is the shared
' guard: code sets it while filling controls itself, so the change handlers skip saving, redrawing
' and list refreshes.
Imports LrDllSupport
Imports LrHelpers
Imports LrComponents
Imports LrSystem
Imports LrHelpersRaVien
Imports LrHelpersNoiTru
Imports LrQuyen
Imports LrHelpersKySo
Imports LrSystemCore
Imports LrHelperCore


Partial Public Class frmPhieuTheoDoiCNS
    Inherits Form

    ''' <summary>
    ''' Turns the text red when the rate is above the limit for the age band, and black otherwise.
    ''' Non-numeric text or a missing oDtTuoi leaves the colour as it was.
    ''' </summary>
    Private Sub txtNhipTho_TextChanged(sender As Object, e As EventArgs) Handles txtNhipTho.TextChanged
        If Not bCanhBaoChiSoSinhTon Then Exit Sub
        If Not (IsNumeric(txtNhipTho.Text)) Then Exit Sub
        If oDtTuoi Is Nothing Then Exit Sub
        ' The limit is 60 when "thangtuoi" is at most 6. It is 35 for "thangtuoi" 7–12, and 30
        ' when "thangtuoi" is over 12 and "namtuoi" is at most 3. It is 25 for "namtuoi" 4–8 and
        ' 20 above 8. Example: "thangtuoi" 10 with an entry of 40 gives 40 > 35, so the text turns
        ' red.
        If (oDtTuoi("thangtuoi") <= 6 AndAlso CDec(txtNhipTho.Text) > 60) _
            OrElse (oDtTuoi("thangtuoi") > 6 AndAlso oDtTuoi("thangtuoi") <= 12 AndAlso CDec(txtNhipTho.Text) > 35) _
             OrElse (oDtTuoi("thangtuoi") > 12 AndAlso oDtTuoi("namtuoi") <= 3 AndAlso CDec(txtNhipTho.Text) > 30) _
            OrElse (oDtTuoi("namtuoi") > 3 AndAlso oDtTuoi("namtuoi") <= 8 AndAlso CDec(txtNhipTho.Text) > 25) _
            OrElse (oDtTuoi("namtuoi") > 8 AndAlso CDec(txtNhipTho.Text) > 20) Then
            txtNhipTho.ForeColor = Color.Red
        Else
            txtNhipTho.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Shared by three boxes, so any of them recomputes the value. Which result box is filled
    ''' depends on the configured facility code.
    ''' </summary>
    Private Sub txtCanNang_TextChanged(sender As Object, e As EventArgs) Handles txtCanNang.TextChanged, txtChieuCao.TextChanged, txtC4.TextChanged
        ' The code is wrapped in commas before matching so that only a whole entry in the comma
        ' list matches, never a substring.
        If ",40586,".Contains($",{ModThietLap.sMaCoSoKCB},") Then
            If IsNumeric(txtC4.Text) AndAlso IsNumeric(txtCanNang.Text) Then
                If txtCanNang.Text = 0 OrElse CDec(txtC4.Text) = 0 Then
                    txtC5.Text = ""
                Else
                    ' The value is txtCanNang × 10000 / txtC4², shown with up to two decimals. A
                    ' zero in either box blanks the result instead of dividing.
                    txtC5.Text = $"{(CDec(txtCanNang.Text) * 10000) / (CDec(txtC4.Text) * CDec(txtC4.Text)):0.##}"
                End If
            Else
                txtC5.Text = ""
            End If
        Else
            ' Outside the listed facility, edits to txtC4 do not affect txtBMI.
            If sender.Name <> NameOf(txtC4) Then
                If Not (IsNumeric(txtChieuCao.Text) AndAlso IsNumeric(txtCanNang.Text)) Then
                    txtBMI.Text = ""
                    Exit Sub
                End If
                ' A height under 20 is treated as not yet complete and blanks the result. This
                ' avoids huge values while the user is still typing, for example "1" before "170".
                If CDec(txtCanNang.Text) = 0 OrElse CDec(txtChieuCao.Text) < 20 Then
                    txtBMI.Text = ""
                    Exit Sub
                End If
                ' Example: 60 and 170 give 600000 / 28900 = 20.76.
                txtBMI.Text = $"{(CDec(txtCanNang.Text) * 10000) / (CDec(txtChieuCao.Text) * CDec(txtChieuCao.Text)):0.##}"
            End If
        End If
    End Sub

    ''' <summary>
    ''' Moves the end date to txtNgay plus the typed day count when both range dates are set.
    ''' Example: txtNgay on the 10th with a count of 3 gives the 13th. The list refresh is then
    ''' called directly, because the Validated event does not raise it.
    ''' </summary>
    Private Sub txtSCSoNgay_Validated(sender As Object, e As EventArgs) Handles txtSCSoNgay.Validated
        If bDangNap_ Then Exit Sub
        If txtSCTuNgay.Value <> Nothing AndAlso txtSCDenNgay.Value <> Nothing Then
            txtSCDenNgay.Value = DateAdd(DateInterval.Day, CInt(txtSCSoNgay.Text), txtNgay.Value)
        End If
        SCNgay_ValueChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Keeps start ≤ end after the start date changes. A start on day 01 stretches the end to the
    ''' last day of that month (1 March becomes 31 March, because 1 + 30 days = 31). Any other start
    ''' pulls the end up to the same day.
    ''' </summary>
    Private Sub txtSCTuNgay_Validated(sender As Object, e As EventArgs) Handles txtSCTuNgay.Validated
        If bDangNap_ OrElse txtSCTuNgay.Value = Nothing OrElse txtSCDenNgay.Value = Nothing Then Exit Sub
        Dim oDenNgay As Date = txtSCTuNgay.Value
        If oDenNgay > txtSCDenNgay.Value Then
            If oDenNgay.ToString("dd") = "01" Then
                txtSCDenNgay.Value = DateAdd(DateInterval.Day, DateTime.DaysInMonth(oDenNgay.Year, oDenNgay.Month) - 1, oDenNgay)
            Else
                txtSCDenNgay.Value = oDenNgay
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the start check. An end date on the last day of its month (for example 30 April)
    ''' moves the start back to the 1st. Otherwise the start is pulled down to the end date.
    ''' </summary>
    Private Sub txtSCDenNgay_Validated(sender As Object, e As EventArgs) Handles txtSCDenNgay.Validated
        If bDangNap_ OrElse txtSCTuNgay.Value = Nothing OrElse txtSCDenNgay.Value = Nothing Then Exit Sub
        Dim oDenNgay As Date = txtSCDenNgay.Value
        If oDenNgay < txtSCTuNgay.Value Then
            If CDbl(oDenNgay.ToString("dd")) = DateTime.DaysInMonth(oDenNgay.Year, oDenNgay.Month) Then
                txtSCTuNgay.Value = New Date(oDenNgay.Year, oDenNgay.Month, 1)
            Else
                txtSCTuNgay.Value = oDenNgay
            End If
        End If
    End Sub

    ''' <summary>
    ''' Clears the candidate list if either date is empty, so an earlier selection cannot be copied.
    ''' Otherwise it rebuilds the list through LayNgaySaoChep.
    ''' </summary>
    Private Sub SCNgay_ValueChanged(sender As Object, e As EventArgs) Handles txtSCTuNgay.ValueChanged, txtSCDenNgay.ValueChanged
        If bDangNap_ Then Exit Sub
        If txtSCTuNgay.Value = Nothing OrElse txtSCDenNgay.Value = Nothing Then
            If oDtSaoChep_ IsNot Nothing Then oDtSaoChep_.Clear()
        Else
            LayNgaySaoChep()
        End If
    End Sub

    ''' <summary>
    ''' Prepares the copy popup. Without a source date, the range is cleared under bDangNap_ so the
    ''' handlers above do nothing, and oDtSaoChep_ is dropped.
    ''' </summary>
    Private Sub btnSaoChep_PopupOpened(sender As Object, e As EventArgs) Handles btnSaoChep.PopupOpened
        txtSCSoNgay.Focus()
        txtSCSoNgay.SelectAll()
        If txtNgay.Text = "" Then
            bDangNap_ = True
            txtSCTuNgay.Text = ""
            txtSCDenNgay.Text = ""
            oDtSaoChep_ = Nothing
            bDangNap_ = False
        Else
            txtSCGio.Text = txtNgay.LrGio
            ' The default range runs from the day after txtNgay to txtNgay plus the day count. The
            ' current values are also copied into ValueOld.
            txtSCTuNgay.Value = DateAdd(DateInterval.Day, 1, txtNgay.Value)
            txtSCDenNgay.Value = DateAdd(DateInterval.Day, CInt(txtSCSoNgay.Text), txtNgay.Value)
            txtSCGio.ValueOld = txtSCGio.Value
            txtSCTuNgay.ValueOld = txtSCTuNgay.Value
            txtSCDenNgay.ValueOld = txtSCDenNgay.Value
        End If
    End Sub

    ''' <summary>
    ''' Aborts when there is no record code, during add or edit mode, or without a source date. An
    ''' invalid hour falls back to the source hour.
    ''' </summary>
    Private Sub btnSCSaoChep_Click(sender As Object, e As EventArgs) Handles btnSCSaoChep.Click
        If ucHC.LrMaKCB = "" Then Exit Sub
        If bThem_ OrElse bSua_ Then Exit Sub
        If Not txtSCGio.HopLe(False) Then txtSCGio.Text = txtNgay.LrGio
        If txtNgay.Text = "" Then Exit Sub
        ' Takes the source record from the grid's current bound row. Its "matheodoi" is sent to
        ' the stored procedure.
        Dim oRowTheoDoi As DataRow = dgvDS.CurrentRow.DataBoundItem.Row
        If oDtSaoChep_ Is Nothing OrElse oDtSaoChep_.Select("chon = 1").Count() = 0 Then
            ThongBao.Hien(52265, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        Dim oDrs As DataRow() = oDtSaoChep_.Select("chon = 1")
        ' Three limits use iSoNgaySaoChep_ (N). The start may be at most N days after now, the end
        ' at most N+1, and the inclusive span at most N days. Example with N=7: start now+1 and
        ' end now+8 passes the end check (8 ≤ 8) but fails the span check (8 > 7).
        If (DateDiff(DateInterval.Day, ModLinhHel.Now(Nothing), txtSCTuNgay.Value)) > ModThietLap.iSoNgaySaoChep_ Then
            ThongBao.Hien(52266, ModThietLap.iSoNgaySaoChep_)
            Exit Sub
        End If
        If (DateDiff(DateInterval.Day, ModLinhHel.Now(Nothing), txtSCDenNgay.Value)) > ModThietLap.iSoNgaySaoChep_ + 1 Then
            ThongBao.Hien(52266, ModThietLap.iSoNgaySaoChep_)
            Exit Sub
        End If
        If (DateDiff(DateInterval.Day, txtSCTuNgay.Value, txtSCDenNgay.Value) + 1) > ModThietLap.iSoNgaySaoChep_ Then
            ThongBao.Hien(52266, ModThietLap.iSoNgaySaoChep_)
            Exit Sub
        End If

        Cursor = Cursors.WaitCursor

        ' Checks the add permission and then asks for confirmation. Both run before any date is
        ' validated, and each exit restores the cursor.
        If Not Linh_ModPhanQuyen.CheckQuyen(LoaiQuyen.Them, sTenQuyen_, ChucNang.NoiTruCap1, "", True, sMaKK_, "", True) Then
            Cursor = Cursors.Default
            Exit Sub
        End If
        If ThongBao.HienLap(52267, ModThietLap.iSoLanHoiThaoTac_) = MsgBoxResult.Cancel Then
            Cursor = Cursors.Default
            Exit Sub
        End If

        Dim iTrangThai As TrangThaiBenhNhan = 0
        Dim oRowBA As DataRow = Nothing

        ' Every selected date plus txtSCGio must pass all three checks before anything is sent. A
        ' single failure stops the whole copy, so no dates are saved partly.
        For Each drSaoChep As DataRow In oDtSaoChep_.Select("chon = 1")
            If Not ucHC.NgayHopLe(CDate(drSaoChep("ngay") & " " & txtSCGio.Text), LrMaDieuTri = 0, True, bPhieuTheoDoiTheoKhoa_, True, "") Then
                Cursor = Cursors.Default
                Exit Sub
            End If
            ' Rejects a date once now is past that date/time plus iSoGioCamNhapToBenhAn hours.
            ' Example: a limit of 48 and 1 Jan 08:00 is blocked after 3 Jan 08:00. A limit of 0 or
            ' less turns the check off.
            If iSoGioCamNhapToBenhAn > 0 AndAlso DateDiff(DateInterval.Minute, DateAdd(DateInterval.Hour, iSoGioCamNhapToBenhAn, CDate(drSaoChep("ngay") & " " & txtSCGio.Text)), ModLinhHel.Now(Nothing)) > 0 Then
                Dim sMsg As String = $"Có ngày sao chép đã quá thời gian cho phép làm. Cấm làm sau {iSoGioCamNhapToBenhAn} giờ so với hiện tại {CDate(drSaoChep("ngay") & " " & txtSCGio.Text).ToString("dd/MM/yyyy HH:mm")}"
                ModMsgBox.MsgBox(sMsg, _THONGBAO_, MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0)
                Cursor = Cursors.Default
                Exit Sub
            End If
            If Not LrHelperCore.ModBAHel.SuaToBenhAnSauRaVien(LrMaKcb, CDate(drSaoChep("ngay") & " " & txtSCGio.Text), ValBoolean(ucHC.LrBN("daluutru")), Name, sMaKK_, {ChucNang.NoiTruCap1}, iTrangThai, oRowBA) Then
                Cursor = Cursors.Default
                Exit Sub
            End If
        Next
        Dim sAiLam As String = LrHelperCore.AiLam()
        Dim sThongBao As String = ""
        ' Sends the day count and a joined list of the selected "ngay" values, each followed by
        ' the hour. The sizes list declares the output parameters thongbao1 (an int) and thongbao2
        ' (up to 4000 characters).
        Dim [oR] As Object() = duLieuLamViec_.StoredExecReturn("spsaocheptheodoicns", sThongBao, {"thongbao1", "8", "thongbao2", "4000"} _
            , New Object() {"matheodoi", SqlDbType.Int, oRowTheoDoi("matheodoi") _
            , "songay", SqlDbType.Int, oDrs.Length _
            , "ngaysc", SqlDbType.NVarChar, ModNoiTruHel.LayChuoiGiaTri(oDrs, {"ngay"}, " " & txtSCGio.Text, ",", ";", True) _
            , "ailam", SqlDbType.NVarChar, sAiLam _
            , "maailam", SqlDbType.Int, iNguoiDungID_ _
            , "thongbao1", SqlDbType.Int, 0 _
            , "thongbao2", SqlDbType.NVarChar, ""})

        ' A non-empty message in sThongBao wins. Otherwise a first output of 0 means success and
        ' reloads the grid, and any other code is shown with its text.
        If sThongBao <> "" Then
            ThongBao.Hien(52508, sThongBao)
        ElseIf [oR](0) = 0 Then
            ThongBao.Hien(51003, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            btnTaiLai.PerformClick()
        Else
            ThongBao.Hien([oR](0), [oR](1))
        End If

        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' The panel is enabled while NapThietLap fills the settings and limited to admins afterwards.
    ''' The redraw handlers below check pnThietLap1.Enabled, so non-admins get no live preview from
    ''' them.
    ''' </summary>
    Private Sub btnThietLap_PopupOpened(sender As Object, e As EventArgs) Handles btnThietLap.PopupOpened
        pnThietLap1.Enabled = True
        NapThietLap()
        pnThietLap1.Enabled = IsAdmin()

    End Sub


    Private Sub txtTL1_Validated(sender As Object, e As EventArgs) Handles txtTLSoDongThem.Validated, txtTLCoChu.Validated, txtTLCaoDong.Validated _
    , txtTLCachTren.Validated, txtTLSoCot.Validated, txtTLGiaSo.Validated, txtTLTenThucHienTV.Validated, txtTLTenThucHienCD.Validated, txtTLTenThucHienCLS.Validated, txtTLTenThucHienCS.Validated, txtTLNhietDo.Validated _
    , txtTLMach.Validated, txtTLSoCotA3.Validated, txtTLSoCotMau23.Validated, txtTLRongCDDDCS23.Validated, txtTLRongGCCS23.Validated, txtTLCaoDongCD.Validated
        ' Keeps the added-row count in the range 2–16. Example: 20 becomes 16, and 1 becomes 2.
        If sender Is txtTLSoDongThem AndAlso Not Disposing Then
            If txtTLSoDongThem.LrGiaTri < 2 Then
                txtTLSoDongThem.LrGiaTri = 2
            ElseIf txtTLSoDongThem.LrGiaTri > 16 Then
                txtTLSoDongThem.LrGiaTri = 16
            End If
        End If
        ' Only redraws here; this handler does not save the value.
        If Not bDangNap_ AndAlso Not Disposing AndAlso pnThietLap1.Enabled Then oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

    ''' <summary>
    ''' cboTLMauHA, cboTLMauSPO2 and cboTLMauNhietDo are also wired to
    ''' cboTL2_SelectionChangeCommitted, so those three trigger both handlers.
    ''' </summary>
    Private Sub cboTL1_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTLMauHA.SelectionChangeCommitted, cboTLMauSPO2.SelectionChangeCommitted _
    , cboTLMauMach.SelectionChangeCommitted, cboTLMauNhietDo.SelectionChangeCommitted
        If Not bDangNap_ AndAlso Not Disposing AndAlso pnThietLap1.Enabled Then oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

    Private Sub chkTL1_CheckedChanged(sender As Object, e As EventArgs) Handles chkTLDinhDangSo.CheckedChanged, chkTLHienNgayCDDD.CheckedChanged, chkTLHienNgayHTMT.CheckedChanged, chkTLInDamCS1.CheckedChanged, chkTLInTenDieuDuong.CheckedChanged, chkTLBoInGC.CheckedChanged _
        , chkTLCanDuoi.CheckedChanged, chkTLNgatMach.CheckedChanged
        If Not bDangNap_ AndAlso Not Disposing AndAlso pnThietLap1.Enabled Then oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)

    End Sub

    Private Sub txtTL2_Validated(sender As Object, e As EventArgs) Handles txtTLTenC6.Validated, txtTLTenC6DV.Validated, txtTLTenC7.Validated, txtTLTenC7DV.Validated, txtTLTenC8.Validated, txtTLTenC8DV.Validated, txtTLTenC9.Validated, txtTLTenC9DV.Validated, txtTLTenC10.Validated, txtTLTenC10DV.Validated, txtTLTenC11.Validated, txtTLTenC11DV.Validated _
    , txtTLTenC15.Validated, txtTLTenC15DV.Validated, txtTLTenC16.Validated, txtTLTenC16DV.Validated, txtTLTenC17.Validated, txtTLTenC17DV.Validated, txtTLTenC18.Validated, txtTLTenC18DV.Validated, txtTLTenC19.Validated, txtTLTenC19DV.Validated, txtTLTenC12.Validated, txtTLTenC12DV.Validated _
    , txtTLTenC13.Validated, txtTLTenC13DV.Validated, txtTLTenC14.Validated, txtTLTenC14DV.Validated, txtTLTenC5.Validated, txtTLTenC4.Validated, txtTLTenC4DV.Validated, txtTLTenC5DV.Validated
        If Disposing Then Exit Sub
        ' Labels are updated even while bDangNap_ is set, so loaded names show up. A blank name or
        ' an unchecked column keeps the old label.
        If txtTLTenC4.Text.Trim <> "" AndAlso chkTLTenC4.Checked Then lblC4.Text = txtTLTenC4.Text & ":"
        If txtTLTenC5.Text.Trim <> "" AndAlso chkTLTenC5.Checked Then lblC5.Text = txtTLTenC5.Text & ":"
        If txtTLTenC6.Text.Trim <> "" AndAlso chkTLTenC6.Checked Then lblC6.Text = txtTLTenC6.Text & ":"
        If txtTLTenC7.Text.Trim <> "" AndAlso chkTLTenC7.Checked Then lblC7.Text = txtTLTenC7.Text & ":"
        If txtTLTenC8.Text.Trim <> "" AndAlso chkTLTenC8.Checked Then lblC8.Text = txtTLTenC8.Text & ":"
        If txtTLTenC9.Text.Trim <> "" AndAlso chkTLTenC9.Checked Then lblC9.Text = txtTLTenC9.Text & ":"
        If txtTLTenC10.Text.Trim <> "" AndAlso chkTLTenC10.Checked Then lblC10.Text = txtTLTenC10.Text & ":"
        If txtTLTenC11.Text.Trim <> "" AndAlso chkTLTenC11.Checked Then lblC11.Text = txtTLTenC11.Text & ":"
        If txtTLTenC12.Text.Trim <> "" AndAlso chkTLTenC12.Checked Then lblC12.Text = txtTLTenC12.Text & ":"
        If txtTLTenC13.Text.Trim <> "" AndAlso chkTLTenC13.Checked Then lblC13.Text = txtTLTenC13.Text & ":"
        If txtTLTenC14.Text.Trim <> "" AndAlso chkTLTenC14.Checked Then lblC14.Text = txtTLTenC14.Text & ":"
        If txtTLTenC15.Text.Trim <> "" AndAlso chkTLTenC15.Checked Then lblC15.Text = txtTLTenC15.Text & ":"
        If txtTLTenC16.Text.Trim <> "" AndAlso chkTLTenC16.Checked Then lblC16.Text = txtTLTenC16.Text & ":"
        If txtTLTenC17.Text.Trim <> "" AndAlso chkTLTenC17.Checked Then lblC17.Text = txtTLTenC17.Text & ":"
        If txtTLTenC18.Text.Trim <> "" AndAlso chkTLTenC18.Checked Then lblC18.Text = txtTLTenC18.Text & ":"
        If txtTLTenC19.Text.Trim <> "" AndAlso chkTLTenC19.Checked Then lblC19.Text = txtTLTenC19.Text & ":"
        If bDangNap_ Then Exit Sub
        If Not IsAdmin() Then
            ThongBao.Hien(71633, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        ' Saves only the edited box, under its control name, and only for admins.
        SetRegedit(sSection_, CType(sender, TextBox).Name, CType(sender, TextBox).Text)
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

    ''' <summary>
    ''' Each column's checkbox enables its name and unit boxes. chkTLHienGhiChu and chkTLLayGiaTriCu
    ''' only save and redraw.
    ''' </summary>
    Private Sub chkTL2_CheckedChanged(sender As Object, e As EventArgs) Handles chkTLTenC4.CheckedChanged, chkTLTenC5.CheckedChanged, chkTLTenC6.CheckedChanged, chkTLTenC7.CheckedChanged, chkTLTenC8.CheckedChanged, chkTLTenC9.CheckedChanged _
        , chkTLTenC10.CheckedChanged, chkTLTenC11.CheckedChanged, chkTLHienGhiChu.CheckedChanged, chkTLLayGiaTriCu.CheckedChanged _
        , chkTLTenC15.CheckedChanged, chkTLTenC16.CheckedChanged, chkTLTenC17.CheckedChanged, chkTLTenC18.CheckedChanged, chkTLTenC19.CheckedChanged, chkTLTenC12.CheckedChanged, chkTLTenC13.CheckedChanged, chkTLTenC14.CheckedChanged
        If Disposing Then Exit Sub
        txtTLTenC4.Enabled = chkTLTenC4.Checked
        txtTLTenC4DV.Enabled = chkTLTenC4.Checked
        txtTLTenC5.Enabled = chkTLTenC5.Checked
        txtTLTenC5DV.Enabled = chkTLTenC5.Checked
        txtTLTenC6.Enabled = chkTLTenC6.Checked
        txtTLTenC6DV.Enabled = chkTLTenC6.Checked
        txtTLTenC7.Enabled = chkTLTenC7.Checked
        txtTLTenC7DV.Enabled = chkTLTenC7.Checked
        txtTLTenC8.Enabled = chkTLTenC8.Checked
        txtTLTenC8DV.Enabled = chkTLTenC8.Checked
        txtTLTenC9.Enabled = chkTLTenC9.Checked
        txtTLTenC9DV.Enabled = chkTLTenC9.Checked
        txtTLTenC10.Enabled = chkTLTenC10.Checked
        txtTLTenC10DV.Enabled = chkTLTenC10.Checked
        txtTLTenC11.Enabled = chkTLTenC11.Checked
        txtTLTenC11DV.Enabled = chkTLTenC11.Checked
        txtTLTenC12.Enabled = chkTLTenC12.Checked
        txtTLTenC12DV.Enabled = chkTLTenC12.Checked
        txtTLTenC13.Enabled = chkTLTenC13.Checked
        txtTLTenC13DV.Enabled = chkTLTenC13.Checked
        txtTLTenC14.Enabled = chkTLTenC14.Checked
        txtTLTenC14DV.Enabled = chkTLTenC14.Checked
        txtTLTenC15.Enabled = chkTLTenC15.Checked
        txtTLTenC15DV.Enabled = chkTLTenC15.Checked
        txtTLTenC16.Enabled = chkTLTenC16.Checked
        txtTLTenC16DV.Enabled = chkTLTenC16.Checked
        txtTLTenC17.Enabled = chkTLTenC17.Checked
        txtTLTenC17DV.Enabled = chkTLTenC17.Checked
        txtTLTenC18.Enabled = chkTLTenC18.Checked
        txtTLTenC18DV.Enabled = chkTLTenC18.Checked
        txtTLTenC19.Enabled = chkTLTenC19.Checked
        txtTLTenC19DV.Enabled = chkTLTenC19.Checked
        If bDangNap_ Then Exit Sub
        If Not IsAdmin() Then
            ThongBao.Hien(71633, MsgBoxStyle.OkOnly, "", Nothing, 1, 0)
            Exit Sub
        End If
        ' Saves the checkbox's CheckedNumber under the control name in sSection_.
        SetRegedit(sSection_, CType(sender, LrCheckBox).Name, CType(sender, LrCheckBox).CheckedNumber)
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

    ''' <summary>
    ''' SetDefChecked runs even during loading. The redraw skips the admin and panel checks that the
    ''' other settings handlers use.
    ''' </summary>
    Private Sub cboTL2_SelectionChangeCommitted(sender As Object, e As EventArgs) Handles cboTLMauSPO2.SelectionChangeCommitted, cboTLMauHA.SelectionChangeCommitted, cboTLMauNhietDo.SelectionChangeCommitted, cboTLMauIn.SelectionChangeCommitted
        If Disposing Then Exit Sub
        SetDefChecked(sender, "")
        If bDangNap_ Then Exit Sub
        oBitmap_ = VeBieuDo(0, oDtDS_, oDtTD_, True)
    End Sub

End Class
