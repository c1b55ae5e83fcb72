' Sets the visibility, enabled state, read-only state, captions and number formats of the
' frmThuChi controls. It recomputes each of them from the form's current state: IsViewMode, the
' transaction type in MaLoaiTc, whether MaKCB and MaThuChi are set, lock flags such as DaKhoaPhieu
' and DaGuiLenThue, and many configuration fields. Each property is rebuilt from that state rather
' than toggled, so the method can run again whenever the state changes. Two floating child forms,
' _frmNguonTien and _frmChonGoiDeThu, have their offsets from their anchor buttons recorded before
' the layout changes and reapplied afterwards. This keeps them in the same place relative to those
' buttons.
Imports CommonComponents
Imports LrHelpers
Imports LrConnectData
Imports LrKyVanTay
Imports LrQuyen
Imports LrEnums
Imports LrPhieuKham
Imports LrThietLap
Imports DanhSachBN
Imports CommonPrint
Imports LrSystem
Imports LrComponents
Imports LrSystem30
Imports LrSystemCore
Imports LrHelperCore

Partial Public Class frmThuChi
    Inherits Form

    ''' <summary>
    ''' Most buttons follow one pattern: actions on an existing record need IsViewMode, a non-empty
    ''' MaKCB and, where a saved record is involved, MaThuChi different from Integer.MinValue. Edit
    ''' actions also need ThaoTacPhieu.
    ''' </summary>
    Private Sub InitInterface()
        '-- Thông tin nguồn tiền
        Dim bNguonTien As Boolean = (sdQtKhongChiHoanUng = 1) AndAlso (MaLoaiTc = MaLoaiTCs.mlThuDV Or MaLoaiTc = MaLoaiTCs.mlChiPhi)
        ' The panel is shown, and KhoiTaoFrmNguonTien called, only when sdQtKhongChiHoanUng is 1
        ' and the type is mlThuDV or mlChiPhi.
        If bNguonTien Then
            pnlNguonTien.Visible = True
            KhoiTaoFrmNguonTien(False, Nothing)
        Else
            pnlNguonTien.Visible = False
        End If
        Dim cfnt As New Point
        Dim clnt As New Point
        ' The offset between the button and the floating form must be read before any control
        ' below is shown or hidden. Reading it afterwards would already include the button's
        ' movement. The points stay at (0,0) when the form is not visible, and the restore block
        ' at the end checks visibility again before using them.
        If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Visible Then
            cfnt = btnNguonTien.PointToScreen(Point.Empty)
            clnt = _frmNguonTien.Location
        End If
        Dim cfgdtt As New Point
        Dim clgdtt As New Point
        If _frmChonGoiDeThu IsNot Nothing AndAlso _frmChonGoiDeThu.Visible Then
            cfgdtt = btnThuTheoGoi.PointToScreen(Point.Empty)
            clgdtt = _frmChonGoiDeThu.Location
        End If
        '--------------------------

        btnThem.Enabled = IsViewMode AndAlso Not IsNullOrEmpty(MaKCB)
        ' Integer.MinValue in MaThuChi is the value that turns off editing, deleting, printing and
        ' several other record actions.
        btnSua.Enabled = (ThaoTacPhieu AndAlso Not IsNullOrEmpty(MaKCB) AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue)
        btnLuu.Enabled = (ThaoTacPhieu AndAlso Not IsViewMode)
        btnXoa.Enabled = (ThaoTacPhieu AndAlso Not IsNullOrEmpty(MaKCB) AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue)
        btnInChiPhi.Enabled = IsViewMode AndAlso Not IsNullOrEmpty(MaKCB)
        btnInHoaDon.Enabled = (ThaoTacPhieu AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue)
        btnInPhieu.Enabled = (ThaoTacPhieu AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue)
        btnThanhToan.Enabled = IsViewMode AndAlso Not IsNullOrEmpty(MaKCB)
        btnThoat.Enabled = True

        '-- Button "Thu/Chi ĐN". Btn "Dự Toán Chi"
        btnDeNghi.Visible = (MaLoaiTc = MaLoaiTCs.mlChiPhi)
        ' Label10 follows btnTinhLaiTien's visibility, so both appear only for mlThuDV.
        btnTinhLaiTien.Visible = (MaLoaiTc = MaLoaiTCs.mlThuDV)
        Label10.Visible = btnTinhLaiTien.Visible
        btnTinhLaiTien.Enabled = (IsViewMode AndAlso Not IsNullOrEmpty(MaKCB))
        btnDoiNhanVien.Enabled = (ThaoTacPhieu AndAlso MaThuChi <> Integer.MinValue)

        ' When iSuDungKySo_ is nonzero, both buttons and Label3 are shown. The buttons are enabled
        ' only in view mode with a MaThuChi other than Integer.MinValue. Otherwise all three are
        ' hidden and their Enabled values are left as they were.
        If iSuDungKySo_ <> 0 Then
            btnKySo.Visible = True
            btnVanTay.Visible = True
            Label3.Visible = True
            btnKySo.Enabled = IsViewMode AndAlso MaThuChi <> Integer.MinValue
            btnVanTay.Enabled = IsViewMode AndAlso MaThuChi <> Integer.MinValue
        Else
            btnKySo.Visible = False
            btnVanTay.Visible = False
            Label3.Visible = False
        End If

        '-- Gửi duyệt hủy
        If (sdChucNangDuyetHuyThuChi = eChucNangDuyetHuyThuChi.DungChoTatCa) _
            OrElse (sdChucNangDuyetHuyThuChi = eChucNangDuyetHuyThuChi.DungChoThuNgoaiTru _
            AndAlso MaLoaiTc = MaLoaiTCs.mlThuDV) Then
            ' The button is visible in either configuration case. The caption, color, image and
            ' tooltip switch on DaGuiDuyetHuy, so the same button both sends and withdraws the
            ' request.
            btnGuiDuyetHuy.Enabled = ThaoTacPhieu AndAlso IsViewMode AndAlso MaThuChi <> Integer.MinValue
            If DaGuiDuyetHuy Then
                btnGuiDuyetHuy.Text = "Hủy G.D.Hủy"
                btnGuiDuyetHuy.ForeColor = Color.Red
                btnGuiDuyetHuy.Image = My.Resources.Huyduyet
                ToolTip.SetToolTip(btnGuiDuyetHuy, "Hủy gửi duyệt hủy")
            Else
                btnGuiDuyetHuy.Text = "Gửi D. Hủy"
                btnGuiDuyetHuy.ForeColor = Color.Black
                btnGuiDuyetHuy.Image = My.Resources.Submit
                ToolTip.SetToolTip(btnGuiDuyetHuy, "Gửi duyệt hủy")
            End If
            btnGuiDuyetHuy.Visible = True
        Else
            btnGuiDuyetHuy.Visible = False
        End If
        ' For this one sMaCoSoKCB value, btnThanhToan is hidden no matter what Enabled value was
        ' set above.
        If sMaCoSoKCB = "38289" Then
            btnThanhToan.Visible = False
        End If
        fpnView.Enabled = IsViewMode
        rbbXemCpChuaThu.Visible = MaLoaiTc = MaLoaiTCs.mlThuDV
        btnInHoaDon.Visible = MaLoaiTc = MaLoaiTCs.mlThuDV
        fpnButons.Refresh()
        Dim flgHdDienTu As Boolean = True
        If Not bSdHoaDonDienTu Then
            flgHdDienTu = False
        Else
            ' Running under a debugger behaves like that sMaCoSoKCB value: mlHoanUng with
            ' chkChiTraLai checked also turns on the invoice controls. Otherwise, when
            ' bSdHoaDonDienTu is on, only mlThuDV does.
            If ((Debugger.IsAttached OrElse sMaCoSoKCB = "01939") AndAlso MaLoaiTc = MaLoaiTCs.mlHoanUng AndAlso chkChiTraLai.Checked) Then
                flgHdDienTu = True
            Else
                flgHdDienTu = MaLoaiTc = MaLoaiTCs.mlThuDV
            End If
        End If
        ' This sets both controls to the flag; the next line then narrows btnHoaDonDT further to
        ' require ThaoTacPhieu. chkTuDongXuatHD keeps the plain flag.
        SetPropertySameValue("Visible", flgHdDienTu, btnHoaDonDT, chkTuDongXuatHD)

        btnHoaDonDT.Visible = (flgHdDienTu AndAlso ThaoTacPhieu)
        btnHoaDonDT.Enabled = (IsViewMode AndAlso Not IsNullOrEmpty(MaKCB))

        '* Thanh toán qua Norrodor Pay
        btnNorrodorPay.Visible = (bSdNorrodorPay AndAlso ThaoTacPhieu)
        btnNorrodorPay.Enabled = (IsViewMode AndAlso Not IsNullOrEmpty(MaKCB))

        '* Thanh toán không tiền mặt
        btnTtKhongTMat.Visible = (bSdMBBank AndAlso ThaoTacPhieu)
        btnTtKhongTMat.Enabled = (IsViewMode AndAlso Not IsNullOrEmpty(MaKCB))

        chkTdTachPhieu.Visible = (MaLoaiTc = MaLoaiTCs.mlThuDV AndAlso iTdTachPhieuThuTienBN <> 2)
        btnMatPhieu.Visible = bCpDanhDauMatPhieu
        btnMatPhieu.Enabled = (Not IsNullOrEmpty(MaKCB) AndAlso MaThuChi <> Integer.MinValue AndAlso IsViewMode)
        btnThuTheoGoi.Visible = MaLoaiTc = MaLoaiTCs.mlThuDV
        btnThuTheoGoi.Enabled = Not IsNullOrEmpty(MaKCB)
        fpnQuanNhan.Visible = HienThongTinQN
        ' SendToBack changes pnlLine1Header's z-order, which for docked controls decides the order
        ' in which they are laid out.
        If fpnQuanNhan.Visible Then pnlLine1Header.SendToBack()

        '-- Tiêu đề cột Số tiền
        lblSoTien.Text = If((sdQtKhongChiHoanUng = 1) AndAlso (MaLoaiTc = MaLoaiTCs.mlThuDV) AndAlso chkSauThanhToan.Checked, "Thực thu", "Sô tiền")

        '-- Khu vực nguồn tiền
        If sdQtKhongChiHoanUng = 1 Then
            btnNguonTien.Visible = False
        Else
            ' Within this branch sdQtKhongChiHoanUng is not 1, so visibility comes down to
            ' bSdNguonTienThu together with the mlThuDV or mlChiPhi type.
            btnNguonTien.Visible = ((sdQtKhongChiHoanUng = 1) OrElse bSdNguonTienThu) AndAlso (MaLoaiTc = MaLoaiTCs.mlThuDV OrElse MaLoaiTc = MaLoaiTCs.mlChiPhi)
        End If
        btnNguonTien.Enabled = Not IsNullOrEmpty(MaKCB)

        Label1.Visible = btnMatPhieu.Visible OrElse btnNguonTien.Visible
        btnThuSangTamThu.Visible = MaLoaiTc = MaLoaiTCs.mlThuDV
        btnThuSangTamThu.Enabled = (IsViewMode AndAlso MaThuChi <> Integer.MinValue)

        ' btnInCLS appears only for mlThuDV with a nonzero sdInChiDinhCLSTrenCsThuTien. The
        ' InBangChotInChiDinh value hides the split-button arrow; any other nonzero value shows
        ' it.
        If MaLoaiTc = MaLoaiTCs.mlThuDV AndAlso sdInChiDinhCLSTrenCsThuTien <> 0 Then
            If sdInChiDinhCLSTrenCsThuTien = EnumInChiDinhCLSTrenCsThuTien.InBangChotInChiDinh Then
                btnInCLS.SplitButtonVisible = False
            Else
                btnInCLS.SplitButtonVisible = True
            End If
            btnInCLS.Visible = True
            btnInCLS.Enabled = (Not IsNullOrEmpty(MaKCB)) AndAlso IsViewMode
        ElseIf Not (MaLoaiTc = MaLoaiTCs.mlThuDV AndAlso sdInChiDinhCLSTrenCsThuTien <> 0) Then
            btnInCLS.Visible = False
        End If

        '-- Khu vực các thông tin phụ trợ
        Dim flgInfo = False
        '-> tk nợ/ tk có
        If bSdTkNoiTkCo AndAlso _flgMoreInfo Then
            ' flgInfo is raised only when a panel's visibility actually flips, so fnlInfo is
            ' resized only when its content changed. Each of the four info panels needs its own
            ' setting and _flgMoreInfo.
            If Not fpnTkNoTkCo.Visible Then
                fpnTkNoTkCo.Visible = True
                flgInfo = True
            End If
        Else
            If fpnTkNoTkCo.Visible Then
                fpnTkNoTkCo.Visible = False
                flgInfo = True
            End If
        End If
        '-> ten don vi, masodk
        If bSdTenDvMaSoThueSoTK AndAlso _flgMoreInfo Then
            If Not fpnTenDV.Visible Then
                fpnTenDV.Visible = True
                flgInfo = True
            End If
        Else
            If fpnTenDV.Visible Then
                fpnTenDV.Visible = False
                flgInfo = True
            End If
        End If
        '-> tenchu tk/chi nhanh ngan hang
        If sdChuTKChiNhanhNgHang AndAlso _flgMoreInfo Then
            If Not fpnChuTK.Visible Then
                fpnChuTK.Visible = True
                flgInfo = True
            End If
        Else
            If fpnChuTK.Visible Then
                fpnChuTK.Visible = False
                flgInfo = True
            End If
        End If
        '-> dia chi don vi
        If sdDiaChiDonViThuChi AndAlso _flgMoreInfo Then
            If Not fpnDiaChiDV.Visible Then
                fpnDiaChiDV.Visible = True
                flgInfo = True
            End If
        Else
            If fpnDiaChiDV.Visible Then
                fpnDiaChiDV.Visible = False
                flgInfo = True
            End If
        End If
        If flgInfo Then
            ' PreferredSize reflects only the currently visible child panels, so the height
            ' shrinks or grows to fit after the toggles above.
            fnlInfo.Height = fnlInfo.PreferredSize.Height
        End If
        fpnButons.Refresh()

        pnlThongTin.Visible = (iAnThongTinThuChiNV = 0)

        '-- Hiển thị cột stt
        SetPropertySameValue("Visible", bSdSTTThuChi, fpnSTT)
        chkChiTienCom.Visible = MaLoaiTc = MaLoaiTCs.mlHoanUng AndAlso bSdTinhTienComBN

        dtgDsPhieu.Enabled = IsViewMode

        '-- hiển thị vùng lọc - tìm
        If AccessFlag <> AccessFlags.acTimKiem AndAlso MaLoaiTc = MaLoaiTCs.mlChiPhi AndAlso SoPhieu Like "T*" Then
            '-- vùng lọc tìm không khả dụng đối với thu phí bệnh nhân
            pnlLocTim.Visible = True
            lblLoaiChiPhi.Visible = False
            mtsLoaiChiPhi.Visible = False
            chkNhoMayCon.Visible = False
            dtgChiTiet.ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.ControlText

            SetPropertySameValue("Visible", False, dtcThuTienBN, dtcThuTienCh, dtcThuTienDC, dtcTienChi, dtcTienDaThu, dtcTienDaChi)
            dtgChiTiet.Visible = True

        ElseIf MaLoaiTc = MaLoaiTCs.mlThuDV OrElse (MaLoaiTc = MaLoaiTCs.mlHoanUng AndAlso iCpChiTienTheoChiPhi = 1 AndAlso chkChiTraLai.Checked) Then
            dtgChiTiet.Visible = True
            pnlLocTim.Visible = True
            dtgChiTiet.ColumnHeadersDefaultCellStyle.ForeColor = SystemColors.ControlText
            If MaLoaiTc = MaLoaiTCs.mlThuDV Then
                ' In edit mode mlThuDV exposes the cost-type filter and chkNhoMayCon, while the
                ' refund path exposes chkHienTatCaCp instead. In view mode all of them are hidden.
                SetPropertySameValue("Visible", Not IsViewMode, chkNhoMayCon, mtsLoaiChiPhi, lblLoaiChiPhi)
                SetPropertySameValue("Visible", False, chkHienTatCaCp, lblSperator)
            Else
                SetPropertySameValue("Visible", False, chkNhoMayCon, mtsLoaiChiPhi, lblLoaiChiPhi)
                SetPropertySameValue("Visible", Not IsViewMode, chkHienTatCaCp, lblSperator)
            End If
            grsTimChiTiet.BackColor = Color.White
        Else
            ' The grid and filter area are hidden, and the header text is greyed to Silver.
            dtgChiTiet.Visible = False
            pnlLocTim.Visible = False
            dtgChiTiet.ColumnHeadersDefaultCellStyle.ForeColor = Color.Silver
            grsTimChiTiet.BackColor = SystemColors.Control
        End If

        ' The Views.XemCpChuaThu mode opens the mtpChiPhi tab; every other mode opens mtpPhieuThu.
        ' Panel1 of spcContent is shown only in Views.XemPhieu.
        mtvContent.SelectedPage = If(_viewMode = Views.XemCpChuaThu, mtpChiPhi, mtpPhieuThu)
        mtvContent.Refresh()
        spcContent.Panel1Collapsed = Not (_viewMode = Views.XemPhieu)
        spcContent.Refresh()

        If MaLoaiTc = MaLoaiTCs.mlThuDV Then
            dtcTienBN.Visible = True
            ' dtcTienCh is shown when no MaKCB is loaded, when StInfo.DoiTuongBHYT is true, or
            ' when bCpVpCoTienChenh is set. Its editable twin dtcThuTienCh also needs edit mode.
            dtcTienCh.Visible = IsNullOrEmpty(StInfo.MaKCB) OrElse StInfo.DoiTuongBHYT OrElse bCpVpCoTienChenh
            dtcTienDC.Visible = True

            dtcThuTienBN.Visible = Not IsViewMode
            dtcThuTienCh.Visible = dtcTienCh.Visible AndAlso Not IsViewMode
            dtcThuTienDC.Visible = Not IsViewMode
            ' The tax column is shown only while editing and only when iTdTachPhieuThuTienBN is 1.
            dtcThue.Visible = (MaLoaiTc = MaLoaiTCs.mlThuDV) AndAlso Not IsViewMode AndAlso iTdTachPhieuThuTienBN = 1
            dtcCongTien.Visible = True

            SetPropertySameValue("Visible", False, dtcTienChi, dtcChiTien)
        ElseIf MaLoaiTc = MaLoaiTCs.mlHoanUng Then
            dtcTienChi.Visible = True
            ' The dtcTienChi background signals editability: white with the shared selection color
            ' in view mode, and the active-grid colors while editing.
            If IsViewMode Then
                dtcTienChi.DefaultCellStyle.BackColor = Color.White
                dtcTienChi.DefaultCellStyle.SelectionBackColor = cSelectBackColor_
            Else
                dtcTienChi.DefaultCellStyle.BackColor = _GrActivedBkColor
                dtcTienChi.DefaultCellStyle.SelectionBackColor = _GrActivedSelColor
            End If

            SetPropertySameValue("Visible", Not IsViewMode, dtcChiTien, dtcTienDaThu, dtcTienDaChi)
            SetPropertySameValue("Visible", False, dtcTienBN, dtcTienCh, dtcTienDC)

            SetPropertySameValue("Visible", False, dtcTienCh, dtcThuTienBN, dtcThuTienCh, dtcThuTienDC, dtcThue, dtcCongTien)
        End If

        SetPropertySameValue("ReadOnly", IsViewMode, txtQuyen, txtHtThToan, txtLyDoTK, txtNoiDung, _
                             txtKhoa, txtPhong, txtDangTC, _
                             txtTkNo, txtTkCo, txtTenDV, txtDiaChiDV, txtMaSoThue,
                             txtSoTaiKhoan, txtChuTaiKhoan, txtChiNhanh, txtNganHang)

        SetPropertySameValue("ReadOnly", IsViewMode, txtQuyen, chkChiHoanUng, chkChiHoTroNgheo, chkChiNgoaiVien, chkChiTienCom, chkChiTraLai)
        ' Only mlHoanUng changes chkChiHoanUng.Enabled, and only for sdQtKhongChiHoanUng values 0
        ' and 1. Any other type or value keeps the previous Enabled state.
        If MaLoaiTc = MaLoaiTCs.mlHoanUng AndAlso sdQtKhongChiHoanUng = 1 Then
            chkChiHoanUng.Enabled = False
        ElseIf MaLoaiTc = MaLoaiTCs.mlHoanUng AndAlso sdQtKhongChiHoanUng = 0 Then
            chkChiHoanUng.Enabled = True
        End If

        ' The date stays read-only unless the form is editing and _flgCpSuaNgay allows it. For
        ' example, edit mode with _flgCpSuaNgay False gives (True AndAlso False) = False, which is
        ' True, so the field is read-only.
        SetPropertySameValue("ReadOnly", (Not IsViewMode AndAlso _flgCpSuaNgay) = False, uctNgayLap, chkNgoaiGio)

        'customize for 01939
        If sMaCoSoKCB = "01939" Then
            txtDangTC.ReadOnly = True
        End If

        ' Voucher, gift card and points controls each need mlThuDV, sdQtKhongChiHoanUng = 1 and
        ' their own feature setting equal to 1.
        fpnVoucher.Visible = (MaLoaiTc = MaLoaiTCs.mlThuDV) AndAlso (sdQtKhongChiHoanUng = 1) AndAlso (sdChucNangVoucher = 1)
        txtVoucher.ExButtonVisible = Not IsViewMode

        fpnGiftCard.Visible = (MaLoaiTc = MaLoaiTCs.mlThuDV) AndAlso (sdQtKhongChiHoanUng = 1) AndAlso (sdChucNangGiftCard = 1)
        txtGiftCard.ExButtonVisible = Not IsViewMode

        Dim tichDiem As Boolean = (MaLoaiTc = MaLoaiTCs.mlThuDV) AndAlso (sdQtKhongChiHoanUng = 1) AndAlso (sdChucNangTichDiem = 1)
        SetPropertySameValue("Visible", tichDiem, lblDungDiem, txtDungDiem, lblHeSo)
        txtDungDiem.ExButtonVisible = Not IsViewMode
        fpnMienGiam.Visible = (MaLoaiTc = MaLoaiTCs.mlThuDV)
        If sMaCoSoKCB = "38748" Then
            uctNgayLap.ReadOnly = True
        End If

        ' The amount is locked in view mode, for mlThuDV unless chkSauThanhToan is checked, and
        ' once DaGuiLenThue is set. For mlChiPhi it is also locked when iBbLapPhieuTuDeNghiTamUng
        ' is 1, or when it is 2 and chkSauThanhToan is checked.
        txtTienBangSo.ReadOnly = IsViewMode OrElse (MaLoaiTc = MaLoaiTCs.mlThuDV AndAlso Not chkSauThanhToan.Checked) OrElse DaGuiLenThue _
            OrElse (MaLoaiTc = MaLoaiTCs.mlChiPhi AndAlso (iBbLapPhieuTuDeNghiTamUng = 1 OrElse (iBbLapPhieuTuDeNghiTamUng = 2 AndAlso chkSauThanhToan.Checked)))
        ' The drop-down button is offered only for types other than mlThuDV, and only while the
        ' amount is editable.
        txtTienBangSo.ShowDropDownButtonVisible = Not (MaLoaiTc = MaLoaiTCs.mlThuDV) AndAlso Not txtTienBangSo.ReadOnly

        If MaLoaiTc = MaLoaiTCs.mlThuDV AndAlso sMaCoSoKCB = "48002" Then
            ' For this sMaCoSoKCB value on mlThuDV, txtQuyen is editable only in edit mode for a
            ' user for whom IsAdmin() returns true.
            txtQuyen.ReadOnly = Not (Not IsViewMode AndAlso IsAdmin())
        End If

        btnThoat.Text = If(IsViewMode, "Thoát (&Esc)", "&Hủy (Esc)")
        btnThoat.Image = If(IsViewMode, My.Resources.Thoat, My.Resources.Huy)
        ToolTip.SetToolTip(btnThoat, If(IsViewMode, "Đóng cửa sổ.", "Hủy chỉnh sửa."))

        AdjustPnlTimKiem()

        '-- Format lưới
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0,
                                          "###,###,##0." & "".PadLeft(iDinhDangGia_, "#"c), "N" & iDinhDangGia_), dtcDonGia.DefaultCellStyle)
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0,
                                          "###,###,##0." & "".PadLeft(iDinhDangSoLuong_, "#"c), "N" & iDinhDangSoLuong_), dtcSoLuong.DefaultCellStyle)
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0,
                                          "###,###,##0." & "".PadLeft(iDinhDangThanhTien_, "#"c), "N" & iDinhDangThanhTien_), _
                             dtcThanhTien.DefaultCellStyle, dtcTienBH.DefaultCellStyle, dtcTienBN.DefaultCellStyle, dtcTienCh.DefaultCellStyle, dtcTienDC.DefaultCellStyle, dtcSotien.DefaultCellStyle,
                             dtcCongTien.DefaultCellStyle, dtcTienChi.DefaultCellStyle, dtcTienDaThu.DefaultCellStyle, dtcTienDaChi.DefaultCellStyle)
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0,
                                          "###,###,##0." & "".PadLeft(iDinhDangThanhTien_, "#"c), "N" & iDinhDangThanhTien_), _
                             dtcThanhTienCTh.DefaultCellStyle, _
                             dtcTienBHCTh.DefaultCellStyle, _
                             dtcTienBnCTh.DefaultCellStyle, _
                             dtcTienChCTh.DefaultCellStyle, _
                             dtcTienDcCTh.DefaultCellStyle, _
                             dtcCongTienCTh.DefaultCellStyle
                             )

        dtcTyLe.DefaultCellStyle.Format = "N0"
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0,
                              "###,###,##0." & "".PadLeft(iDinhDangGia_, "#"c), "N" & iDinhDangGia_), dtcThue.DefaultCellStyle)

        ' Math.Max clamps a negative iDinhDangTienThu to 0. For example, -1 gives "N0" instead of
        ' an invalid "N-1" pattern.
        txtTienBangSo.ColDisplay.DefaultCellStyle.Format = If(iAnSo0VoNghiaTienTrenCacCs <> 0,
                                "###,###,##0." & "".PadLeft(Math.Max(0, iDinhDangTienThu), "#"c),
                                "N" & Math.Max(0, iDinhDangTienThu))

        ' Only context-menu items whose AccessibleName is "chon" are touched. They appear only
        ' while editing and are enabled only when SrcChiTiet is not Nothing.
        For Each tsi As ToolStripItem In cmsAction.Items
            If tsi.AccessibleName = "chon" Then
                tsi.Visible = Not IsViewMode
                tsi.Enabled = Not (SrcChiTiet Is Nothing)
            End If
        Next

        ' The checkbox can be changed only while editing, when _rDortalorPhieu exists, when its
        ' tiendctong value read through IsDBNull(…, 0) is nonzero, and when DaGuiLenThue is False.
        chkGomDcTong.ReadOnly = Not (Not IsViewMode AndAlso (_rDortalorPhieu IsNot Nothing AndAlso IsDBNull(_rDortalorPhieu("tiendctong"), 0) <> 0) AndAlso DaGuiLenThue = False)

        SetReadOnly(Not IsViewMode AndAlso Not _flgTuDong, False, False, uctHanhChinh, txtSoPhieu)
        ' Pay columns are locked in view mode and also once DaGuiLenThue is set. The payout
        ' columns depend only on view mode.
        SetColumnsReadOnly(dtgChiTiet, IsViewMode OrElse DaGuiLenThue, dtcThuTienCh, dtcThuTienDC, dtcThuTienBN)
        SetColumnsReadOnly(dtgChiTiet, IsViewMode, dtcChiTien, dtcTienChi)

        SetPropertySameValue("ShowDropDownButtonVisible", Not IsViewMode, txtQuyen, txtHtThToan, txtLyDoTK, txtKhoa, txtPhong, txtDangTC, txtNganHang, txtNoiDung)

        uctNgayLap.LrHienChon = Not IsViewMode

        txtSoHoaDon.ReadOnly = False

        '-- vùng Tiền
        Dim intDefaultH As Integer = 32
        ' pnlTien starts at 32 pixels and gains 30 for each extra row shown. For example, mlThuDV
        ' with TinhTrenThucTeBnPhaiNop gives 32 + 30 + 30 = 92, while mlHoanUng without it stays
        ' at 32.
        If MaLoaiTc = MaLoaiTCs.mlThuDV OrElse MaLoaiTc = MaLoaiTCs.mlChiPhi Then
            SetPropertySameValue("Visible", True, lblTienBnDua, txtTienBnDua, lblTienTraLai, txtTienTraLai)
            intDefaultH += 30
        Else
            SetPropertySameValue("Visible", False, lblTienBnDua, txtTienBnDua, lblTienTraLai, txtTienTraLai)
        End If

        If _eLoaiTienTraLai = LoaiTienTraLais.TinhTrenThucTeBnPhaiNop Then
            SetPropertySameValue("Visible", True, lbPhaiNopThemCopy, txtTienThieu)
            intDefaultH += 30
        Else
            SetPropertySameValue("Visible", False, lbPhaiNopThemCopy, txtTienThieu)
        End If

        btnLoaiTienTl.Visible = (MaLoaiTc = MaLoaiTCs.mlThuDV)
        ' Only when luuTienBnDuaThuChi is 1 does view mode lock txtTienBnDua. Otherwise it is
        ' always editable.
        If luuTienBnDuaThuChi = 1 Then
            txtTienBnDua.ReadOnly = IsViewMode
        Else
            txtTienBnDua.ReadOnly = False
        End If
        txtTienTraLai.ReadOnly = True
        ' The height is assigned only when it differs, which avoids a redundant layout pass.
        If pnlTien.Height <> intDefaultH Then
            pnlTien.Height = intDefaultH
        End If

        txtPhieuTamThu.ExButtonVisible = Not IsViewMode

        ' The lock icon is shown only in view mode when DaKhoaPhieu, DaGuiLenThue or
        ' DaThanhToanKTM is set.
        If IsViewMode AndAlso (DaKhoaPhieu OrElse DaGuiLenThue OrElse DaThanhToanKTM) Then
            lblSperatorLock.Visible = True
            btnLock.Visible = True
        Else
            lblSperatorLock.Visible = False
            btnLock.Visible = False
        End If


        ' The tooltip takes the first matching reason in this priority order. If none match,
        ' btnLock keeps whatever tooltip it had before.
        If iSdKhoaCaThuChiTheoPhieu = 1 AndAlso DaKhoaCaPhieu Then
            ToolTip.SetToolTip(btnLock, "Phiếu đã được khóa ca thu chi (theo phiếu).")
        ElseIf DaChotTonQuy Then
            ToolTip.SetToolTip(btnLock, "Phiếu đã được chốt tồn quỹ.")
        ElseIf DaKhoaPhieu Then
            ToolTip.SetToolTip(btnLock, "Ngày lập phiếu đã được khóa sổ (khóa ca) thu chi.")
        ElseIf DaGuiLenThue Then
            ToolTip.SetToolTip(btnLock, "Phiếu này đã được gửi lên thuế.")
        ElseIf DaThanhToanKTM Then
            ToolTip.SetToolTip(btnLock, "Phiếu này đã được thanh toán không tiền mặt.")
        End If

        '--
        SetPropertySameValue("Visible", _flgNapPhHuy, dtcNgayHuy, dtcNguoiHuy)

        '-- Hiển thị so bien lai de nghi tam ung de tag chi hoan ung tu dong
        Dim flgCoDeNghiTamUng As Boolean = (sdChiHoanUngTheoPhieu = 1)
        ' This sMaCoSoKCB value forces the flag on whatever sdChiHoanUngTheoPhieu says.
        ' pnlPhieuTamThu still also needs mlHoanUng and a checked chkChiHoanUng.
        If sMaCoSoKCB = "30003" Then flgCoDeNghiTamUng = True
        SetPropertySameValue("Visible", (MaLoaiTc = MaLoaiTCs.mlHoanUng) AndAlso chkChiHoanUng.Checked AndAlso flgCoDeNghiTamUng, pnlPhieuTamThu)
        If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Visible AndAlso _frmNguonTien.WindowState = FormWindowState.Normal AndAlso Not _frmNguonTienLocationChange Then
            Dim pt As Point = btnNguonTien.PointToScreen(Point.Empty)
            ' The form's recorded offset from the button is reapplied to the button's new screen
            ' position. For example, button (100,200) with form (150,260) is an offset of (50,60);
            ' if the button moves to (100,230), the form goes to (150,290).
            Dim cpt = New Point(pt.X + ((clnt.X) - (cfnt.X)), pt.Y + ((clnt.Y) - (cfnt.Y)))
            If _frmNguonTien.Location <> cpt Then
                ' _flgIgnore is raised for the duration of the move and lowered afterwards only if
                ' it was not already raised. A caller that had set it therefore keeps it set.
                Dim flgIgrnre = _flgIgnore
                If Not flgIgrnre Then _flgIgnore = True
                _frmNguonTien.Location = cpt
                If Not flgIgrnre Then _flgIgnore = False
            End If
        End If
        If _frmChonGoiDeThu IsNot Nothing AndAlso _frmChonGoiDeThu.Visible AndAlso _frmChonGoiDeThu.WindowState = FormWindowState.Normal AndAlso Not _frmChonGoiLocationChange Then
            Dim pt As Point = btnThuTheoGoi.PointToScreen(Point.Empty)
            Dim cpt = New Point(pt.X + ((clgdtt.X) - (cfgdtt.X)), pt.Y + ((clgdtt.Y) - (cfgdtt.Y)))
            If _frmChonGoiDeThu.Location <> cpt Then
                Dim flgIgrnre = _flgIgnore
                If Not flgIgrnre Then _flgIgnore = True
                _frmChonGoiDeThu.Location = cpt
                If Not flgIgrnre Then _flgIgnore = False
            End If
        End If
        If sMaCoSoKCB = "49005" AndAlso Me._rDeNghiTamUng IsNot Nothing Then
            txtTienBangSo.ReadOnly = True
        End If

        If _frmNguonTien IsNot Nothing Then
            ' The child form is read-only in view mode, when no _rDortalorPhieu row is loaded, or
            ' when that row's ngayhuy is not DBNull.
            _frmNguonTien.ReadOnly = (IsViewMode OrElse _rDortalorPhieu Is Nothing) OrElse Not IsDBNull(_rDortalorPhieu("ngayhuy"))
            _frmNguonTien.Refresh()
        End If

        '-- customize button dieu chinh khi tach phieu
        Select Case MaLoaiTc
            Case MaLoaiTCs.mlThuDV, MaLoaiTCs.mlHoanUng
                btnDieuChinhHD.Visible = True
            Case Else
                btnDieuChinhHD.Visible = False
        End Select

        ' btnThayTheHD is shown only when a debugger is attached.
        btnThayTheHD.Visible = Debugger.IsAttached

        'customize for 89339
        If sMaCoSoKCB = "89339" AndAlso MaLoaiTc = MaLoaiTCs.mlChiPhi Then
            txtTienBangSo.ReadOnly = True
        End If

    End Sub

End Class
