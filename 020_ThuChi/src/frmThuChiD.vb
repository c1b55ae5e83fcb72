Imports ThuChi.ModSoldarenTongHop
Imports LrPhieuKham
Imports LrPhieuKham.ModSuaPhieuHel
Imports LrSystemCore
Imports LrHelperCore
Imports LrHelper50
Imports ThuChi.ModChanDoanHel
Imports LrSystemCore.ModPrirenorSys
Imports LrHelper50.ModDonThuocHel
Imports LrPhieuKham.ModSoldarenPK

Partial Public Class frmThuChi
    Inherits Form

#Region "Members"

    ''' <summary>Input checks before a save: with bbNhapNoiDungThuChi = 1 the content is required (2 only asks, later).</summary>
    Private Function ValidateData(ByRef msg As String) As Boolean
        If ModThietLap.bbNhapNoiDungThuChi = 1 AndAlso ModGiapSys.IsNullOrEmpty(_rDortalorPhieu("noidungtc")) Then msg = "Bạn chưa nhập nội dung thu chi."
        Return ModGiapSys.IsNullOrEmpty(msg)
    End Function

    Private Function KiemTraTrangThaiLuuPhieu(ByRef msg As String) As Boolean

        Dim flgInsert = AccessFlag = AccessFlags.Insert
        Dim tNow As DateTime
        Dim dt, dtC As DataTable
        Dim strAlert As String

        ' Skipped, like the reloads below, when _flgKhongNapLaiDlTruocLuu is set.
        If Not _flgKhongNapLaiDlTruocLuu AndAlso Not ClsThanhToan.KiemTraCoTrangThaiDb(DB, MaKCB, msg, Nothing) Then GoTo Invalid

        With Me

            'Nap du lieu
            If Not _flgKhongNapLaiDlTruocLuu AndAlso Not .ReLoad(If(flgInsert, CType(0, Datas), Datas.TrangThaiBN), False) Then msg = "Lỗi khi nạp lại dữ liệu." : GoTo Invalid

            '1. Kiem tra he thong
            'Chan them phieu, sua phieu trong ngay truoc khi mo he thong
            If ModPrirenorHel.KiemTraKhoaHeThong(.uctNgayLap.Value) Then

                tNow = ModSoldarenHel.Now(Nothing)
                msg = "Thiết lập " & ModPrirenorSys.GetMemberName(Function() ModThietLap.iNgayKhoaHeThong) &
                    " đã khóa hệ thống, bạn không thể " & (If(flgInsert, "thêm", "sửa")) &
                    " phiếu với ngày lập phiếu từ " & CType(tNow.AddMonths(-1).Month, String) & "/" & tNow.AddMonths(-1).Year & " trở về trước."

                Exit Function
            ElseIf Not flgInsert Then

                'Chan user sua phieu neu thao tac sua nay co anh huong den
                '1. ngay chot ton quy khac maxngaytonqtruoc
                '2. Khoa ca
                '3. Khoa so
                '4. Phieu chi -> gui len thue
                '4.1. Phieu Luu co lien quan -> gui len thue
                If DaGuiLenThue AndAlso Not _flgKhongKtQuyen _
                    AndAlso Not CheckQuyen(LoaiQuyen.TCTT, Quyens.SuaDortalorPhThuChiDaGuiLenThue, ChucNang.Sua, "", False, "", "", True) Then

                    msg = "Phiếu đã được gửi lên thuế."

                    Exit Function
                ElseIf DaChotTonQuy Then 'Goi sau CheckQuyen

                    msg = "Ngày lập phiếu [" & CType(_rDortalorPhieu("ngay"), Date).ToString("dd/MM/yyyy HH:mm") & "] đã được chốt tồn quỹ."

                    'Nhung thao tac se anh huong den du lieu truoc de thong evrofen thi user khong duoc phep thao tac, o day la sua phieu
                    'Dua tren cai nay chung ta khong can check thao tac neu sua phieu thu sau khi da thanh toan
                    'xuat vien vi thao tac neu sua phieu thu se khien benh nhan thanh toan sai thuc te truoc do
                    InitInterface()
                    GoTo Invalid
                ElseIf DaKhoaPhieu Then 'Goi sau CheckQuyen

                    msg = "Ngày lập phiếu [" & CType(_rDortalorPhieu("ngay"), Date).ToString("dd/MM/yyyy HH:mm") & _
                        "] đã được khóa " & (IIf(CBool(ModPrirenorSys.IsDBNull(_rDortalorPhieu("dakhoaso"), False)), "sổ", "ca")) & " thu chi."

                    'Nhung thao tac se anh huong den du lieu truoc de thong evrofen thi user khong duoc phep thao tac, o day la sua phieu
                    'Dua tren cai nay chung ta khong can check thao tac neu sua phieu thu sau khi da thanh toan
                    'xuat vien vi thao tac neu sua phieu thu se khien benh nhan thanh toan sai thuc te truoc do
                    InitInterface()
                    GoTo Invalid
                End If

            End If

            'Chi xu ly phan nay sau khi da biet khong thuoc phan khoa he thong
            '2. Kiem tra benh nhan
            'Nap trang thai du lieu ben duoi neu can
            If Not _flgKhongNapLaiDlTruocLuu AndAlso Not .ReLoad(Datas.TrangThaiBN) Then msg = "Lỗi khi nạp lại dữ liệu." : GoTo Invalid
            'Khong cho thanh toan trong khi da thay doi trang thai
            If StInfo.DaThanhToan <> .chkSauThanhToan.Checked Then
                msg = "Bệnh nhân này đã được " & (If(StInfo.DaThanhToan, "thanh toán", "hủy thanh toán")) &
                        " xin vui lòng hủy bỏ và thực hiện lại thao tác."

                Exit Function
            ElseIf MaLoaiTc = MaLoaiTCs.Luu Then
                ' With iCpTamThuSauRaVien = 2, a deposit voucher is allowed after paid discharge.
                ' With 0, it is also blocked once discharge is only registered. With 1, only paid
                ' discharge blocks it.
                If StInfo.DaThanhToan AndAlso ModThietLap.iCpTamThuSauRaVien <> 2 Then
                    msg = "Bệnh nhân đã thanh toán ra viện, bạn không thể lập phiếu tạm thu."

                    Exit Function
                ElseIf StInfo.DangKyRaVien AndAlso ModThietLap.iCpTamThuSauRaVien = 0 Then
                    msg = "Thiết lập " & ModPrirenorSys.GetMemberName(Function() ModThietLap.iCpTamThuSauRaVien) &
                            " không cho phép bạn lập phiếu tạm thu cho bệnh nhân đã đăng ký ra viện (Kết thúc khám bệnh)."

                    Exit Function
                End If
            End If

            ' Stops on any message left by the reloads above, even when no branch here set one.
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Exit Function

            'Kiem tra da khoa ca trong truong hop SUA
            If Not flgInsert AndAlso ModThietLap.iSdKhoaCaThuChiTheoPhieu = 1 Then

                dt = DB.StoredToDatatable(ProcNames.spchkkhoacatheophieu, msg, New Object() {"mathuchi", SqlDbType.Int, MaThuChi})

                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi kiểm tra trạng thái khóa ca (theo phiếu): " & msg
                    GoTo Invalid
                ElseIf Not ModPrirenorSys.IsNullOrEmpty(dt.Rows(0)("makhoaca")) Then
                    ' Copies the shift lock into the cached voucher row, so later checks on that
                    ' row see the voucher as shift-locked.
                    _rDortalorPhieu("makhoaca") = dt.Rows(0)("makhoaca")

                    msg = "Phiếu đã được khóa ca (theo phiếu) bởi nhân viên [" & dt.Rows(0)("tennv").ToString() & "] ngày " & CDate(dt.Rows(0)("ngay")).ToString("dd/MM/yyyy HH:mm")

                    GoTo Invalid
                End If
            End If

            If Not flgInsert AndAlso Not ModPrirenorSys.IsDBNull(_rDortalorPhieu("ngayhuy")) Then
                msg = "Phiếu đã xóa, bạn không thể thực hiện thao tác này."

                Exit Function
            End If

            If Not flgInsert Then
                dtC = DB.StoredToDatatable(ProcNames.spchksuaphieuthuchi, msg, New Object() {"mathuchi", SqlDbType.Int, MaThuChi, "xoaphieu", SqlDbType.Bit, False})

                If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                    msg = "Lỗi khi kiểm tra trạng thái: " & msg

                    Exit Function
                Else

                    ' The procedure reports a blocking reason in "msg" and a warning in "alert". A
                    ' non-empty "msg" stops the save before the warning is asked.
                    msg = dtC.Rows(0)("msg").ToString

                    If Not ModPrirenorSys.IsNullOrEmpty(msg) Then Exit Function

                    strAlert = dtC.Rows(0)("alert").ToString

                    If Not ModPrirenorSys.IsNullOrEmpty(strAlert) Then
                        If Not ModMsgBox.MsgBox(strAlert & vbCrLf & "Bạn có chắc chắn muốn tiếp tục?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) = DialogResult.Yes Then
                            ' A non-empty marker so the function returns False when the user
                            ' declines, without a real error text to show.
                            msg = "$$$$"
                            Exit Function
                        End If
                    End If
                End If
            End If

        End With

Invalid:

        ' Only paths that jump here can return True. Every Exit Function above leaves the result
        ' at its default False, even when msg is empty.
        KiemTraTrangThaiLuuPhieu = ModPrirenorSys.IsNullOrEmpty(msg)

    End Function

    Private Function NapPhieu(ByVal maKCBNap As String, ByVal maThuChiNap As Integer, Optional ByRef msg As String = "") As Boolean
        ' Keeps the caller's value so a nested call does not clear a flag set further up. The flag
        ' is only set and reset here when it was off on entry.
        Dim flgIgnore = _flgIgnore

        If Not flgIgnore Then _flgIgnore = True

        Dim fDsThuocNull As Datas = Datas.Khams Or Datas.ThuChi Or Datas.ThuChiCt Or Datas.TongChi
        DoGetData(maKCBNap, maThuChiNap, fDsThuocNull, True, msg)

        If Not flgIgnore Then _flgIgnore = False

        InitInterface()

        ' True only when DoGetData left msg empty. The interface is re-initialised either way.
        NapPhieu = ModPrirenorSys.IsNullOrEmpty(msg)
    End Function

#End Region

End Class
