' Holds the checks the thu-chi slip form runs before it loads, saves, edits or deletes a slip.
' NapThietLapTachPhieu reads the automatic slip-split rules into _tbTlTuDongTach for receipt slips
' and rebuilds the cost-type picker from them. KiemTraSoHoaDon checks the invoice number against
' the active book's range. KiemTraTrangThaiSuaPhieu chains local status flags, database procedures
' and a user prompt. Each check reports through the ByRef msg and returns True only when msg ends
' empty.
Imports LrHelperCore
Imports LrHelperCore.ModPrirenorHel
Imports LrHelperCore.ModSoldarenHel
Imports LrSystemCore
Imports LrSystemCore.Soldaren_ModPhanQuyen
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModThietLap

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only receipt slips (PhieuThu) get split rules and extra picker rows; any other slip type
    ''' clears _tbTlTuDongTach at the end.
    ''' </summary>
    Private Function NapThietLapTachPhieu(Optional ByRef msg As String = "") As Boolean
        If MaLoaiTc = MaLoaiTCs.PhieuThu Then
            Dim tb = ExEnum(Of LoaiChiPhiThus).ToDataTable.DefaultView.ToTable("tbLoaiChiPhi", False, "intval", "displayedtext")
            Dim col = tb.Columns.Add("tltdtach", GetType(System.Object))

            'Nạp thêm thiết lập tách phiếu tự động (nếu có cấu hình)
            _tbTlTuDongTach = DB.LayBangTheoTen(TbNames.tltachphieuthu, msg, "", False, True, "", "")
            ' Leaving here returns the default False, and msg keeps the load error.
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi nạp thiết lập tự động tách phiếu: " & msg : Exit Function
            col = _tbTlTuDongTach.Columns.Add("lstptthue", GetType(List(Of Decimal)))
            col = _tbTlTuDongTach.Columns.Add("lstptthuetxt", GetType(String))
            Try
                Dim lstptthue As List(Of Decimal)
                Dim ptthue As String
                For Each d As DataRow In _tbTlTuDongTach.Rows
                    ptthue = d("ptthue").ToString
                    ' Spaces are dropped and non-numeric parts are filtered out before parsing, so
                    ' "5; 8;x" gives the list 5, 8.
                    lstptthue = ptthue.Replace(" ", "").Split(";"c).ToList().Where(AddressOf IsNumeric).Select(AddressOf Decimal.Parse).ToList()
                    d("lstptthue") = lstptthue : d("lstptthuetxt") = ""
                    If lstptthue.Count > 0 Then d("lstptthuetxt") = StrJoin(lstptthue.Select(Function(x) CObj(x)).ToArray, "; ", "{", "}")
                    ' Each comma list becomes brace-wrapped items: "1, 2,3" loses its spaces to
                    ' "1,2,3", the Replace gives "1}, {2}, {3", and the outer braces complete
                    ' "{1}, {2}, {3}".
                    If Not IsNullOrEmpty(d("madoituong")) Then d("madoituong") = "{" & d("madoituong").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("dangdieutri")) Then d("dangdieutri") = "{" & d("dangdieutri").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("maquyenloi")) Then d("maquyenloi") = "{" & d("maquyenloi").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("matuyendangky")) Then d("matuyendangky") = "{" & d("matuyendangky").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("maloaik")) Then d("maloaik") = "{" & d("maloaik").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("makhoan")) Then d("makhoan") = "{" & d("makhoan").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("maloaidichvu")) Then d("maloaidichvu") = "{" & d("maloaidichvu").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("makk")) Then d("makk") = "{" & d("makk").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("makkthu")) Then d("makkthu") = "{" & d("makkthu").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("manhomtachphthu")) Then d("manhomtachphthu") = "{" & d("manhomtachphthu").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("sauthanhtoan")) Then d("sauthanhtoan") = "{" & d("sauthanhtoan").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    If Not IsNullOrEmpty(d("manv")) Then d("manv") = "{" & d("manv").ToString.Replace(" ", "").Replace(",", "}, {") & "}"
                    ' A rule without an order value gets 999, so it sorts after rules whose thutu
                    ' is below 999.
                    If IsDBNull(d("thutu")) Then d("thutu") = 999
                Next
            Catch ex As Exception
                msg = "Lỗi khi đọc dữ liệu thiết lập tự động tách phiếu: " & ex.ToString : Exit Function
            End Try
            _tbTlTuDongTach.DefaultView.Sort = "thutu"
            ' The sorted view is copied back into _tbTlTuDongTach, so later loops over its rows
            ' follow thutu order.
            _tbTlTuDongTach = _tbTlTuDongTach.DefaultView.ToTable

            ' No split rows are added when bCpNapCpThuTheoTlTach is off or no rule was loaded;
            ' _tbTlTuDongTach still holds any rules that were loaded.
            Dim exithuchi As Boolean = (Not bCpNapCpThuTheoTlTach OrElse _tbTlTuDongTach Is Nothing OrElse _tbTlTuDongTach.Rows.Count <= 0)
            If Not exithuchi Then
                Dim drtt As DataRow = Nothing
                For Each dcf As DataRow In _tbTlTuDongTach.Rows
                    drtt = tb.NewRow() : tb.Rows.Add(drtt)
                    ' Each rule becomes a picker item keyed 100 + matdtach (rule 3 gives 103), and
                    ' the rule row itself is stored in tltdtach.
                    drtt("intval") = 100 + dcf("matdtach") : drtt("displayedtext") = dcf("tentdtach") : drtt("tltdtach") = dcf
                Next
                ' A final item keyed 999 with no rule row collects the costs that no rule splits
                ' out.
                drtt = tb.NewRow() : tb.Rows.Add(drtt)
                drtt("intval") = 999 : drtt("displayedtext") = "Chi phí còn lại không tách phiếu" : drtt("tltdtach") = Nothing
            End If

            ' The DataSource is still Nothing only on the first load, and the current selection is
            ' captured before rebinding replaces the items.
            Dim flnb As Boolean = mtsLoaiChiPhi.DataSource Is Nothing
            Dim sLoaiChiPhiChon As String = mtsLoaiChiPhi.SelectedString
            ' _flgIgnore is raised while the picker is rebound and lowered afterwards only if it
            ' was False before, so a caller that already set it keeps it set.
            Dim flgIgnoreCu As Boolean = _flgIgnore : If Not flgIgnoreCu Then _flgIgnore = True
            mtsLoaiChiPhi.DataSource = tb
            ' With chkNhoMayCon checked, the first load restores the selection saved in the ini
            ' file and later loads keep the previous selection; unchecked clears it.
            If chkNhoMayCon.Checked Then
                If flnb Then
                    mtsLoaiChiPhi.SelectedString = mIni_.ReadString(KeyMiniCfgs.LoaiChiPhiThu, "", MIniKey, Nothing)
                Else
                    mtsLoaiChiPhi.SelectedString = sLoaiChiPhiChon
                End If
            Else
                mtsLoaiChiPhi.SelectedString = "" 'Bỏ chọn các loại chi phí đang được chọn.
            End If
            If Not flgIgnoreCu Then _flgIgnore = False
        Else
            _tbTlTuDongTach = Nothing
        End If
        Return IsNullOrEmpty(msg)
    End Function
    Private Function KiemTraSoHoaDon(Optional ByVal maquyentc As Int32 = Integer.MinValue, Optional ByVal sohoadon As String = Nothing _
                                     , Optional ByRef msg As String = "") As Boolean
        ' Integer.MinValue means no book was passed. The book then comes from txtQuyen, and an
        ' empty invoice number is generated for the book on _rDortalorPhieu.
        Dim tuSinh = (maquyentc = Integer.MinValue)
        Dim snum As Integer
        If maquyentc = Integer.MinValue Then maquyentc = txtQuyen.SelectedValue
        If IsNullOrEmpty(sohoadon) Then sohoadon = txtSoHoaDon.Text
        If tuSinh AndAlso IsNullOrEmpty(txtSoHoaDon.Text) Then
            ' An empty number is filled in by ClsThanhToan.SinhSoHoaDonDb before validation. A
            ' failure there returns False with its msg.
            txtSoHoaDon.Text = ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc, Nothing, _rDortalorPhieu("maquyentc"), iNguoiDungID_, "", msg)
            If Not IsNullOrEmpty(msg) Then Exit Function
            sohoadon = txtSoHoaDon.Text
        End If
        Dim qt = DB.LayBangTheoTen(TbNames.dmquyentc, msg, "", False, True, "", "")
        If Not IsNullOrEmpty(msg) OrElse qt Is Nothing Then
            msg = "Lỗi khi nạp danh mục quyển thu chi: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.")
            Exit Function
        End If
        ' The book must match the current slip type and the book id and be in the HoatDong state;
        ' a missing or inactive book gets the not-found message.
        Dim q = qt.AsEnumerable.Where(Function(x) _
                                CInt(x("maloaitc")) = MaLoaiTc And CInt(x("maquyentc")) = maquyentc _
                                AndAlso CInt(x("trangthai")) = DmQuyenTcTrangThais.HoatDong).FirstOrDefault
        If q Is Nothing Then
            msg = "Quyển " & DisplayedText(MaLoaiTc) & " không tồn tại hoặc đã bị xóa."
        Else
            snum = -1
            ' The number must parse as an integer within [somin; somax]: with somin 1 and somax
            ' 50, "51" and "abc" both fail.
            If Not Integer.TryParse(sohoadon, snum) OrElse snum < q("somin") OrElse snum > q("somax") Then
                msg = "Số hóa đơn trên quyển " & DisplayedText(MaLoaiTc) _
                    & " [" & q("tenquyen").ToString & "] phải là số nguyên có giá trị nằm trong khoảng [" _
                    & q("somin").ToString & "; " & q("somax").ToString & "]."
                FocusAndSelectAll(txtSoHoaDon)
            End If
        End If
        Return IsNullOrEmpty(msg)
    End Function
    Private Function KiemTraTrangThaiSuaPhieu(ByRef msg As String, ByVal xoaPhieu As Boolean) As Boolean
        Dim tdl As DataRow = Nothing
        ' A failed state check goes to the common exit, and the result then depends on the msg
        ' that check set.
        If Not ClsThanhToan.KiemTraCoTrangThaiDb(DB, MaKCB, msg, tdl) Then GoTo ExitSub
        Dim st As String = If(xoaPhieu, "xóa", "sửa")
        Call DoGetData(MaKCB, MaThuChi, Datas.TrangThaiPhieu, True, msg) : If Not IsNullOrEmpty(msg) Then Exit Function
        ' Cancel approval applies to every slip type when the setting is 2, and only to receipt
        ' slips when it is 1.
        Dim allowDh As Boolean = ModThietLap.sdChucNangDuyetHuyThuChi = 2 OrElse (ModThietLap.sdChucNangDuyetHuyThuChi = 1 AndAlso MaLoaiTc = MaLoaiTCs.PhieuThu)
        ' Only the first matching branch sets msg. Most branches also reset the form with
        ' InitInterface, but the fund-closing branch jumps straight to the exit.
        If DaThanhToanKTM Then
            msg = "Phiếu đã được thanh toán không tiền mặt" : InitInterface()
        ElseIf iSdKhoaCaThuChiTheoPhieu = 1 AndAlso DaKhoaCaPhieu Then
            msg = "Phiếu đã được khóa ca thu chi (theo phiếu)" : InitInterface()
        ElseIf DaChotTonQuy Then
            msg = "Phiếu đã được chốt tồn quỹ." : GoTo ExitSub
        ElseIf DaKhoaPhieu Then
            msg = "Phiếu đã được khóa sổ thu chi (khóa ca thu chi)." : InitInterface()
        ElseIf Not xoaPhieu AndAlso allowDh AndAlso sdChucNangDuyetSuaThuChi = 0 AndAlso DaDuyetHuy Then
            msg = "Phiếu đã được duyệt hủy." : InitInterface()
        ElseIf Not xoaPhieu AndAlso allowDh AndAlso sdChucNangDuyetSuaThuChi = 0 AndAlso DaGuiDuyetHuy Then
            msg = "Phiếu đã được gửi duyệt hủy." : InitInterface()
        ElseIf (xoaPhieu OrElse sdChucNangDuyetSuaThuChi = 1) AndAlso allowDh AndAlso Not DaDuyetHuy Then
            msg = "Phiếu chưa được duyệt " _
            & If(xoaPhieu, "hủy", "sửa") & " bạn không thể " & If(xoaPhieu, "hủy", "sửa") & "." : InitInterface()
        ElseIf DaGuiLenThue AndAlso (xoaPhieu OrElse (Not _flgKhongKtQuyen AndAlso Not CheckQuyen(LoaiQuyen.THUCHI _
                                                                                         , Quyens.SuaDortalorPhThuChiDaGuiLenThue, ChucNang.Xem, "", False, "", "", True))) Then
            msg = "Phiếu đã được gửi lên thuế." : InitInterface()
        ElseIf Not IsDBNull(_rDortalorPhieu("ngayhuy")) Then
            msg = "Phiếu đã xóa, bạn không thể thực hiện thao tác này." : InitInterface()
        End If
        If Not IsNullOrEmpty(msg) Then GoTo ExitSub
        ' The QR-payment block applies only to deletes and only when sMaCoSoKCB equals the code
        ' tested here.
        If sMaCoSoKCB = "01939" AndAlso DaGenQR AndAlso xoaPhieu Then
            msg = "Phiếu đã được sinh QR thanh toán không tiền mặt, bạn không thể xóa." : GoTo ExitSub
        End If
        ' Patient status is refreshed in full so that the discharge and payment checks below read
        ' current values.
        StInfo.RefreshData(LayTrangThaiBNOptions.AllInfo, msg) : If Not IsNullOrEmpty(msg) Then Exit Function

        'Kiểm tra tạm thu sau ra viện (theo thiết lập)
        If MaLoaiTc = MaLoaiTCs.PhieuTamThu AndAlso iCpTamThuSauRaVien = 0 AndAlso StInfo.DangKyRaVien Then
            msg = "Thiết lập " & GetMemberName(Function() iCpTamThuSauRaVien) & " không cho phép bạn " _
                & st & " phiếu tạm thu cho bệnh nhân đã đăng ký ra viện (Kết thúc khám bệnh)."
        ElseIf chkSauThanhToan.Checked <> StInfo.DaThanhToan Then
            msg = "Bệnh nhân " & If(StInfo.DaThanhToan, "đã", "chưa") & " thanh toán ra viện, bạn không thể " & st & " phiếu " _
                & DisplayedText(MaLoaiTc) & " lập " & If(chkSauThanhToan.Checked, "sau", "trước") & " thanh toán."
        End If
        If Not IsNullOrEmpty(msg) Then GoTo ExitSub
        'Kiểm tra tháng khóa sổ
        If KiemTraKhoaHeThong(uctNgayLap.Value) Then
            Dim t = Now(Nothing).AddMonths(-1) : msg = "Thiết lập " & GetMemberName(Function() iNgayKhoaHeThong) & " đã khóa hệ thống, bạn không thể " _
                & st & " phiếu được lập từ " & t.Month.ToString & "/" & t.Year.ToString & " trở về trước."
            GoTo ExitSub
        ElseIf MaLoaiTc = MaLoaiTCs.PhieuThu Then
            'Kiểm tra phiếu thu đã được khóa chi phí
            Dim okh = DB.StoredToDataset("spchkkhoachiphitc", msg, "mathuchi", SqlDbType.Int, MaThuChi)
            If Not IsNullOrEmpty(msg) OrElse okh Is Nothing Then msg = "Lỗi khi kiểm tra khóa chi phí: " & IsNullOrEmpty(msg, "Dữ liệu Nothing.") : GoTo ExitSub
            If CBool(okh.Tables(0).Rows(0)("dakhoa")) Then
                msg = "Bệnh nhân có các chi phí sau (thuộc phiếu) đã được khóa chi phí, bạn không thể " & st & " phiếu thu: " _
                    & vbCrLf & "  + " & StrJoin((From r As DataRow In okh.Tables(1) Select ten = r("tencp").ToString).ToArray, vbCrLf & "  + ")
                GoTo ExitSub
            End If
        End If
        ' Under per-slip shift locking, a non-empty makhoaca in the procedure's first row means
        ' the slip is locked, and the message names the employee and lock time.
        If iSdKhoaCaThuChiTheoPhieu = 1 Then
            Dim iAllowSuaKhoaCa = DB.StoredToDatatable(ProcNames.spchkkhoacatheophieu, msg, "mathuchi", SqlDbType.Int, MaThuChi)
            If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi kiểm tra trạng thái khóa ca (theo phiếu): " & msg : GoTo ExitSub
            If Not IsNullOrEmpty(iAllowSuaKhoaCa.Rows(0)("makhoaca")) Then
                ' The lock id is written to _rDortalorPhieu before the message is built.
                _rDortalorPhieu("makhoaca") = iAllowSuaKhoaCa.Rows(0)("makhoaca")
                msg = "Phiếu đã được khóa ca (theo phiếu) bởi nhân viên [" _
                    & iAllowSuaKhoaCa.Rows(0)("tennv").ToString & "] ngày " _
                    & CDate(iAllowSuaKhoaCa.Rows(0)("ngay")).ToString("dd/MM/yyyy HH:mm") : GoTo ExitSub
            End If
        End If

        ' The server-side check runs last, after all local checks pass. A non-empty msg column
        ' blocks the action, while a non-empty alert column only asks the user to confirm.
        Dim dt = DB.StoredToDatatable(ProcNames.spchksuaphieuthuchi, msg, "mathuchi", SqlDbType.Int, MaThuChi, "xoaphieu", SqlDbType.Bit, xoaPhieu)
        If Not IsNullOrEmpty(msg) Then msg = "Lỗi khi kiểm tra trạng thái: " & msg : Exit Function
        msg = dt.Rows(0)("msg").ToString : If Not IsNullOrEmpty(msg) Then GoTo ExitSub
        Dim alrt = dt.Rows(0)("alert").ToString
        ' Declining the prompt sets a non-empty marker msg, so the function returns False without
        ' a fresh error text.
        If Not IsNullOrEmpty(alrt) AndAlso MsgBox(alrt & vbCrLf & "Bạn có chắc chắn muốn tiếp tục?", "", MessageBoxButtons.YesNo, _
                MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.Yes _
                Then msg = "$$$$" : GoTo ExitSub
' All GoTo paths land here, and the result is True only when msg is empty.
ExitSub:
        Return IsNullOrEmpty(msg)
    End Function
    ''' <summary>
    ''' Without the delete flag, the check runs in edit mode.
    ''' </summary>
    Private Function KiemTraTrangThaiSuaPhieu(ByRef msg As String) As Boolean
        Return KiemTraTrangThaiSuaPhieu(msg, False)
    End Function
End Class
