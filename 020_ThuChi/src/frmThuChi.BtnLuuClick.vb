' Saves a receipt or payment voucher in frmThuChi when the save button is clicked. It checks
' rights, rejects vouchers already used, and saves through LuuPhieu. It then reloads the voucher
' through DoGetData and runs the follow-up steps: e-invoice issue, restoring the cash boxes,
' signing, printing, a stored procedure and a QR code, several of them only for particular
' sMaCoSoKCB codes. Every path ends at label 1, which closes the splash, clears _lstDortalorPhieu,
' restores the cursor and then reports the error or may close the form.
Imports System.Data.SqlClient
Imports LrHelperCore
Imports LrSystemCore
Imports LrWordsCore
Imports LrExcelDt_New
Imports DynamicComponents

Partial Public Class frmThuChi
    Inherits Form

    Private Sub btnLuu_Click(sender As Object, e As EventArgs) Handles btnLuu.Click
        If Not _flgKhongKtQuyen Then
            ' AndAlso binds tighter than OrElse, so this passes when automatic mode is on and
            ' checks are waived for it, or else when the user has both the view right and the add
            ' or edit right for the current mode. The empty Then branch means it passes; anything
            ' else exits.
            If _flgTuDong AndAlso bKhongKtQuyenKhiTcTuDong OrElse CheckQuyen(LoaiQuyen.Q_ThuChi, QuyenCs, ChucNang.Xem, "", True, "", "", True) AndAlso
               CheckQuyen(LoaiQuyen.Q_ThuChi, QuyenCs, If(AccessFlag = AccessFlags.Themmoi, ChucNang.Them, ChucNang.Sua), "", True, "", "", True) Then
            Else
                Exit Sub
            End If

            ' When editing a voucher whose "manv" differs from the current user (DBNull counts as
            ' 0), the extra right to edit others' vouchers is also required.
            If AccessFlag = AccessFlags.Sua AndAlso iNguoiDungID_ <> IsDBNull(_rDortalorPhieu("manv"), 0) AndAlso Not CheckQuyen(LoaiQuyen.Q_ThuChi, Quyens.SuaPhThuChiNgKhacLap, ChucNang.Xem, "", True, "", "", True) Then
                Exit Sub
            End If
        End If
        Dim splash = frmSplash.ShowSplashForm("Đang khởi tạo tiến trình....", "Lưu phiếu thu chi", Owner)

        ' True in edit mode; later it picks when the cash boxes are restored and the trangthai
        ' value (1 or 0) sent to spUpdateBanThanhToan.
        Dim flgDangKy As Boolean = (AccessFlag = AccessFlags.Sua)
        ' Both amounts are captured before saving, because the reload below overwrites the text
        ' boxes and they are put back afterwards.
        Dim sTienBnDua As String = txtTienBnDua.Text
        Dim sTienTraLai As String = txtTienTraLai.Text
        ' The cursor is set and later reset only when a wait cursor was not already showing, so an
        ' outer caller's wait cursor is left alone.
        Dim flgWaiCursor As Boolean = IsWaitCursor()
        If Not flgWaiCursor Then SetCursor(Cursors.WaitCursor)

        Dim sErr As String = ""


        WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 0", True)
        If _tbVoucher IsNot Nothing AndAlso _tbVoucher.Rows.Count > 0 Then
            splash.SetContent("Kiểm tra voucher...")
            ' Any row found for these voucher PelriMex means one was already used, and the save is
            ' abandoned before anything is written.
            Dim sSql = "Select * From thuchivoucher(NoLock) Where idvoucher In (" & Join(_tbVoucher.Rows.Cast(Of Object).Select(Function(q) q("idvoucher")).ToArray, ",") & ")"
            Dim sNote As String = ""
            Dim dtft = duLieuLamViec_.LayBangDL(sSql, sNote, False)
            If dtft.Rows.Count > 0 Then
                sErr = "Voucher đã được sử dụng"
                ' GoTo 1 skips the save and every post-save step, so only the cleanup and error
                ' display run.
                GoTo 1
            End If
        End If

        WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 1", True)
        splash.SetContent("Đang lưu phiếu...")
        Dim flgDaLuuNhung As Boolean = False
        Dim lstPelriMex As List(Of Int32) = Nothing
        LuuPhieu(sErr, flgDaLuuNhung, lstPelriMex)

        ' The post-save steps run only when LuuPhieu left sErr empty and flgDaLuuNhung False.
        If Not flgDaLuuNhung AndAlso IsNullOrEmpty(sErr) Then
            Dim flgIgnore = _flgIgnore 'fix lỗi AV khi lưu anh, xem phiếu thu, in hóa đơn chứng từ, hủy chứng từ
            WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 2", True)
            'Gọi LoadData đối với in và xem phiếu, in lần thứ nhất bỏ qua validate changes
            splash.SetContent("Đang nạp lại phiếu...")
            ' _flgIgnore is raised only if it was not already set, and lowered again only in that
            ' case, so a True set by a caller survives the reload.
            If Not flgIgnore Then _flgIgnore = True
            Dim dataflg As Datas = CType(215, Datas) 'Tất cả đều lấy lại thông tin phiếu. Lưu ý khi Save thì phải lấy cả số đã tạm ứng
            ' In view mode the voucher list flag is OR-ed into the reload flags.
            If _viewMode = Views.XemPhieu Then dataflg = dataflg Or Datas.DanhSachPhieu
            ' The voucher key is read from "mathuchi", using Integer.MinValue when it is DBNull.
            DoGetData(MaKCB, CInt(IsDBNull(_rDortalorPhieu("mathuchi"), Integer.MinValue)), dataflg, True, sErr)
            If Not flgIgnore Then _flgIgnore = False

            If Not IsNullOrEmpty(sErr) Then GoTo 1

            FocusAndSelectAll(txtTienBnDua)
            If _frmNguonTien IsNot Nothing Then
                _frmNguonTien.ReLoad()
            End If

            WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 3", True)
            Dim isTienMat2 As Boolean = False
            ' A DBNull "tienmat" counts as True here, so for this code a cash or unknown voucher
            ' skips the automatic invoice.
            If sMaCoSoKCB = "01939" AndAlso Not CBool(IsDBNull(_rDortalorPhieu("tienmat"), True)) Then
                isTienMat2 = True
            End If

            If MaLoaiTc = MaLoaiTCs.Thutientrongdot AndAlso chkTuDongXuatHD.Checked AndAlso Not CBool(_rDortalorPhieu("khongxuathddt")) AndAlso Not isTienMat2 Then
                splash.SetContent("Đang xuất hóa đơn...")
                Dim chkQuyen = True
                If sMaCoSoKCB = "19666" Then chkQuyen = CheckQuyen(LoaiQuyen.Q_ThuChi, "HoaDonDienTu", ChucNang.Xem, "", True, "", "", True)
                ' With a debugger attached the same invoice steps run without the Try, so any
                ' exception propagates instead of being shown in a message.
                If System.Diagnostics.Debugger.IsAttached Then
                    ' The right is needed in every case. With the setting at 1 the invoice is still
                    ' issued unless all four patient conditions hold.
                    If chkQuyen AndAlso (iKhongTuDongXuatHoaDonThue = 0 OrElse Not (iKhongTuDongXuatHoaDonThue = 1 AndAlso StInfo.DoiTuongBHYT AndAlso StInfo.DangDieuTri = 0 AndAlso Not StInfo.DungTuyen)) Then
                        Dim stpw = New Stopwatch
                        stpw.Start()
                        Dim f = New frmXuatHoaDon(True)
                        f.MaKCB = Me.MaKCB
                        ' One e-invoice is issued for each voucher in _lstDortalorPhieu, keyed by
                        ' its "mathuchi".
                        For i As Int32 = 0 To _lstDortalorPhieu.Count - 1
                            f.XuatHDDTTuDong(CStr(_lstDortalorPhieu(i)("mathuchi")))
                        Next
                        SaveLog(String.Concat(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), " - Tự động xuất hóa đơn makcb = '", MaKCB, "' - Time: ", CStr(stpw.ElapsedMilliseconds), "s"), "TuDongXuatHoaDon.log", "", True)
                        WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 3.1", True)
                    End If
                Else
                    Try
                        If chkQuyen AndAlso (iKhongTuDongXuatHoaDonThue = 0 OrElse Not (iKhongTuDongXuatHoaDonThue = 1 AndAlso StInfo.DoiTuongBHYT AndAlso StInfo.DangDieuTri = 0 AndAlso Not StInfo.DungTuyen)) Then
                            Dim stpw = New Stopwatch
                            stpw.Start()
                            Dim f = New frmXuatHoaDon(True)
                            f.MaKCB = Me.MaKCB
                            For i As Int32 = 0 To _lstDortalorPhieu.Count - 1
                                f.XuatHDDTTuDong(CStr(_lstDortalorPhieu(i)("mathuchi")))
                            Next
                            SaveLog(String.Concat(DateTime.Now.ToString("dd/MM/yyyy HH:mm:ss"), " - Tự động xuất hóa đơn makcb = '", MaKCB, "' - Time: ", CStr(stpw.ElapsedMilliseconds), "s"), "TuDongXuatHoaDon.log", "", True)
                            WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 3.1", True)
                        End If
                    Catch ex As Exception
                        ' The splash is made fully transparent while the error dialog is up, then
                        ' shown again.
                        splash.Opacity = 0
                        ErrorMessage("Lỗi khi xuất hóa đơn điện tử: " & ex.ToString, "", False, False)
                        splash.Opacity = 1
                    End Try
                End If
            End If

            'Khôi phục tiền bệnh nhân đưa sau khi lưu 1 phiếu thu
            'Nếu lưu liên tục nhiều phiếu mà lại khôi phục về tiền BN đưa gốc là sai
            WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 4", True)
            If flgDangKy OrElse _lstDortalorPhieu Is Nothing OrElse _lstDortalorPhieu.Count = 1 Then
                splash.SetContent("Đang khôi phục ô tiền bệnh nhân trả lại...")
                Dim flgIgnore2 = _flgIgnore
                ' The same guard on _flgIgnore as in the reload keeps the restored text from being
                ' handled as a user edit.
                If Not flgIgnore2 Then _flgIgnore = True
                txtTienBnDua.Text = sTienBnDua
                txtTienTraLai.Text = sTienTraLai
                If Not flgIgnore2 Then _flgIgnore = False
            End If

            'Sau khi lưu thì phải gọi proc ký số.
            Dim lstDangKyKyGuiThueLienTuc As New HashSet(Of String)({"89338", "01939"})
            ' For the codes in the set, the sign button is clicked in code right after the save.
            If lstDangKyKyGuiThueLienTuc.Contains(sMaCoSoKCB) Then
                btnKySo.PerformClick()
            End If

            Dim flgIsTienMat As Boolean = False
            If sMaCoSoKCB = "01939" AndAlso Not CBool(IsDBNull(_rDortalorPhieu("tienmat"), True)) Then
                flgIsTienMat = True
            End If
            ' The cash check matches the one before the invoice step, so cash vouchers for this
            ' code are not printed automatically.
            If chkTuDongIn.Checked AndAlso Not flgIsTienMat Then
                splash.SetContent("Đang in phiếu...")
                ' _flgTuDongIn stays True only while the print button's click runs, so that
                ' handler can tell an automatic print from a manual one.
                _flgTuDongIn = True
                ' Index 1 prints costs, index 2 prints the invoice, and any other index, including
                ' -1 when nothing is selected, prints the voucher.
                If cbxTuDongIn.SelectedIndex = 1 Then
                    btnInChiPhi.PerformClick()
                ElseIf cbxTuDongIn.SelectedIndex = 2 Then
                    btnInHoaDon.PerformClick()
                Else
                    btnInPhieu.PerformClick()
                End If
                _flgTuDongIn = False
            End If

            WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 5", True)

            If sMaCoSoKCB = "31031" Then
                splash.SetContent("Đang thực thi Proc spUpdateBanThanhToan...")
                Dim sErrTt = ""
                Dim sMotErrTt = ""
                ' The procedure runs once for each id LuuPhieu returned in lstPelriMex. Each
                ' failure is collected and joined with line breaks, so one message lists every
                ' failed id.
                For Each mathuchi As Integer In lstPelriMex
                    duLieuLamViec_.StoredExec("spUpdateBanThanhToan",
                                              sMotErrTt,
                                              "mathuchi",
                                              SqlDbType.Int, mathuchi,
                                              "trangthai",
                                              SqlDbType.Int, If(flgDangKy, 1, 0))
                    If Not IsNullOrEmpty(sMotErrTt) Then sErrTt &= If(sErrTt = "", "", vbCrLf) & sMotErrTt
                Next
                If Not LrSystemCore.IsNullOrEmpty(sErrTt) Then
                    splash.Opacity = 0
                    ErrorMessage("Lỗi khi gọi Proc spUpdateBanThanhToan: " & sErrTt, "", True, True)
                    splash.Opacity = 1
                End If
            End If
            WriteLineConsole(DateTime.Now.ToString("dd/MM/yyyy HH:mm") & ": Step 6", True)
            ' For this code, a refund voucher with "chi trả lại" checked triggers the adjustment
            ' button.
            If sMaCoSoKCB = "01939" AndAlso MaLoaiTc = MaLoaiTCs.Hoanung AndAlso chkChiTraLai.Checked Then
                btnDieuChinhHD.PerformClick()
            End If

            If sMaCoSoKCB = "01939" AndAlso (MaLoaiTc = MaLoaiTCs.Thutientrongdot OrElse MaLoaiTc = MaLoaiTCs.Nopdatonghop) AndAlso Not TienMat Then
                Try
                    ' The QR is built from SoPhieu and shown for non-cash in-period or combined
                    ' deposit vouchers. A failure shows an error and leaves the save in place.
                    DynQRKhongTienMat.genAndShowQR(SoPhieu)
                Catch ex As Exception
                    ErrorMessage("Lỗi khi hiện QR không tiền mặt: " + ex.ToString, "", True, True)
                End Try
            End If
        End If
