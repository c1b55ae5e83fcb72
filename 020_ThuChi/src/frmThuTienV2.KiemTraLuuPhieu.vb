' Runs the checks a receipt or payment voucher must pass before it is saved, and switches or
' reloads the voucher being edited. ValidateData checks the entered content.
' KiemTraTrangThaiLuuPhieu reloads data and then runs ordered state checks: system lock, tax
' submission, book lock, payment status, advance-receipt settings, shift lock, deletion and a
' stored-procedure check. Each check writes its reason into msg, and the function returns True
' only when msg ends empty. SetAccessFlag and NapPhieu both end with InitInterface, so the form
' reflects the new mode or data.
Imports LrHelperCore
Imports LrHelperCore.ClsThanhToan
Imports LrHelperCore.ModLinhHel
Imports LrSystemCore
Imports LrSystemCore.Linh_ModPhanQuyen
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModThietLap
Imports LrSystemCore.ProcNames

Partial Public Class frmThuTienV2
    Inherits Form

    ''' <summary>Input checks before a save: with bbNhapNoiDungThuChi = 1 the content is required (2 only asks, later).</summary>
    Private Function ValidateData(ByRef msg As String) As Boolean
        ' msg is only ever set here, never cleared, so a non-empty msg passed in makes the result
        ' False.
        If ModThietLap.bbNhapNoiDungThuChi = 1 AndAlso ModGiapSys.IsNullOrEmpty(_rDortalorPhieu("noidungtc")) Then msg = "Bạn chưa nhập nội dung thu chi."
        Return ModGiapSys.IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' Failing checks either jump to HasError or leave msg set so later branches are skipped; the
    ''' caller reads the reason from msg.
    ''' </summary>
    Private Function KiemTraTrangThaiLuuPhieu(Optional ByRef msg As String = "") As Boolean
        Dim flgAdd = AccessFlag = AccessFlags.Insert
        Dim tb As DataTable

        ' Both reloads are skipped when _flgKhongNapLaiDlTruocLuu is set; add mode reloads
        ' Datas.None, edit mode reloads Datas.MaKhoiCon.
        If Not _flgKhongNapLaiDlTruocLuu AndAlso Not KiemTraCoTrangThaiDb(DB, MaKCB, msg) Then GoTo HasError
        If Not _flgKhongNapLaiDlTruocLuu AndAlso Not ReLoad(If(flgAdd, Datas.None, Datas.MaKhoiCon), False) Then msg = "Lỗi khi nạp lại dữ liệu." : GoTo HasError

        If ModGiapHel.KiemTraKhoaHeThong(uctNgayLap.Value) Then
            Dim ngayHienTai = Now()
            ' AddMonths(-1) keeps the year right, so a January run reports month 12 of the
            ' previous year; this branch needs no jump because the Else is bypassed.
            msg = "Thiết lập " & GetMemberName(Function() iNgayKhoaHeThong) & " đã khóa hệ thống, bạn không thể " & If(flgAdd, "thêm", "sửa") & " phiếu với ngày lập phiếu từ " & ngayHienTai.AddMonths(-1).Month & "/" & ngayHienTai.AddMonths(-1).Year & " trở về trước."

        Else
            If Not flgAdd Then
                ' Only in edit mode, a voucher already sent to tax is blocked unless permission
                ' checks are off or the user holds that edit right.
                If DaGuiLenThue AndAlso Not _flgKhongKtQuyen AndAlso Not CheckQuyen(LoaiQuyen.ThuChi, Quyens.SuaDortalorPhThuChiDaGuiLenThue, ChucNang.Xem, "", False, "", "", True) Then
                    msg = "Phiếu đã được gửi lên thuế."
                ElseIf DaKhoaSo Then
                    ' Shows "sổ" when dakhoaso is set and "ca" otherwise.
                    msg = "Ngày lập phiếu [" & CDate(_rDortalorPhieu("ngay")).ToString("dd/MM/yyyy HH:mm") & "] đã được khóa " & If(CBool(IsDBNull(_rDortalorPhieu("dakhoaso"), False)), "sổ", "ca") & " thu chi."
                    InitInterface()
                    GoTo HasError
                End If
            End If

            ' This patient-status reload runs just before StInfo is compared with the form.
            If Not _flgKhongNapLaiDlTruocLuu AndAlso Not ReLoad(Datas.TrangThaiBN, True) Then msg = "Lỗi khi nạp lại dữ liệu." : GoTo HasError

            ' A mismatch with the checkbox means the payment status changed after the form was
            ' filled.
            If StInfo.DaThanhToan <> chkSauThanhToan.Checked Then
                msg = "Bệnh nhân này đã được " & If(StInfo.DaThanhToan, "thanh toán", "hủy thanh toán") & " xin vui lòng hủy bỏ và thực hiện lại thao tác."

            Else
                If MaLoaiTc = MaLoaiTCs.TamThu Then
                    ' iCpTamThuSauRaVien 2 allows advance receipts even after discharge payment; 1
                    ' blocks only paid patients; 0 also blocks patients registered for discharge.
                    If StInfo.DaThanhToan AndAlso iCpTamThuSauRaVien <> 2 Then
                        msg = "Bệnh nhân đã thanh toán ra viện, bạn không thể lập phiếu tạm thu."
                    ElseIf StInfo.DangKyRaVien AndAlso iCpTamThuSauRaVien = 0 Then
                        msg = "Thiết lập " & GetMemberName(Function() iCpTamThuSauRaVien) & " không cho phép bạn lập phiếu tạm thu cho bệnh nhân đã đăng ký ra viện (Kết thúc khám bệnh)."
                    End If
                End If

                ' This is the exit for the messages set just above.
                If Not IsNullOrEmpty(msg) Then GoTo HasError

                If Not flgAdd AndAlso iSdKhoaCaThuChiTheoPhieu = 1 Then
                    ' Any procedure error arrives in msg; the lock is read from the first result
                    ' row.
                    tb = DB.StoredToDatatable(spchkkhoacatheophieu, msg, "mathuchi", SqlDbType.Int, MaThuChi)
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi kiểm tra trạng thái khóa ca (theo phiếu): " & msg
                        GoTo HasError
                    End If
                    If Not IsNullOrEmpty(tb.Rows(0)("makhoaca")) Then
                        ' The lock code is copied into the voucher row before failing.
                        _rDortalorPhieu("makhoaca") = tb.Rows(0)("makhoaca")
                        msg = "Phiếu đã được khóa ca (theo phiếu) bởi nhân viên [" & tb.Rows(0)("tennv").ToString & "] ngày " & CDate(tb.Rows(0)("ngay")).ToString("dd/MM/yyyy HH:mm")
                        GoTo HasError
                    End If
                End If

                If Not flgAdd AndAlso Not IsDBNull(_rDortalorPhieu("ngayhuy")) Then
                    msg = "Phiếu đã xóa, bạn không thể thực hiện thao tác này."

                ElseIf Not flgAdd Then
                    ' xoaphieu False asks the procedure to check editing, not deletion.
                    Dim tb1 As DataTable = DB.StoredToDatatable(spchksuaphieuthuchi, msg,
                                                                "mathuchi", SqlDbType.Int, MaThuChi,
                                                                "xoaphieu", SqlDbType.Bit, False)
                    If Not IsNullOrEmpty(msg) Then
                        msg = "Lỗi khi kiểm tra trạng thái: " & msg
                        GoTo HasError
                    End If
                    ' The row's msg replaces msg, so an empty value passes.
                    msg = tb1.Rows(0)("msg").ToString
                    If Not IsNullOrEmpty(msg) Then GoTo HasError
                    Dim alert = tb1.Rows(0)("alert").ToString
                    If Not IsNullOrEmpty(alert) Then
                        If MsgBox(alert & vbNewLine & "Bạn có chắc chắn muốn tiếp tục?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) <> Windows.Forms.DialogResult.Yes Then
                            ' Any answer other than Yes leaves msg non-empty, so the function
                            ' returns False.
                            msg = "$$$$"
                        End If
                    End If
                End If
            End If
        End If
HasError:
        Return IsNullOrEmpty(msg)
    End Function

    ''' <summary>
    ''' _flgCpSuaNgay is False when permission checks are off, or for automatic entries with
    ''' bKhongKtQuyenKhiTcTuDong set; otherwise the user's right decides it.
    ''' </summary>
    Private Sub SetAccessFlag(Optional ByVal val As AccessFlags = AccessFlags.Update)
        AccessFlag = val
        If _flgKhongKtQuyen Then
            _flgCpSuaNgay = False
        Else
            If _flgTuDong AndAlso bKhongKtQuyenKhiTcTuDong Then
                _flgCpSuaNgay = False
            Else
                _flgCpSuaNgay = CheckQuyen(LoaiQuyen.ThuChi, Quyens.SuaNgayPhThuChi, ChucNang.Xem, "", False, "", "", True)
            End If
        End If
        InitInterface()
    End Sub

    Private Function NapPhieu(ByVal maKCBPhieu As String, ByVal maThuChiPhieu As Integer, Optional ByRef msg As String = "") As Boolean
        ' The earlier value is kept so a caller that already set _flgIgnore still has it set
        ' afterwards.
        Dim t = _flgIgnore
        If Not t Then _flgIgnore = True
        DoGetData(maKCBPhieu, maThuChiPhieu, Datas.All, True, msg)
        If Not t Then _flgIgnore = False
        InitInterface()
        Return IsNullOrEmpty(msg)
    End Function
End Class
