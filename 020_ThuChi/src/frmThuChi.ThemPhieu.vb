' Puts the collection form into add mode and prepares a new receipt, advance or payment slip for
' the current patient visit. ThemPhieu first checks the visit's database state and the facility
' settings that can forbid the slip type, and asks the user to confirm where a setting or a server
' check calls for it. It then fills the header in a fixed order: patient-specific defaults, then
' the last header saved in the ini file, then the general collection defaults, so each field keeps
' the first value it gets. Last it presets the amount and the cost grid, resets the payment-source
' form, and finishes through one shared exit label that picks the final interface mode.
Imports LrHelperCore
Imports LrSystemCore
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModSystem
Imports LrSystemCore.ModThietLap

Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form
#Region "Xu ly luu du lieu"

    ''' <summary>
    ''' Returns True only when the slip is ready for input. A user cancel returns False with msg
    ''' empty, and a failed check returns False with msg set, so callers can tell the two apart;
    ''' tinhLaiTien allows the patient totals to be recalculated before a receipt.
    ''' </summary>
    Private Function ThemPhieu(ByVal tinhLaiTien As Boolean, _
                               ByRef msg As String) As Boolean
        Dim flgHuy As Boolean = False
        ' Remembers whether a wait cursor was already showing, so the exit code restores the
        ' cursor only when this call set it and a calling operation keeps its own cursor.
        Dim flgIsWaitCursor As Boolean = ModPrirenorSys.IsWaitCursor()
        If Not flgIsWaitCursor Then ModPrirenorSys.SetCursor(Cursors.WaitCursor)
        _tbDeNghiTamUng = Nothing
        ' The flag stays True while fields are filled and is cleared just before the explicit
        ' UpdateTongTien calls and at the exit label.
        _flgKhongCNTien = True
        msg = ""
        ' Any failure from the visit-state check ends the method through PhanKetThuc with the
        ' returned message.
        If Not LrHelperCore.ClsThanhToan.KiemTraCoTrangThaiDb(DB, MaKCB, msg, Nothing) Then
            GoTo PhanKetThuc
        End If
        Dim rCpChuaThu() As DataRow = Nothing
        ' The uncollected cost rows are captured before the view is switched and reloaded below,
        ' so the receipt branch later uses this copy.
        If _viewMode = Views.XemCpChuaThu Then
            rCpChuaThu = (From c As DataRow In SrcCpChuaThu Select c).ToArray
        End If
        ' An empty copy becomes Nothing, so later code only has to test for Nothing.
        If rCpChuaThu Is Nothing OrElse rCpChuaThu.Count = 0 Then
            rCpChuaThu = Nothing
        End If
        If rbbLapPhieu.Checked = False Then rbbLapPhieu.Checked = True
        ' The view switches to add mode before the reload, and the exit label switches back to
        ' view mode if any check fails.
        Call SetAccessFlag(AccessFlags.Them)
        pnlDortalorPhieu.Refresh()
        If Not ReLoad(Datas.treeMTC_face) Then
            GoTo PhanKetThuc
        End If
        ' Rules per slip type that can forbid the slip. Each one only sets msg, and the single
        ' test after the block aborts.
        If MaLoaiTc = MaLoaiTCs.MaLoaiTCTamThu Then
            ' Advance after payment is refused unless iCpTamThuSauRaVien is 2. Advance after
            ' discharge registration is refused only when it is 0.
            If StInfo.DaThanhToan AndAlso iCpTamThuSauRaVien <> 2 Then
                msg = "Bệnh nhân đã thanh toán ra viện, bạn không thể lập phiếu tạm thu."
            ElseIf StInfo.DangKyRaVien AndAlso iCpTamThuSauRaVien = 0 Then
                msg = "Thiết lập " & ModPrirenorSys.GetMemberName(Function() iCpTamThuSauRaVien) &
                    " không cho phép lập phiếu tạm thu cho bệnh nhân đã đăng ký ra viện (Kết thúc khám bệnh)."
            End If
        ElseIf MaLoaiTc = MaLoaiTCs.MaLoaiTCThu Then
            ' Setting 1 refuses receipts for inpatients not yet registered for discharge. Setting
            ' 2 refuses them before payment while the treatment state is MoVaoKhoa or MoKhamBenh,
            ' and this second rule does not test NoiTru.
            If StInfo.NoiTru AndAlso iKhongCpThuNoiTruThuTruocRv = 1 AndAlso Not StInfo.DangKyRaVien Then
                msg = "Thiết lập " & ModPrirenorSys.GetMemberName(Function() iKhongCpThuNoiTruThuTruocRv) &
                    " không cho phép lập phiếu thu cho bệnh nhân nội trú chưa đăng ký ra viện."
            ElseIf iKhongCpThuNoiTruThuTruocRv = 2 AndAlso
                   Not StInfo.DaThanhToan AndAlso (StInfo.DangDieuTri = ModEnumUlt.IntVal(DangDieuTri.MoVaoKhoa) OrElse
                                                   StInfo.DangDieuTri = ModEnumUlt.IntVal(DangDieuTri.MoKhamBenh)) Then
                msg = "Thiết lập [" & ModPrirenorSys.GetMemberName(Function() iKhongCpThuNoiTruThuTruocRv) &
                    "] không cho phép bạn lập phiếu thu trước thanh toán cho bệnh nhân nội trú."
            End If
        ElseIf MaLoaiTc = MaLoaiTCs.MaLoaiTCChi Then
            ' Any nonzero iCamChiSauThanhToan refuses a payment slip once the patient has paid.
            If StInfo.DaThanhToan AndAlso iCamChiSauThanhToan <> 0 Then
                msg = "Thiết lập [" & ModPrirenorSys.GetMemberName(Function() iCamChiSauThanhToan) &
                    "] không cho phép lập phiếu chi sau thanh toán."
            End If
        End If
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo PhanKetThuc
        ' This is a warning, not a rule: answering anything but Yes cancels with flgHuy set and
        ' msg left empty.
        If MaLoaiTc = MaLoaiTCs.MaLoaiTCThu AndAlso iCanhBaoThuTienSauRVTruocTT = 1 Then
            If StInfo.DangKyRaVien AndAlso Not StInfo.DaThanhToan Then
                If MsgBox("Bệnh nhân chưa thanh toán ra viện." & vbCrLf & "Bạn có chắc chắn muốn lập phiếu thu sau ra viện, " &
                          "trước thanh toán cho bệnh nhân?", "", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation,
                          MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.Yes Then
                    flgHuy = True
                    GoTo PhanKetThuc
                End If
            End If
        End If
        ' Setting 1 always requires a ward advance request, and setting 2 requires one only before
        ' payment. The request row must already be loaded in _rDeNghiTamUng.
        If MaLoaiTc = MaLoaiTCs.MaLoaiTCTamThu AndAlso
            (iBbLapPhieuTuDeNghiTamUng = 1 OrElse (iBbLapPhieuTuDeNghiTamUng = 2 AndAlso Not StInfo.DaThanhToan)) _
            AndAlso _rDeNghiTamUng Is Nothing Then
            msg = "Thiết lập [" & ModPrirenorSys.GetMemberName(Function() iBbLapPhieuTuDeNghiTamUng) &
                    "] chỉ cho phép bạn lập phiếu khi khoa đã đề nghị tạm ứng."
            GoTo PhanKetThuc
        End If
        ' Patient totals are recalculated only for a receipt on an unpaid visit when the caller
        ' asks for it, so the amounts read later are current.
        If StInfo.DaThanhToan = False AndAlso MaLoaiTc = MaLoaiTCs.MaLoaiTCThu AndAlso tinhLaiTien Then
            LrHelperCore.ClsThanhToan.TinhTienBNdb(DB, MaKCB, LrHelperCore.TinhTienBNOptions.TinhHoaDon, msg, Nothing)
        End If
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo PhanKetThuc
        ' The server-side check returns a row whose msg column blocks the slip and whose alert
        ' column asks for confirmation.
        Dim tb As DataTable = DB.StoredToDatatable(ProcNames.spchktruocthemthuchi, msg, "makcb", SqlDbType.NVarChar, MaKCB, _
                                                   "maloaitc", SqlDbType.Int, MaLoaiTc)
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
            msg = "Lỗi khi kiểm tra trước thêm phiếu: " & msg
            GoTo PhanKetThuc
        End If
        If tb IsNot Nothing AndAlso tb.Rows.Count > 0 Then
            Dim dRow As DataRow = tb.Rows(0)
            If Not ModPrirenorSys.IsNullOrEmpty(dRow("msg")) Then
                msg = dRow("msg").ToString
                GoTo PhanKetThuc
            End If
            If Not ModPrirenorSys.IsNullOrEmpty(dRow("alert")) Then
                Dim thongBao As String = dRow("alert").ToString
                If MsgBox(thongBao, "", MessageBoxButtons.YesNo, MessageBoxIcon.Question,
                          MessageBoxDefaultButton.Button1, Nothing, 0) <> DialogResult.Yes Then
                    flgHuy = True
                    GoTo PhanKetThuc
                End If
            End If
        End If
        ' The split-slip settings are loaded when automatic splitting is set to 2, the split box
        ' is ticked, or bCpNapCpThuTheoTlTach is on.
        If iTdTachPhieuThuTienBN = 2 OrElse chkTdTachPhieu.Checked OrElse bCpNapCpThuTheoTlTach Then
            If Not NapThietLapTachPhieu(msg) Then GoTo PhanKetThuc
        End If
        ' _flgIgnore is raised for the reload and put back only if this method raised it, so a
        ' caller that had already set it keeps it. The same pattern repeats below.
        Dim flgIgnore_ As Boolean = _flgIgnore
        If Not flgIgnore_ Then _flgIgnore = True
        Call DoGetData(MaKCB, 0, Datas.uc_DeNghi_TamUng_KE, True, msg)
        If Not flgIgnore_ Then _flgIgnore = False
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo PhanKetThuc
        If Not KhoiTaoDanhMuc(msg) Then
            GoTo PhanKetThuc
        End If
        ' One timestamp serves the date box, the after-hours flag and the benefit-level query, so
        ' all three agree.
        Dim ngayLap As Date = ModSoldarenHel.Now(Nothing)
        uctNgayLap.Value = ngayLap
        chkNgoaiGio.Checked = ModDorrolioHel.NgoaiGio(ngayLap, "")
        Dim tbMacDinh As DataTable = Nothing
        Dim rMacDinh As DataRow = Nothing
        Dim macDinhLyDo As Boolean = False
        Dim macDinhHtThToan As Boolean = False
        Dim macDinhPhong As Boolean = False
        Dim macDinhKhoa As Boolean = False
        Dim macDinhDangTC As Boolean = False
        Dim macDinhQuyen As Boolean = False
        Dim macDinhNoiDung As Boolean = False
        Dim macDinhTkNo As Boolean = False
        Dim macDinhTkCo As Boolean = False
        Dim macDinhTien As Boolean = False
        ' Defaults for this visit are read only in add mode. Each macDinh flag records that a
        ' field was filled here, so the later fallbacks leave that field alone.
        If AccessFlag = AccessFlags.Them Then
            Dim msgTc As String = ""
            tbMacDinh = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchibn, msgTc, _
                                       "makcb", SqlDbType.NVarChar, MaKCB, _
                                       "maloaitc", SqlDbType.Int, MaLoaiTc, _
                                       "sauthanhtoan", SqlDbType.Bit, StInfo.DaThanhToan)
            If Not ModPrirenorSys.IsNullOrEmpty(msgTc) Then
                msgTc = "Lỗi khi nạp dữ liệu mặc định thu chi: " & msgTc
                ErrorMessage(msgTc, "", True, True)
                ' A failed defaults query is shown but does not abort. It jumps past the defaults,
                ' so every macDinh flag stays False and the later fallbacks fill all fields.
                GoTo PhanNapTienDouble
            End If
            rMacDinh = tbMacDinh.Rows(0)
            ' Each default is applied only if the procedure returned that column with a non-null
            ' value.
            If tbMacDinh.Columns.Contains("makk") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("makk")) Then
                txtKhoa.SelectedValue = rMacDinh("makk")
                macDinhKhoa = True
            End If
            If tbMacDinh.Columns.Contains("maphong") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("maphong")) Then
                txtPhong.SelectedValue = rMacDinh("maphong")
                macDinhPhong = True
            End If
            If tbMacDinh.Columns.Contains("madangtc") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("madangtc")) Then
                txtDangTC.SelectedValue = rMacDinh("madangtc")
                macDinhDangTC = True
            End If
            If tbMacDinh.Columns.Contains("maquyentc") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("maquyentc")) Then
                txtQuyen.SelectedValue = rMacDinh("maquyentc")
                macDinhQuyen = True
            End If
            If tbMacDinh.Columns.Contains("mahinhthuctt") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("mahinhthuctt")) Then
                txtHtThToan.SelectedValue = rMacDinh("mahinhthuctt")
                macDinhHtThToan = True
            End If
            If tbMacDinh.Columns.Contains("malydotc") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("malydotc")) Then
                txtLyDoTK.SelectedValue = rMacDinh("malydotc")
                macDinhLyDo = True
            End If
            If tbMacDinh.Columns.Contains("noidungtc") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("noidungtc")) Then
                txtNoiDung.Text = rMacDinh("noidungtc").ToString
                macDinhNoiDung = True
            End If
            If tbMacDinh.Columns.Contains("tkno") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("tkno")) Then
                txtTkNo.Text = rMacDinh("tkno").ToString
                macDinhTkNo = True
            End If
            If tbMacDinh.Columns.Contains("tkco") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("tkco")) Then
                txtTkCo.Text = rMacDinh("tkco").ToString
                macDinhTkCo = True
            End If
            ' A default amount also stops the later amount presets, which all test macDinhTien.
            If tbMacDinh.Columns.Contains("sotien") AndAlso Not ModPrirenorSys.IsDBNull(rMacDinh("sotien")) Then
                TienPhieu = rMacDinh("sotien")
                SetTienBangSo(TienPhieu)
                macDinhTien = True
            End If
        End If
PhanNapTienDouble:
        ' The last saved slip header is read from the ini file under MIniKey. An empty value
        ' leaves rDortalor Nothing and skips every header fallback.
        Dim ns As String = mIni_.ReadString("_DortalorPhieu", "", MIniKey, Nothing)
        Dim tbDortalor As DataTable = ns.ToDataTable
        Dim rDortalor As DataRow = If(tbDortalor Is Nothing OrElse tbDortalor.Rows.Count = 0, Nothing, tbDortalor.Rows(0))
        ' The saved book code is used only if it is still in the current book list, so a code that
        ' is no longer listed is ignored.
        If Not rDortalor Is Nothing AndAlso Not macDinhQuyen Then
            If Not ModPrirenorSys.IsNullOrEmpty(rDortalor("maquyentc")) Then
                Dim rQuyen As DataRow = Nothing
                If Not txtQuyen.DataSource Is Nothing Then
                    rQuyen = (From c As DataRow In CType(txtQuyen.DataSource, DataTable) Where c("maquyentc") = rDortalor("maquyentc")).FirstOrDefault
                End If
                If Not rQuyen Is Nothing Then
                    flgIgnore_ = _flgIgnore
                    If Not _flgIgnore Then _flgIgnore = True
                    txtQuyen.SelectedValue = rQuyen("maquyentc")
                    If Not flgIgnore_ Then _flgIgnore = False
                End If
            End If
        End If
        If Not macDinhHtThToan AndAlso Not txtHtThToan.DataSource Is Nothing Then
            Dim rHinhThuc As DataRow = Nothing
            ' The payment method with the lowest code is chosen when the list has rows. The saved
            ' ini method is looked up only when no row is found there.
            rHinhThuc = (From c As DataRow In CType(txtHtThToan.DataSource, DataTable) Order By c("mahinhthuctt"), c("mahinhthuctt")).FirstOrDefault
            If rHinhThuc Is Nothing AndAlso Not tbDortalor Is Nothing AndAlso tbDortalor.Rows.Count > 0 AndAlso Not ModPrirenorSys.IsNullOrEmpty(rDortalor("mahinhthuctt")) Then
                rHinhThuc = (From c As DataRow In CType(txtHtThToan.DataSource, DataTable) Where c("mahinhthuctt") = rDortalor("mahinhthuctt")).FirstOrDefault
            End If
            If Not rHinhThuc Is Nothing Then txtHtThToan.SelectedValue = rHinhThuc("mahinhthuctt")
        End If
        ' The saved reason and account numbers apply only to fields the visit defaults left empty
        ' and only if the saved header has those columns.
        If Not macDinhLyDo AndAlso Not rDortalor Is Nothing AndAlso tbDortalor.Columns.Contains("malydotc") Then txtLyDoTK.SelectedValue = rDortalor("malydotc")
        If Not macDinhTkNo AndAlso Not rDortalor Is Nothing AndAlso tbDortalor.Columns.Contains("tkno") Then txtTkNo.Text = rDortalor("tkno").ToString
        If Not macDinhTkCo AndAlso Not rDortalor Is Nothing AndAlso tbDortalor.Columns.Contains("tkco") Then txtTkCo.Text = rDortalor("tkco").ToString
        ' Outside automatic generation, an empty book box gets the first book, or is cleared when
        ' the list is empty.
        If Not _flgTuDong AndAlso Not macDinhQuyen AndAlso ModPrirenorSys.IsNullOrEmpty(txtQuyen.Text) Then
            flgIgnore_ = _flgIgnore
            If Not flgIgnore_ Then _flgIgnore = True
            If txtQuyen.DataSource Is Nothing OrElse txtQuyen.DataSource.Rows.Count = 0 Then
                txtQuyen.SelectedValue = Nothing
            Else
                txtQuyen.SelectFirstValue()
            End If
            If Not flgIgnore_ Then _flgIgnore = False
        End If

        Dim sohdtc As String = ""
        ' An invoice number is generated now only when a book is selected, the setting asks for it
        ' at add time, and ChkSinhSoHD agrees. A generation error is shown, then msg is cleared so
        ' it does not abort the add.
        If ModPrirenorSys.IsDBNull(txtQuyen.SelectedValue, Nothing) IsNot Nothing AndAlso iSinhSoHdTcLucThemPhieu = 1 AndAlso ChkSinhSoHD() Then
            sohdtc = LrHelperCore.ClsThanhToan.SinhSoHoaDonDb(DB, MaLoaiTc, LrHelperCore.MaLoaiTcKhacs.KhongPhan, txtQuyen.SelectedValue, iNguoiDungID_, "", msg)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                ErrorMessage(msg, "", False, False)
                msg = ""
            End If
        End If
        txtSoHoaDon.Text = ModPrirenorSys.IsNullOrEmpty(sohdtc, "")
        ' The header row is given the number, or DBNull when none was generated, so the field
        ' matches the text box.
        _rDortalorPhieu("sohoadon") = If(Not ModPrirenorSys.IsNullOrEmpty(sohdtc), sohdtc, DBNull.Value)
        ' For this one facility code the payment method is left empty. Elsewhere an empty method
        ' gets the first entry unless a default or automatic generation already set it.
        If sMaCoSoKCB = "22027" Then
            txtHtThToan.SelectedValue = Nothing
        ElseIf Not _flgTuDong AndAlso Not macDinhHtThToan AndAlso ModPrirenorSys.IsNullOrEmpty(txtHtThToan.Text) Then
            txtHtThToan.SelectFirstValue()
        End If
        ''lay muc huong
        _tbMucHuong = DB.StoredToDatatable(ProcNames.spgetmuchuongbn, msg, _
                                           "makcb", SqlDbType.NVarChar, MaKCB, _
                                           "ngay", SqlDbType.DateTime, ngayLap)
        ' A failed benefit-level query aborts, because the defaults query below reads its first
        ' row.
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo PhanKetThuc
        ' General defaults are skipped when kieuMacDinhThuChi is 1. Automatically generated slips
        ' of type 1 query the defaults of MaLoaiTCChiCLTH instead of the form's own slip type.
        If kieuMacDinhThuChi <> 1 Then
            _tbMacDinhTc = DB.StoredToDatatable(ProcNames.spgetmacdinhthuchi, msg, _
                                                "maloaitc", SqlDbType.Int, If(_flgTuDong AndAlso _loaiPhieuTdSinh = 1, _
                                                                              MaLoaiTCs.MaLoaiTCChiCLTH, CInt(MaLoaiTc)), _
                                                "madoituong", SqlDbType.Int, StInfo.MaDoiTuong, _
                                                "dangdieutri", SqlDbType.Int, StInfo.DangDieuTri, _
                                                "matuyedangky", SqlDbType.Int, _
                                                If(_tbMucHuong.Rows.Count <> 0 AndAlso _tbMucHuong.Rows(0)("bncothe"), _
                                                   _tbMucHuong.Rows(0)("matuyendangky"), System.DBNull.Value), _
                                                "maquyenloi", SqlDbType.Int, _
                                                If(_tbMucHuong.Rows.Count <> 0 AndAlso _tbMucHuong.Rows(0)("bncothe"), _
                                                   _tbMucHuong.Rows(0)("maquyenloi"), System.DBNull.Value), _
                                                "sautt", SqlDbType.Bit, (StInfo.DaThanhToan))
            ' A defaults error is shown and cleared, so the add continues without general
            ' defaults.
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then
                ErrorMessage("Lỗi khi nạp dữ liệu mặc định thu chi: " & msg, "", True, True)
                msg = ""
            End If
            ' General defaults only fill fields the visit defaults left unset. The amount is
            ' preset here only for advance and payment slips.
            If Not _tbMacDinhTc Is Nothing AndAlso _tbMacDinhTc.Rows.Count > 0 Then
                If Not macDinhLyDo Then txtLyDoTK.SelectedValue = ModPrirenorSys.IsDBNull(_tbMacDinhTc.Rows(0)("malydotc"), 0)
                If Not macDinhNoiDung Then txtNoiDung.Text = _tbMacDinhTc.Rows(0)("noidungtc").ToString
                If Not macDinhTkNo Then txtTkNo.Text = _tbMacDinhTc.Rows(0)("tkno").ToString
                If Not macDinhTkCo Then txtTkCo.Text = _tbMacDinhTc.Rows(0)("tkco").ToString
                If Not macDinhTien AndAlso (MaLoaiTc = MaLoaiTCs.MaLoaiTCTamThu OrElse MaLoaiTc = MaLoaiTCs.MaLoaiTCChi) Then
                    TienPhieu = ModPrirenorSys.IsDBNull(_tbMacDinhTc.Rows(0)("sotien"), 0) : SetTienBangSo(TienPhieu)
                End If
            End If
        Else
            _tbMacDinhTc = Nothing
        End If
        Dim rThongTinDv As DataRow = Nothing
        ' Unit, tax and bank details come from the same row of visit defaults, each group gated by
        ' its own setting and by the column being present.
        If AccessFlag = AccessFlags.Them Then
            If Not tbMacDinh Is Nothing AndAlso tbMacDinh.Rows.Count > 0 Then
                rThongTinDv = tbMacDinh.Rows(0)
                If bSdTenDvMaSoThueSoTK Then
                    If tbMacDinh.Columns.Contains("tendonvi") Then txtTenDV.Text = rThongTinDv("tendonvi").ToString
                    If tbMacDinh.Columns.Contains("masothue") Then txtMaSoThue.Text = rThongTinDv("masothue").ToString
                    If tbMacDinh.Columns.Contains("sotaikhoan") Then txtSoTaiKhoan.Text = rThongTinDv("sotaikhoan").ToString
                End If
                If sdChuTKChiNhanhNgHang = 1 Then
                    If tbMacDinh.Columns.Contains("chutaikhoan") Then txtChuTaiKhoan.Text = rThongTinDv("chutaikhoan").ToString
                    If tbMacDinh.Columns.Contains("chinhanh") Then txtChiNhanh.Text = rThongTinDv("chinhanh").ToString
                    If tbMacDinh.Columns.Contains("manganhang") Then txtNganHang.SelectedValue = rThongTinDv("manganhang")
                End If
                If sdDiaChiDonViThuChi = 1 Then
                    If tbMacDinh.Columns.Contains("diachidonvi") Then txtDiaChiDV.Text = rThongTinDv("diachidonvi").ToString
                End If
            End If
        End If
        chkSauThanhToan.Checked = StInfo.DaThanhToan
        If MaLoaiTc = MaLoaiTCs.MaLoaiTCThu Then
            ' Opened from the uncollected-cost view: for each captured row, the matching detail
            ' row with the same cost type (compared as text, first match) gets its patient,
            ' co-payment and adjusted flags ticked. A flag is ticked only if the source row marks
            ' it and the detail row has an amount in that column.
            If Not rCpChuaThu Is Nothing Then
                For Each rToDatt As DataRow In rCpChuaThu
                    With rToDatt
                        Dim rChiTiet As DataRow = (From c As DataRow In SrcChiTiet Where _
                                                   c("maloaicp").ToString = .Item("maloaicp").ToString()).FirstOrDefault
                        If Not rChiTiet Is Nothing Then
                            Dim flgUpdateTong As Boolean = False
                            If ModPrirenorSys.IsDBNull(rToDatt("thubn"), False) AndAlso Not ModPrirenorSys.IsDBNull(rChiTiet("tienbn")) Then
                                rChiTiet("thubn") = True
                                flgUpdateTong = True
                            End If
                            If ModPrirenorSys.IsDBNull(rToDatt("thuch"), False) AndAlso Not ModPrirenorSys.IsDBNull(rChiTiet("tiench")) Then
                                rChiTiet("thuch") = True
                                flgUpdateTong = True
                            End If
                            If ModPrirenorSys.IsDBNull(rToDatt("thudc"), False) AndAlso Not ModPrirenorSys.IsDBNull(rChiTiet("tiendc")) Then
                                rChiTiet("thudc") = True
                                flgUpdateTong = True
                            End If
                            ' A detail row's totals are added only when at least one of its flags
                            ' changed.
                            If flgUpdateTong Then CongTongTien(rChiTiet)
                        End If
                    End With
                Next
                UpdateChkState()
                ' Totals updates are enabled again just before the grand total is recomputed from
                ' the ticked rows.
                _flgKhongCNTien = False
                UpdateTongTien()
            Else
                Dim flgGomDcTong As Boolean = chkGomDcTong.Checked
                ' ThuTcChiPhi can change the combine box. With bCpNapCpThuTheoTlTach and some cost
                ' types selected, the user's earlier choice is restored; otherwise the box is
                ' cleared for an unpaid visit.
                ThuTcChiPhi(True, Nothing)
                If bCpNapCpThuTheoTlTach AndAlso Not mtsLoaiChiPhi.IsUnSelectedAll AndAlso chkGomDcTong.Checked <> flgGomDcTong Then
                    chkGomDcTong.Checked = flgGomDcTong
                ElseIf Not StInfo.DaThanhToan Then
                    chkGomDcTong.Checked = False
                End If
                Dim rTienMD As DataRow = _tbTienMacDinh.Rows(0)
                ' With sdQtKhongChiHoanUng set to 1 on a paid visit, the amount is the remaining
                ' receivable tienthucl.
                If Not macDinhTien AndAlso sdQtKhongChiHoanUng = 1 AndAlso StInfo.DaThanhToan Then
                    TienPhieu = rTienMD("tienthucl") : SetTienBangSo(TienPhieu)
                ElseIf Not macDinhTien AndAlso Not ((sdQtKhongChiHoanUng <> 1 AndAlso iAnPhieuChiHUTrenTongHopTc <> 0) OrElse
                                                    (Not StInfo.DaThanhToan OrElse (Not mtsLoaiChiPhi.IsSelectedAll AndAlso
                                                                                    Not mtsLoaiChiPhi.IsUnSelectedAll))) Then
                    If ModPrirenorSys.IsDBNull(rTienMD("tiengoidv"), 0) <> 0 Then
                        TienPhieu = rTienMD("tiengoidv")
                    ElseIf rTienMD("tienthucl") >= 0 Then
                        TienPhieu = rTienMD("tienthucl")
                    End If
                    SetTienBangSo(TienPhieu)
                ElseIf Not macDinhTien Then
                    _flgKhongCNTien = False
                    UpdateTongTien(True)
                End If
            End If
        End If

        If MaLoaiTc = MaLoaiTCs.MaLoaiTCThu Then
            ' With sdQtKhongChiHoanUng 0 and bSdThuChiVetTien on, the receipt amount is
            ' overwritten with the remaining receivable, with negatives clamped to zero: -50000
            ' gives 0 and 120000 stays 120000.
            If sdQtKhongChiHoanUng = 0 AndAlso bSdThuChiVetTien Then
                If Not macDinhTien Then
                    TienPhieu = If(_tbTienMacDinh.Rows(0)("tienthucl") > 0, _tbTienMacDinh.Rows(0)("tienthucl"), 0)
                    SetTienBangSo(TienPhieu)
                End If
            End If
        ElseIf MaLoaiTc = MaLoaiTCs.MaLoaiTCChi Then
            ' The same clamped preset for payment slips uses the remaining payable tienchicl.
            If sdQtKhongChiHoanUng = 0 AndAlso bSdThuChiVetTien Then
                If Not macDinhTien Then
                    TienPhieu = If(_tbTienMacDinh.Rows(0)("tienchicl") > 0, _tbTienMacDinh.Rows(0)("tienchicl"), 0)
                    SetTienBangSo(TienPhieu)
                End If
            ElseIf sdQtKhongChiHoanUng = 0 AndAlso _tbTienMacDinh.Rows(0)("tienchihu") <> 0 AndAlso iKhongMacDinhChiDorroLioKhiThem <> 3 AndAlso _
                Not (iKhongMacDinhChiDorroLioKhiThem = 2 AndAlso StInfo.DaThanhToan = True) AndAlso _
                Not (iKhongMacDinhChiDorroLioKhiThem = 1 AndAlso StInfo.DaThanhToan = False) Then
                chkChiHoanUng.Checked = True
            ElseIf _tbTienMacDinh.Rows(0)("tienchicl") <> 0 AndAlso Not macDinhTien Then
                TienPhieu = Math.Abs(_tbTienMacDinh.Rows(0)("tienchicl")) : SetTienBangSo(TienPhieu)
            End If
        End If
        If Not ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo PhanKetThuc
        Call UpdateTienChiTiet()
        ' The payment-source subform is reset to an unsaved slip (MaThuChi -1, empty slip number
        ' and key), reloaded, and given the new amount while _flgIgnore is raised.
        If Not _frmNguonTien Is Nothing Then
            _frmNguonTien.MaThuChi = -1
            _frmNguonTien.SoPhieu = ""
            _frmNguonTien.MaKCB = MaKCB
            _frmNguonTien.KeyLuuVet = ""
            _frmNguonTien.ReLoad()
            Dim flgIgnoreNguonTien As Boolean = _flgIgnore
            If Not _flgIgnore Then _flgIgnore = True
            _frmNguonTien.TienPhieu = Me.TienPhieu
            If Not flgIgnoreNguonTien Then _flgIgnore = False
            _frmNguonTien.TongTienChiTiet = TongTienChiTietDc
            ' For a receipt with sdQtKhongChiHoanUng 1, the offset limits come from the remaining
            ' amounts. On a paid visit the advance and voucher offsets are capped at the detail
            ' total: a remaining advance of 500000 against a total of 300000 gives 300000.
            If MaLoaiTc = MaLoaiTCs.MaLoaiTCThu AndAlso sdQtKhongChiHoanUng = 1 Then
                With _tbTienMacDinh.Rows(0)
                    _frmNguonTien.TienDoiTruTamThuMax = ModPrirenorSys.IsDBNull(!doitrutamthucl, 0)
                    _frmNguonTien.TruTienGoiMax = ModPrirenorSys.IsDBNull(!tiengoicl, 0)
                    If StInfo.DaThanhToan Then
                        Dim tienDoiTru As Decimal = ModPrirenorSys.IsDBNull(!doitrutamthucl, 0)
                        If tienDoiTru > TongTienChiTietDc Then tienDoiTru = TongTienChiTietDc
                        Dim tienDoiTru_Voucher As Decimal = ModPrirenorSys.IsDBNull(!doitruvoucherkmcl, 0)
                        If tienDoiTru_Voucher > TongTienChiTietDc Then tienDoiTru_Voucher = TongTienChiTietDc
                        _frmNguonTien.TienDoiTruTamThu = tienDoiTru
                        ' The voucher limit is the uncapped remaining value, and only the offset
                        ' actually applied is capped.
                        _frmNguonTien.TienDoiTruVoucherKMMax = ModPrirenorSys.IsDBNull(!doitruvoucherkmcl, 0)
                        _frmNguonTien.TienDoiTruVoucherKM = tienDoiTru_Voucher
                        _frmNguonTien.TienDoiTruTienChi = ModPrirenorSys.IsDBNull(!doitrutienchicl, 0)
                        _frmNguonTien.TienDoiTruLechTienThu = ModPrirenorSys.IsDBNull(!doitrulechtienthucl, 0)
                    End If
                End With
            End If
            ' The subform is put into edit mode. A failure there aborts the add, and the subform
            ' is made editable only on success.
            Call _frmNguonTien.Sua(msg, False)
            If Not ModPrirenorSys.IsNullOrEmpty(msg) Then GoTo PhanKetThuc
            _frmNguonTien.ReadOnly = False
        End If
        ' Focus goes to the cost grid for receipts and to the selected amount box for every other
        ' slip type, ready for typing.
        If MaLoaiTc = MaLoaiTCs.MaLoaiTCThu Then
            dtgChiTiet.Focus()
        Else
            txtTienBangSo.Focus()
            txtTienBangSo.SelectAll()
        End If
' Every path, successful or not, ends here. The totals flags are always cleared, and the form
' returns to view mode after a cancel or an error or is set up for input otherwise.
PhanKetThuc:
        _flgDaUpdateTongTien = False
        _flgKhongCNTien = False
        If flgHuy OrElse Not ModPrirenorSys.IsNullOrEmpty(msg) Then
            Call SetAccessFlag(AccessFlags.Xem)
        Else
            Call InitInterface()
        End If
        ' The cursor is reset only if it was not already a wait cursor at entry, which matches the
        ' check at the top.
        If Not flgIsWaitCursor Then ModPrirenorSys.SetCursor(Nothing)
        Return Not flgHuy AndAlso ModPrirenorSys.IsNullOrEmpty(msg)
    End Function
#End Region
End Class