1:
        ' Reached after a completed save and from each GoTo 1, so the splash close, list clear and
        ' cursor reset happen on every path.
        frmSplash.CloseSplashForm()
        _lstDortalorPhieu.Clear()
        If Not flgWaiCursor Then SetCursor(Nothing)
        If Not IsNullOrEmpty(sErr) Then
            ' The "$$$$" value still counts as an error, so auto-close is skipped, but no message
            ' is shown for it.
            If sErr <> "$$$$" Then ErrorMessage(sErr, "", True, True)
        Else
            Dim flgAutoClose As Boolean = False
            ' TuDongThuChi.ThuChiBenhNhan always allows auto-close. TamUng_NopThem allows it only
            ' for types other than in-period collection. DaiLyChiTraNoi allows it after the save.
            If bLuuLuonKhiTdThuChi = TuDongThuChi.ThuChiBenhNhan Then
                flgAutoClose = True
            ElseIf bLuuLuonKhiTdThuChi = TuDongThuChi.TamUng_NopThem AndAlso MaLoaiTc <> MaLoaiTCs.Thutientrongdot Then
                flgAutoClose = True
            ElseIf bLuuLuonKhiTdThuChi = TuDongThuChi.DaiLyChiTraNoi Then
                flgAutoClose = True 'Vẫn để thực hiện thêm mới phiếu chi trả nội bộ như thường lệ, sau khi lưu thành công xong thì đóng form.
            End If
            ' The form closes only in automatic mode, after a save with no error.
            If _flgTuDong AndAlso flgAutoClose Then Close() 'Giả sử như trường hợp thu nốt - in tổng hợp biên lai trong đợt - thì để bấm xuất hóa đơn xong vẫn đóng cho rồi
        End If
    End Sub

End Class
