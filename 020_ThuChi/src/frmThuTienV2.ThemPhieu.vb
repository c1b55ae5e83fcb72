' Prepares the form for entering a new receipt, advance or payment slip for the current patient,
' and reports whether the form is ready for input. ThemPhieu checks the patient's state against
' the settings, can recalculate charges, reloads patient data and lists, then fills the fields
' from several default sources in order: the per-patient default query, the slip structure saved
' in the INI file, and the default table. After that it fills the detail rows and the amount. The
' method uses two form flags: _flgIgnore stops change handlers from running while controls are set
' in code, and _flgKhongCNTien holds back total updates until loading ends. Every exit goes
' through KetThuc, which resets those flags and picks the final mode.
#Region " Imports "

Imports LrEnums.ModEnumSys
Imports LrHelperCore
Imports LrHelperKySo.ModKySo
Imports LrHelperKySo.ModProxy
Imports LrHelpers
Imports LrSystemCore
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModGiapSys
Imports LrSystemCore.ModLinhHel
Imports LrSystemCore.ModReportUtilities
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModThietLap
Imports ThuChi.ModThuChi

#End Region

Partial Public Class frmThuTienV2
    Inherits Form

#Region " Methods "

    ''' <summary>
    ''' Returns True only when msg is empty and the user did not decline the confirmation.
    ''' tinhLaiTien = False skips the charge recalculation. msg returns the error text to the
    ''' caller.
    ''' </summary>
    Private Function ThemPhieu(Optional tinhLaiTien As Boolean = True, Optional ByRef msg As String = "") As Boolean

        ' Set only when the user answers No at the confirmation. The form then goes back to View
        ' mode and the method returns False with an empty msg.
        Dim flgNhapLieu = False
        'Cursor
        Dim waitCursor As Boolean = IsWaitCursor()
        Dim rChiTiet As DataRow()
        ' Each flgSetCauHinh flag records that a field was filled from the per-patient default
        ' query. Later default sources check these flags so they do not overwrite that value.
        Dim flgOk As Boolean,
            flgSetCauHinhKhoaPhong As Boolean, flgSetCauHinhPhong As Boolean, flgSetCauHinhDoiTuong As Boolean
        Dim flgSetCauHinhQuyenThuChi As Boolean, flgSetCauHinhHinhTh As Boolean, flgSetCauHinhLyDoTK As Boolean
        Dim flgSetCauHinhNoiDung As Boolean, flgSetCauHinhTkNo As Boolean, flgSetCauHinhTkCo As Boolean
        Dim flgSetCauHinhSoTien As Boolean
        Dim tbCauHinh As DataTable, rCauHinh As DataRow, tbDortalorPhieu As DataTable, rDortalorPhieu As DataRow
        Dim vnThoiGian As Date, rTienMacDinh As DataRow
        Dim tinhTrangOut As String
        Dim rT As DataRow
        If (Not waitCursor) Then SetCursor(Cursors.WaitCursor)
        ' Holds back total updates while fields and rows are filled. KetThuc clears it, and the
        ' detail paths below clear it earlier before recalculating.
        _flgKhongCNTien = True

        ' Cleared because every check below treats any non-empty msg as a failure. Text left by
        ' the caller would otherwise abort the run.
        msg = "" 'Đảm bảo notice cho đúng.

        'Check co trang thai lap phieu thu
        If Not LrHelperCore.ClsThanhToan.KiemTraCoTrangThaiDb(DB, MaKCB, msg, Nothing) Then GoTo KetThuc

        'Nếu đang chọn phiếu trong chế độ lập phiếu thì giữ nó lại;
        'nhằm cho phép đổi trạng thái giữa lập phiếu mới và lập giống trước
        rChiTiet = Nothing
        ' When already in new-slip mode, keeps the rows that currently hold a value. After the
        ' data is reloaded their selections are applied again to the matching rows.
        If _viewMode = ViewModes.LapPhieu AndAlso SrcChiTiet IsNot Nothing Then _
            rChiTiet = SrcChiTiet.AsEnumerable.Where(Function(x) Not IsNullOrEmpty(GetGiaTriTc(x, False))).ToArray
        ' An empty selection is treated as none, so the receipt branch below takes the
        ' default-amount path.
        If rChiTiet IsNot Nothing AndAlso rChiTiet.Count = 0 Then rChiTiet = Nothing

        If _viewMode <> ViewModes.LapPhieu Then
            ' Raises _flgIgnore so that switching mode and checking the radio button do not run
            ' their handlers. It is cleared afterwards only if it was not already raised.
            flgOk = _flgIgnore : If Not flgOk Then _flgIgnore = True
            SetViewMode(ViewModes.LapPhieu)
            If Not rbbLapPhieu.Checked Then rbbLapPhieu.Checked = True
            If Not flgOk Then _flgIgnore = False
            'Cần nạp các giá trị cho các control cũ; giống như không có chuyển đổi trạng thái
        End If
        ' Must be set before the default-query block, which runs only while AccessFlag is Add.
        SetAccessFlag(AccessFlags.Add)

        pnlDortalorPhieu.Refresh()

        ' Reloads the patient's category and benefit level. A failure sets msg and jumps to
        ' KetThuc.
        If Not ReLoad( _
            Datas.Doi_Tuong + _
            Datas.Muc_Huong + _
            Datas.Reload_DoiTuong + _
            Datas.Reload_MucHuong, True) Then msg = "Lỗi khi nạp lại đối tượng và mức hưởng của bệnh nhân." : GoTo KetThuc
        'Xét trường hợp thêm vào đã trả viện
        If MaLoaiTc = MaLoaiTCs.TamThu AndAlso StInfo.DaThanhToan AndAlso iCpTamThuSauRaVien <> 2 Then
            msg = "Bệnh nhân đã thanh toán ra viện, bạn không thể lập phiếu tạm thu."
            GoTo KetThuc
        ElseIf MaLoaiTc = MaLoaiTCs.TamThu AndAlso StInfo.DangKyRaVien AndAlso iCpTamThuSauRaVien = 0 Then
            msg = "Thiết lập " & GetMemberName(Function() iCpTamThuSauRaVien) & " không cho phép lập phiếu tạm thu cho bệnh nhân đã đăng ký ra viện (Kết thúc khám bệnh)."
            GoTo KetThuc
        ElseIf MaLoaiTc = MaLoaiTCs.Thu AndAlso StInfo.NoiTru AndAlso
            iKhongCpThuNoiTruThuTruocRv = 1 AndAlso Not StInfo.DangKyRaVien Then
            msg = "Thiết lập " & GetMemberName(Function() iKhongCpThuNoiTruThuTruocRv) & " không cho phép lập phiếu thu cho bệnh nhân nội trú chưa đăng ký ra viện."
            GoTo KetThuc
        ElseIf (MaLoaiTc = MaLoaiTCs.Thu AndAlso iKhongCpThuNoiTruThuTruocRv = 2) AndAlso
               Not StInfo.DaThanhToan AndAlso (StInfo.DangDieuTri = IntVal(DangDieuTri.NoiTru) OrElse StInfo.DangDieuTri = IntVal(DangDieuTri.VeNhaLv)) Then
            msg = "Thiết lập [" & GetMemberName(Function() iKhongCpThuNoiTruThuTruocRv) & "] không cho phép bạn lập phiếu thu trước thanh toán cho bệnh nhân nội trú."
            GoTo KetThuc
        ElseIf MaLoaiTc = MaLoaiTCs.Chi AndAlso StInfo.DaThanhToan AndAlso iCamChiSauThanhToan <> 0 Then
            msg = "Thiết lập [" & GetMemberName(Function() iCamChiSauThanhToan) & "] không cho phép lập phiếu chi sau thanh toán."
            GoTo KetThuc
        End If

        ' Stops on any message left by the status check or the reload, even if those calls did not
        ' report failure.
        If Not IsNullOrEmpty(msg) Then GoTo KetThuc

        If MaLoaiTc = MaLoaiTCs.Thu AndAlso iCanhBaoThuTienSauRVTruocTT = 1 Then
            If StInfo.DangKyRaVien AndAlso Not StInfo.DaThanhToan Then
                ' Asks for confirmation when a receipt is made after discharge registration but
                ' before payment. Any answer other than Yes ends without an error message.
                If ModMsgBox.MsgBox("Bệnh nhân chưa thanh toán ra viện." & vbCrLf & _
                          "Bạn có chắc chắn muốn lập phiếu thu sau ra viện, trước thanh toán cho bệnh nhân?", "", _
                    MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, Nothing, 0) <> _
                    DialogResult.Yes Then
                    flgNhapLieu = True
                    GoTo KetThuc
                End If
            End If
        End If

        'Thanh toán xong không tính lại tiền: không cho phép chi tiền dự ứng tự động; 
        'tuy nhiên vẫn phải cho phép bổ sung chi phí khác
        If Not StInfo.DaThanhToan AndAlso MaLoaiTc = MaLoaiTCs.Thu AndAlso tinhLaiTien Then ClsThanhToan.TinhTienBNdb(DB, MaKCB, TinhTienBNOptions.TinhLaiTien, msg, Nothing) 'Non-V3
        If Not IsNullOrEmpty(msg) Then GoTo KetThuc

        ' Loads the split settings when auto-split is on (setting 2 or the checkbox), or when
        ' categories are loaded by split ratio.
        If iTdTachPhieuThuTienBN = 2 OrElse Me.chkTdTachPhieu.Checked Then
            'Nếu có tự động tách phiếu thì gọi thiết lập tách phiếu ở đây
            If Not NapThietLapTachPhieu(msg) Then GoTo KetThuc
        ElseIf bCpNapCpThuTheoTlTach Then
            'Nếu không tự động tách phiếu nhưng thiết lập tách phiếu theo tỷ lệ tách phiếu thì nạp lại loại chi phí
            If Not NapThietLapTachPhieu(msg) Then GoTo KetThuc
        End If

        ' Reloads the patient data with change handlers held back. The previous _flgIgnore value
        ' is kept so that an outer caller's suppression stays in place.
        Dim flgOldIgnore As Boolean = _flgIgnore
        If Not flgOldIgnore Then _flgIgnore = True
        DoGetData(MaKCB, 0, Datas.Du_Lieu_BN + Datas.Tim_Dang_Dieu_Tri, True, msg)
        If Not flgOldIgnore Then _flgIgnore = False
        If Not IsNullOrEmpty(msg) Then GoTo KetThuc
        ' The lists must be ready before the combo boxes below are given values.
        If Not KhoiTaoDanhMuc(msg) Then GoTo KetThuc

        ' One timestamp is used for the slip date, the out-of-hours check and the benefit-level
        ' query at 219, so all three agree.
        vnThoiGian = LrHelperCore.ModLinhHel.Now(Nothing)

        uctNgayLap.Value = vnThoiGian

        chkNgoaiGio.Checked = NgoaiGio(vnThoiGian, "")

        'Cần lưu các bản mặc định xong mới cần chọn, nếu không sẽ bị ghi đè
        tbCauHinh = Nothing : rCauHinh = Nothing
        flgSetCauHinhKhoaPhong = False : flgSetCauHinhPhong = False : flgSetCauHinhDoiTuong = False
        flgSetCauHinhQuyenThuChi = False : flgSetCauHinhHinhTh = False : flgSetCauHinhLyDoTK = False
        flgSetCauHinhNoiDung = False : flgSetCauHinhTkNo = False : flgSetCauHinhTkCo = False
        flgSetCauHinhSoTien = False
        ' Fills fields from the per-patient defaults. Each column is applied only if it exists and
        ' is not null, and each one sets its flag. A query error is shown but does not stop the
        ' method, and rCauHinh stays Nothing.
        If AccessFlag = AccessFlags.Add Then 'Cau hinh tu Phieu
            tinhTrangOut = ""
            tbCauHinh = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchibn, tinhTrangOut, _
                New Object() {"makcb", SqlDbType.NVarChar, MaKCB, "maloaitc", SqlDbType.Int, MaLoaiTc, "sauthanhtoan", SqlDbType.Bit, _
                              StInfo.DaThanhToan})
            If Not IsNullOrEmpty(tinhTrangOut) Then
                tinhTrangOut = "Lỗi khi nạp dữ liệu mặc định thu chi: " & tinhTrangOut
                ErrorMessage(tinhTrangOut, "", True, True)
            Else
                ' Only the first row of the result is used.
                rCauHinh = tbCauHinh.Rows(0)
                If (tbCauHinh.Columns.Contains("makk") AndAlso Not IsDBNull(rCauHinh("makk"))) Then _
                    txtKhoa.SelectedValue = rCauHinh("makk") : flgSetCauHinhKhoaPhong = True
                If (tbCauHinh.Columns.Contains("maphong") AndAlso Not IsDBNull(rCauHinh("maphong"))) Then _
          txtPhong.SelectedValue = rCauHinh("maphong") : flgSetCauHinhPhong = True
                If (tbCauHinh.Columns.Contains("madangtc") AndAlso Not IsDBNull(rCauHinh("madangtc"))) Then _
          txtDangTC.SelectedValue = rCauHinh("madangtc") : flgSetCauHinhDoiTuong = True
                If (tbCauHinh.Columns.Contains("maquyentc") AndAlso Not IsDBNull(rCauHinh("maquyentc"))) Then _
         txtQuyen.SelectedValue = rCauHinh("maquyentc") : flgSetCauHinhQuyenThuChi = True
                If (tbCauHinh.Columns.Contains("mahinhthuctt") AndAlso Not IsDBNull(rCauHinh("mahinhthuctt"))) Then _
                   txtHtThToan.SelectedValue = rCauHinh("mahinhthuctt") : flgSetCauHinhHinhTh = True
                If (tbCauHinh.Columns.Contains("malydotc") AndAlso Not IsDBNull(rCauHinh("malydotc"))) Then _
         txtLyDoTK.SelectedValue = rCauHinh("malydotc") : flgSetCauHinhLyDoTK = True
                If (tbCauHinh.Columns.Contains("noidungtc") AndAlso Not IsDBNull(rCauHinh("noidungtc"))) Then _
                   txtNoiDung.Text = rCauHinh("noidungtc").ToString : flgSetCauHinhNoiDung = True
                If (tbCauHinh.Columns.Contains("tkno") AndAlso Not IsDBNull(rCauHinh("tkno"))) Then _
         Me.txtTkNo.Text = rCauHinh("tkno").ToString : flgSetCauHinhTkNo = True
                If (tbCauHinh.Columns.Contains("tkco") AndAlso Not IsDBNull(rCauHinh("tkco"))) Then _
         Me.txtTkCo.Text = rCauHinh("tkco").ToString : flgSetCauHinhTkCo = True
                ' An amount from the defaults also sets flgSetCauHinhSoTien, which stops every
                ' later amount rule from replacing it.
                If (tbCauHinh.Columns.Contains("sotien") AndAlso Not IsDBNull(rCauHinh("sotien"))) Then _
                    TienPhieu = CDec(rCauHinh("sotien")) : SetTienBangSo(TienPhieu) : flgSetCauHinhSoTien = True
            End If
        End If

        'Nạp lại cau truc cau phieu
        tinhTrangOut = mIni_.ReadString("_DortalorPhieu", "", MIniKey, Nothing)
        tbDortalorPhieu = ToDataTable(tinhTrangOut)
        rDortalorPhieu = If(tbDortalorPhieu Is Nothing OrElse tbDortalorPhieu.Rows.Count = 0, Nothing, tbDortalorPhieu.Rows(0))
        ' Selects the structure's book only if the defaults did not set one and that book is in
        ' the loaded book list.
        If rDortalorPhieu IsNot Nothing AndAlso Not flgSetCauHinhQuyenThuChi AndAlso Not IsNullOrEmpty(rDortalorPhieu("maquyentc")) Then
            Dim thus As DataRow = Nothing
            If txtQuyen.DataSource IsNot Nothing Then thus = txtQuyen.DataSource.AsEnumerable.Where(Function(x) CInt(x("maquyentc")) = CInt(rDortalorPhieu("maquyentc"))).FirstOrDefault
            If thus IsNot Nothing Then
                flgOldIgnore = _flgIgnore
                If Not flgOldIgnore Then _flgIgnore = True
                txtQuyen.SelectedValue = thus("maquyentc")
                If Not flgOldIgnore Then _flgIgnore = False
            End If
        End If
        If Not flgSetCauHinhHinhTh AndAlso txtHtThToan.DataSource IsNot Nothing Then 'Tìm bản ghi thỏa mãn đầu tiên
            rT = Nothing
            ' Takes the first active, printable payment method equal to ihtTm, ordered by display
            ' order and then id. If none is found, it falls back to the method saved in the
            ' structure.
            rT = txtHtThToan.DataSource.AsEnumerable.Where(Function(x) CInt(x("mahinhthuctt")) = ihtTm AndAlso CInt(x("active")) = 1 AndAlso _
                CInt(x("coinphieu")) = 1).OrderBy(Function(x) x("thutucuahienthi")).ThenBy(Function(x) x("id")).FirstOrDefault
            If rT Is Nothing AndAlso tbDortalorPhieu IsNot Nothing AndAlso tbDortalorPhieu.Rows.Count > 0 AndAlso _
           Not IsNullOrEmpty(rDortalorPhieu("mahinhthuctt")) Then _
                rT = txtHtThToan.DataSource.AsEnumerable.Where(Function(x) CInt(x("mahinhthuctt")) = CInt(rDortalorPhieu("mahinhthuctt"))).FirstOrDefault
            If rT IsNot Nothing Then txtHtThToan.SelectedValue = rT("mahinhthuctt")
            'Không cần break do nếu dang có giá trị thì sẽ không cần xử lý tiếp(chung cho tất cả)
        End If  'Nếu đã thay đổi ht thanh toán thì thôi; không xử lý theo cấu trúc nữa.
        ' Structure values for reason and accounts apply only where the defaults left them unset
        ' and the structure has the column.
        If Not flgSetCauHinhLyDoTK AndAlso rDortalorPhieu IsNot Nothing AndAlso tbDortalorPhieu.Columns.Contains("malydotc") Then _
            txtLyDoTK.SelectedValue = rDortalorPhieu("malydotc")
        If Not flgSetCauHinhTkNo AndAlso rDortalorPhieu IsNot Nothing AndAlso tbDortalorPhieu.Columns.Contains("tkno") Then _
            Me.txtTkNo.Text = rDortalorPhieu("tkno").ToString
        If Not flgSetCauHinhTkCo AndAlso rDortalorPhieu IsNot Nothing AndAlso tbDortalorPhieu.Columns.Contains("tkco") Then _
            Me.txtTkCo.Text = rDortalorPhieu("tkco").ToString
        'OK Đã có giá trị mới cần set; nếu chưa có gt quyển thì set theo quyển đầu tiên
        If Not _flgTuDong AndAlso Not flgSetCauHinhQuyenThuChi AndAlso IsNullOrEmpty(Me.txtQuyen.Text) Then
            flgOk = _flgIgnore : If Not flgOk Then _flgIgnore = True
            If txtQuyen.DataSource Is Nothing OrElse txtQuyen.DataSource.Rows.Count = 0 Then txtQuyen.SelectedValue = Nothing Else txtQuyen.SelectFirstValue()
            If Not flgOk Then _flgIgnore = False
        End If

        Dim tmpStr As String = ""
        ' Generates the invoice number when the slip is added, but only if a book is selected and
        ' both settings allow it. A generation error is shown and msg is cleared, so the slip can
        ' still be created.
        If IsDBNull(txtQuyen.SelectedValue, Nothing) IsNot Nothing AndAlso iSinhSoHdTcLucThemPhieu = 1 AndAlso ChkSinhSoHD() Then _
            tmpStr = ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc, LoaiTcKhac.Tat_ca, CInt(txtQuyen.SelectedValue), iNguoiDungID_, "", msg) : If Not IsNullOrEmpty(msg) Then ErrorMessage(msg, "", False, False) : msg = ""
        txtSoHoaDon.Text = IsNullOrEmpty(tmpStr, "")
        ' An empty number is stored as DBNull in the slip row.
        _rDortalorPhieu("sohoadon") = If(Not IsNullOrEmpty(tmpStr), tmpStr, DBNull.Value)

        ' For this facility code the payment method is left empty instead of taking the first
        ' entry.
        If sMaCoSoKCB = "22027" Then 'Chưa qd mặc định cho cái này
            txtHtThToan.SelectedValue = Nothing
        ElseIf Not _flgTuDong AndAlso Not flgSetCauHinhHinhTh AndAlso IsNullOrEmpty(txtHtThToan.Text) Then
            txtHtThToan.SelectFirstValue()
        End If

        ' The benefit level at the slip time. Its first row supplies the registration-route and
        ' benefit parameters below, but only when bncothe is true.
        _tbMucHuong = DB.StoredToDatatable(ProcNames.spgetmuchuongbn, msg, _
            {"makcb", SqlDbType.NVarChar, MaKCB, "ngay", SqlDbType.DateTime, vnThoiGian})
        If Not IsNullOrEmpty(msg) Then GoTo KetThuc

        'Nạp mặc định thu chi
        If kieuMacDinhThuChi <> 1 Then
            _tbMacDinhTc = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchi, msg, _
                {"maloaitc", SqlDbType.Int, If(_flgTuDong AndAlso _loaiPhieuTdSinh = 1, LoaiTc.Chi_hoan_ung, MaLoaiTc), _
                 "madoituong", SqlDbType.Int, StInfo.MaDoiTuong, "dangdieutri", SqlDbType.Int, StInfo.DangDieuTri, _
                 "matuyedangky", SqlDbType.Int, If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("matuyendangky")), _
                 "maquyenloi", SqlDbType.Int, If(_tbMucHuong.Rows.Count = 0 OrElse Not _tbMucHuong.Rows(0)("bncothe"), DBNull.Value, _tbMucHuong.Rows(0)("maquyenloi")), _
                 "sautt", SqlDbType.Bit, StInfo.DaThanhToan})
            If Not IsNullOrEmpty(msg) Then ErrorMessage("Lỗi khi nạp dữ liệu mặc định thu chi: " & msg, "", True, True) : msg = ""
            'Nạp dữ liệu vào chi tiết phiếu mặc định
            If _tbMacDinhTc IsNot Nothing AndAlso _tbMacDinhTc.Rows.Count > 0 Then
                'Khúc này chưa có hướng giải quyết, tạm cho lý do nhập viện trong trường hợp nhập ra kcb 

                If Not flgSetCauHinhLyDoTK Then txtLyDoTK.SelectedValue = IsDBNull(_tbMacDinhTc.Rows(0)("malydotc"), 0)
                If Not flgSetCauHinhNoiDung Then txtNoiDung.Text = _tbMacDinhTc.Rows(0)("noidungtc").ToString
                If Not flgSetCauHinhTkNo Then Me.txtTkNo.Text = _tbMacDinhTc.Rows(0)("tkno").ToString
                If Not flgSetCauHinhTkCo Then Me.txtTkCo.Text = _tbMacDinhTc.Rows(0)("tkco").ToString
                ' An advance slip takes the default amount only if none came from the defaults
                ' query. A payment slip takes the default amount even when an amount came from the
                ' defaults query.
                If (Not flgSetCauHinhSoTien AndAlso MaLoaiTc = MaLoaiTCs.TamThu) OrElse MaLoaiTc = MaLoaiTCs.Chi Then _
                    TienPhieu = IsDBNull(_tbMacDinhTc.Rows(0)("sotien"), 0) : SetTienBangSo(TienPhieu)
            End If
        Else 'Không nạp mặc định thu chi mà lấy theo cấu trúc phiếu thu chi.

            ' With this setting the values from the saved structure above are the only defaults
            ' used.
            _tbMacDinhTc = Nothing 'Nạp Cấu trúc đã thực hiện trước sẽ tốt hơn

        End If

        ' Fills the unit, tax, bank and address fields from the defaults row, each group only when
        ' its display setting is on.
        If AccessFlag = AccessFlags.Add Then
            'Nap thong tin don vi
            If tbCauHinh IsNot Nothing AndAlso tbCauHinh.Rows.Count > 0 Then
                rCauHinh = tbCauHinh.Rows(0)
                If bSdTenDvMaSoThueSoTK Then
                    If tbCauHinh.Columns.Contains("tendonvi") Then txtTenDV.Text = rCauHinh("tendonvi").ToString
                    If tbCauHinh.Columns.Contains("masothue") Then txtMaSoThue.Text = rCauHinh("masothue").ToString
                    If tbCauHinh.Columns.Contains("sotaikhoan") Then txtSoTaiKhoan.Text = rCauHinh("sotaikhoan").ToString
                End If
                If sdChuTKChiNhanhNgHang = 1 Then
                    If tbCauHinh.Columns.Contains("chutaikhoan") Then txtChuTaiKhoan.Text = rCauHinh("chutaikhoan").ToString
                    If tbCauHinh.Columns.Contains("chinhanh") Then txtChiNhanh.Text = rCauHinh("chinhanh").ToString
                    If tbCauHinh.Columns.Contains("manganhang") Then txtNganHang.SelectedValue = rCauHinh("manganhang")
                End If
                If sdDiaChiDonViThuChi = 1 AndAlso tbCauHinh.Columns.Contains("diachidonvi") Then txtDiaChiDV.Text = rCauHinh("diachidonvi").ToString
            End If
        End If

        chkSauThanhToan.Checked = StInfo.DaThanhToan

        'Cần thêm các phiếu thu BHTT cũ vào: chỉ trong phieu thu mới 
        If MaLoaiTc = LoaiTc.Thu Then

            ' Applies the earlier choices to the reloaded rows, matched by id. A fee part is
            ' marked again only if it was marked before and the new row has an amount for it.
            ' CongTongTien runs once per row if any part was marked.
            If rChiTiet IsNot Nothing Then
                For Each r As DataRow In rChiTiet
                    Dim rTmp As DataRow = SrcChiTiet.AsEnumerable.Where(Function(x) x("id").Equals(r("id"))).FirstOrDefault
                    If rTmp IsNot Nothing Then
                        'Một cái bảo hiểm
                        flgOk = False
                        If IsDBNull(r("thubn"), False) AndAlso Not IsDBNull(rTmp("tienbn")) Then _
                            rTmp("thubn") = True : flgOk = True
                        If IsDBNull(r("thuch"), False) AndAlso Not IsDBNull(rTmp("tiench")) Then _
                            rTmp("thuch") = True : flgOk = True
                        If IsDBNull(r("thudc"), False) AndAlso Not IsDBNull(rTmp("tiendc")) Then _
                            rTmp("thudc") = True : flgOk = True
                        If flgOk Then CongTongTien(rTmp)
                    End If
                Next
                ' Totals are recomputed once after all rows are marked, not once per row.
                UpdateChkState() : _flgKhongCNTien = False : UpdateTongTien()
            Else
                'Thay đổi giải pháp: Kiểm tra có sự thay đổi giá trị chkGomDcTong hay không, nếu có thì nạp lại tiền
                Dim oldGomDcTong As Boolean = chkGomDcTong.Checked
                ' ThuTcChiPhi may change chkGomDcTong. The old state is kept when categories are
                ' loaded by split ratio and some are selected. Otherwise the box is cleared for
                ' patients who have not paid.
                ThuTcChiPhi(True, Nothing)
                If bCpNapCpThuTheoTlTach AndAlso Not mtsLoaiChiPhi.IsUnSelectedAll AndAlso
                    chkGomDcTong.Checked <> oldGomDcTong Then
                    'Giữ nguyên trạng thái cũ
                    chkGomDcTong.Checked = oldGomDcTong
                Else
                    'Kiểm tra check của chkGomDcTong: nếu chưa thanh toán xóa
                    If Not StInfo.DaThanhToan Then chkGomDcTong.Checked = False
                End If
                ' The amount rules below read the first row of the default-amount table.
                rTienMacDinh = _tbTienMacDinh.Rows(0)
                'Thuật toán nạp tiền thanh toán trước

                '' Thiết lập "Không cho phép chi hoàn ứng" đã thanh toán thì mới xử lý
                If Not flgSetCauHinhSoTien AndAlso sdQtKhongChiHoanUng = 1 AndAlso StInfo.DaThanhToan Then
                    TienPhieu = rTienMacDinh("tienthucl") : SetTienBangSo(TienPhieu)
                ElseIf Not flgSetCauHinhSoTien AndAlso (sdQtKhongChiHoanUng = 1 OrElse iAnPhieuChiHUTrenTongHopTc = 0) AndAlso
                    StInfo.DaThanhToan AndAlso (mtsLoaiChiPhi.IsSelectedAll OrElse mtsLoaiChiPhi.IsUnSelectedAll) Then
                    ' A package amount takes priority. Example: tiengoidv 0 and tienthucl -50
                    ' assigns nothing, so SetTienBangSo shows the amount TienPhieu already holds.
                    If IsDBNull(rTienMacDinh("tiengoidv"), 0) <> 0 Then
                        TienPhieu = rTienMacDinh("tiengoidv")
                    ElseIf rTienMacDinh("tienthucl") >= 0 Then
                        TienPhieu = rTienMacDinh("tienthucl")
                    End If : SetTienBangSo(TienPhieu)
                ElseIf Not flgSetCauHinhSoTien Then
                    ' If no other rule applies, the amount comes from the selected detail rows.
                    _flgKhongCNTien = False : UpdateTongTien(True)
                End If
            End If
        End If

        ' The sweep option takes the remaining amount, with negatives set to zero. Example: -200
        ' gives 0 and 300 gives 300.
        If MaLoaiTc = LoaiTc.Thu AndAlso sdQtKhongChiHoanUng = 0 AndAlso bSdThuChiVetTien Then 'giải pháp vét để thu
            If Not flgSetCauHinhSoTien Then TienPhieu = If(_tbTienMacDinh.Rows(0)("tienthucl") > 0, _tbTienMacDinh.Rows(0)("tienthucl"), 0) : SetTienBangSo(TienPhieu)
        End If

        If Not IsNullOrEmpty(msg) Then GoTo KetThuc
        ' Must run before TongTienChiTietDc is read below.
        UpdateTienChiTiet()
        If MaLoaiTc = MaLoaiTCs.Thu AndAlso sdQtKhongChiHoanUng = 1 AndAlso StInfo.DaThanhToan Then
            '' Thiết lập "Không cho phép chi hoàn ứng" đã thanh toán thì mới xử lý
            Dim rPM As DataRow = _tbTienMacDinh.Rows(0)
            ' The advance deduction is capped at the detail total. Example: a deduction of 500
            ' against a total of 300 stores 300.
            Dim doiTruTamThu As Decimal = IsDBNull(rPM("doitrutamthucl"), 0)

            If doiTruTamThu > TongTienChiTietDc Then doiTruTamThu = TongTienChiTietDc
            If _rDoiTruTamThu IsNot Nothing Then _rDoiTruTamThu("sotien") = doiTruTamThu
        End If

        ' Puts focus on the detail grid for receipts and on the amount box for other slips.
        If MaLoaiTc = MaLoaiTCs.Thu Then
            dtgChiTiet.Focus()
        Else
            txtTienBangSo.Focus() : txtTienBangSo.SelectAll()
        End If

' Single exit point. It resets the update flags and returns to View mode on an error or when the
' user declines. Otherwise it sets up the entry interface and restores the cursor.
KetThuc:
        _flgDaUpdateTongTien = False
        _flgKhongCNTien = False
        If flgNhapLieu OrElse Not IsNullOrEmpty(msg) Then
            SetAccessFlag(AccessFlags.View)
        Else
            InitInterface()
        End If
        If Not waitCursor Then SetCursor(Nothing)
        Return Not flgNhapLieu AndAlso IsNullOrEmpty(msg)
    End Function
#End Region

End Class
