' Sets up the form's controls for the current kind of thu/chi record (MaLoaiTcKhac), the view or
' edit state, and configuration flags. SetMaLoaiTCKhac stores the kind and sets the title, the
' total label and the detail page, then calls InitInterface and, if asked, ReLoad. SetAccessFlag
' stores AccessFlag and works out _flgCpSuaNgay, which InitInterface reads to decide whether the
' date can be edited. ReLoad fetches data through DoGetData while _flgIgnore is raised, shows any
' error text through ErrorMessage, and then reapplies InitInterface. InitInterface recomputes
' enabled, visible, read-only and number-format settings from the shared state, and keeps the
' floating _frmNguonTien at the same offset from btnNguonTien.
Imports CommonComponents
Imports CommonComponents.ModSystem
Imports HDDTHelper
Imports LrConnectData
Imports LrConnectData.ModConnectData
Imports LrHelperCore
Imports LrHelperCore.BtnPrint
Imports LrHelperCore.LrEnum
Imports LrHelperCore.ModHelperCore
Imports LrHelperCore.ModStandardCols
Imports LrHelperCore.TaskAndStateMsgBox
Imports LrSystemCore.Soldaren_ModPhanQuyen
Imports LrSystem
Imports LrSystem.ModHtml
Imports LrSystemCore
Imports LrSystemCore.Controls
Imports LrSystemCore.HelpersCore
Imports LrSystemCore.LrSharedImages
Imports LrSystemCore.ModEnumConstData
Imports LrSystemCore.ModEnumUlt
Imports LrSystemCore.ModExtFunctions
Imports LrSystemCore.ModPrirenorSys
Imports LrSystemCore.ModHDDTClient
Imports LrSystemCore.ModMsgBox
Imports LrSystemCore.ModThietLap
Imports Microsoft.VisualBasic.CompilerServices

Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Initialize interface
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitInterface()
        ' Records btnNguonTien's screen position and _frmNguonTien's location before the layout
        ' changes, so the floating form can keep the same offset at the end. If that form is not
        ' shown, both points stay at their default value.
        Dim locAbsoluteOld As Point = Nothing
        Dim locRelativily As Point = Nothing
        If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Visible Then
            locAbsoluteOld = btnNguonTien.PointToScreen(Point.Empty)
            locRelativily = _frmNguonTien.Location
        End If

        ' MaThuChi = Int32.MinValue means no record is loaded, so edit, delete and print stay
        ' disabled. The XemCpChuaThu view also blocks edit and delete.
        btnThem.Enabled = IsViewMode
        btnSua.Enabled = IsViewMode AndAlso _viewMode <> Views.XemCpChuaThu AndAlso MaThuChi <> Int32.MinValue
        btnXoa.Enabled = IsViewMode AndAlso _viewMode <> Views.XemCpChuaThu AndAlso MaThuChi <> Int32.MinValue
        btnLuu.Enabled = Not IsViewMode
        btnInPhieu.Enabled = IsViewMode AndAlso MaThuChi <> Int32.MinValue

        btnLuu.SplitButtonVisible = btnLuu.ExPanel.Controls.Count > 0

        btnInPhieu.LuuLichSuInGiay = MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc AndAlso bLuuLsInGiayPhThuNhaThuoc

        btnNguonTien.Visible = bSdNguonTienThu AndAlso (MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ThuBanHang)
        ' The funding-source button is usable once a record is loaded, or while AccessFlag is
        ' Create.
        btnNguonTien.Enabled = MaThuChi <> Int32.MinValue OrElse AccessFlag = AccessFlags.Create

        ' With sdChucNangDuyetHuyThuChiKhac = 2 the cancel-approval button shows for every kind.
        ' With 1 it shows only for ThuNhaThuoc, and any other value hides it.
        If sdChucNangDuyetHuyThuChiKhac = 2 OrElse (sdChucNangDuyetHuyThuChiKhac = 1 AndAlso MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc) Then
            btnGuiDuyetHuy.Enabled = ThaoTacPhieu AndAlso IsViewMode AndAlso MaThuChi <> Int32.MinValue


            ' DaGuiDuyetHuy decides whether the same button sends a cancel request or withdraws
            ' one. Its text, colour, image and tooltip change together.
            If DaGuiDuyetHuy Then
                btnGuiDuyetHuy.Text = "Hủy G.D.Hủy"
                btnGuiDuyetHuy.ForeColor = Color.Red
                btnGuiDuyetHuy.Image = My.Resources.Huyduyet
                Me.ToolTip.SetToolTip(btnGuiDuyetHuy, "Hủy gửi duyệt hủy")
            Else
                btnGuiDuyetHuy.Text = "Gửi D. Hủy"
                btnGuiDuyetHuy.ForeColor = Color.Black
                btnGuiDuyetHuy.Image = My.Resources.Submit
                Me.ToolTip.SetToolTip(btnGuiDuyetHuy, "Gửi duyệt hủy")
            End If

            btnGuiDuyetHuy.Visible = True

        Else
            btnGuiDuyetHuy.Visible = False
        End If


        ' The record list (Panel1) is collapsed for every view except XemPhieu.
        dtgDsPhieu.Enabled = IsViewMode
        pnlDortalorPhieu.Visible = _viewMode <> Views.XemCpChuaThu
        spcContent.Panel1Collapsed = _viewMode <> Views.XemPhieu
        spcContent.Refresh()
        SetPropertySameValue("Visible", _viewMode = Views.XemPhieu, lblTimPhieu, grsTimPhieu, Label10)

        btnTimPhieuBanLe.Visible = MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc
        SetPropertySameValue("Visible", If(MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc, bSdQuyenTcThuNhaThuoc, bSdQuyenTcThuChiKhac), lblQuyen, txtQuyen, lblSoHoaDon, txtSoHoaDon)
        fpnLineNgaySinh.Visible = iSdDiaChiTcKhac = 1
        fpnLineTenDV.Visible = iSdTenDvMaSoThueSoTKTcKhac = 1
        fpnLineMsThue.Visible = iSdTenDvMaSoThueSoTKTcKhac = 1
        fpnLineTkNo.Visible = iSdTenDvMaSoThueSoTKTcKhac = 1
        pnlThongTin.Visible = iAnThongTinThuChiNV = 0
        SetPropertySameValue("Visible", sdSTTThuChiKhac = 1, fpnSTT)

        fpnView.Enabled = IsViewMode
        ' The date-range conditions show while editing or in XemCpChuaThu. For example, IsViewMode
        ' True with _viewMode XemPhieu hides them.
        fpnConditions.Visible = Not (IsViewMode AndAlso _viewMode <> Views.XemCpChuaThu)
        SetPropertySameValue("Visible", Not (IsViewMode AndAlso _viewMode <> Views.XemCpChuaThu), lblTuNgay, dtpTuNgayNT, lblDenNgay, dtpDenNgayNT, pnlLoaiPhieu)
        dtcChon.Visible = Not (IsViewMode AndAlso _viewMode <> Views.XemCpChuaThu)
        dtcThue.Visible = MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc AndAlso iTdTachPhieuThuNhaThuoc = 1
        dtcSoHoaDon.Visible = If(MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc, bSdQuyenTcThuNhaThuoc, bSdQuyenTcThuChiKhac)
        txtHtThToan.ShowDropDownButtonVisible = Not IsViewMode
        txtQuyen.ShowDropDownButtonVisible = Not IsViewMode
        txtKhachHang.ExButtonVisible = Not IsViewMode
        pnlLocTim.Refresh()

        dtcChonGoi.Visible = Not IsViewMode
        ' The e-invoice button needs ThuKhac or ThuNhaThuoc plus bSdHoaDonDienTu, and the next
        ' line also requires ThaoTacPhieu.
        SetPropertySameValue("Visible", (MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc) AndAlso bSdHoaDonDienTu, btnHoaDonDT)
        btnHoaDonDT.Visible = btnHoaDonDT.Visible AndAlso ThaoTacPhieu
        SetPropertySameValue("Enabled", IsViewMode AndAlso MaThuChi <> Int32.MinValue, btnHoaDonDT)

        'Nếu không dùng MB Bank thì ẩn nút thanh toán này đi
        btnTtKhongTMat.Visible = bSdMBBank AndAlso ThaoTacPhieu
        ' Non-cash payment is enabled only in view mode for a record that already has a SoPhieu.
        btnTtKhongTMat.Enabled = IsViewMode AndAlso Not IsNullOrEmpty(SoPhieu)

        chkTdTachPhieu.Visible = MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc
        btnLuu.SplitButtonVisible = MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc

        uctNgayLap.ShowPopupButtonVisible = Not IsViewMode
        ' The width is taken again from PreferredSize after the popup button is toggled, so the
        ' control fits with or without it.
        uctNgayLap.Width = uctNgayLap.PreferredSize.Width
        txtLyDoTK.ShowDropDownButtonVisible = Not IsViewMode
        dtpNgaySinh.ShowPopupButtonVisible = Not IsViewMode

        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuKhac, MaLoaiTcKhacs.ThuNhaThuoc, MaLoaiTcKhacs.ThuBanHang
                chkTuDongXuatHD.Visible = True
            Case Else
                chkTuDongXuatHD.Visible = False
        End Select

        txtSoPhieu.ReadOnly = Not IsViewMode
        SetPropertySameValue("ReadOnly", IsViewMode, txtTkNo, txtTkCo, txtLyDoTK, rtbGhiChu)
        ' The double negation means the date and out-of-hours box are editable only while editing
        ' and when _flgCpSuaNgay, set in SetAccessFlag, is True.
        SetPropertySameValue("ReadOnly", Not (Not IsViewMode AndAlso _flgCpSuaNgay), uctNgayLap, chkNgoaiGio)
        ' The amount is computed for ThuNhaThuoc and ThuBanHang, so it is read-only there. The
        ' package kinds are decided further down.
        txtTienBangSo.ReadOnly = MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ThuBanHang
        SetPropertySameValue("Visible", MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc, lblTienBnDua, txtTienBnDua, lblTienTraLai, txtTienTraLai)
        txtTienBnDua.ReadOnly = False

        SetPropertySameValue("Visible", MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ChiNhaThuoc, lblTamThuTruoc, txtTamThuTruoc)
        txtTamThuTruoc.ReadOnly = IsViewMode
        txtTamThuTruoc.ExButtonVisible = Not IsViewMode

        btnThoat.Text = If(IsViewMode, "Thoát (&Esc)", "&Hủy (Esc)")
        btnThoat.Image = If(IsViewMode, My.Resources.Thoat, My.Resources.Huy)
        Me.ToolTip.SetToolTip(btnThoat, If(IsViewMode, "Đóng cửa sổ.", "Hủy chỉnh sửa."))

        fpnPhieuThu.Visible = MaLoaiTcKhac = MaLoaiTcKhacs.ChiKhac
        txtPhieuThu.ReadOnly = IsViewMode

        ' Package kinds (ThuGoiThaiSan, ChiGoiThaiSan) show their date range only while editing.
        ' SetColumnsReadOnly locks the package grid's columns even though the grid itself follows
        ' IsViewMode.
        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuGoiThaiSan, MaLoaiTcKhacs.ChiGoiThaiSan
                fpnTuNgayDenNgayTs.Visible = Not IsViewMode
                dtgChiTietGoi.ReadOnly = IsViewMode
                SetColumnsReadOnly(dtgChiTietGoi, True)
                dtcSoTienGoi.ReadOnly = IsViewMode
            Case Else
                fpnTuNgayDenNgayTs.Visible = False

        End Select
        ' The read-only patient panel is created only once, the first time ThuNhaThuoc needs it,
        ' and then reused. SendToBack makes docking place it first, so it sits at the very top of
        ' Panel2.
        If MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc AndAlso bHienTtHcBnCsThuNhaThuoc AndAlso _uctHanhChinh Is Nothing Then
            _uctHanhChinh = New uc_HanhChinh_TT() With {.Dock = DockStyle.Top, .ReadOnly = True}
            _uctHanhChinh.Parent = spcContent.Panel2
            _uctHanhChinh.SendToBack()
        End If

        ' For ThuKhac and ChiKhac the detail grid allows new rows only while editing. The line
        ' total column stays read-only.
        If MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac OrElse MaLoaiTcKhac = MaLoaiTcKhacs.ChiKhac Then
            dtgChiTietTcKhac.ReadOnly = IsViewMode
            dtcThanhTienTcKhac.ReadOnly = True
            dtgChiTietTcKhac.AllowUserToAddRows = Not IsViewMode
        End If

        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuGoiThaiSan, MaLoaiTcKhacs.ChiGoiThaiSan
                ' For package kinds the amount is typed in only while editing and while mtvChiTiet
                ' is hidden.
                txtTienBangSo.ReadOnly = Not (Not IsViewMode AndAlso Not mtvChiTiet.Visible)
        End Select

        '_______________ START DINH DANG SO LIEU ______________'

        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0, "###,###,##0." & "".PadLeft(iDinhDangSoLuong_, "#"c), "N" & CStr(iDinhDangSoLuong_)), dtcSoLuongTcKhac.DefaultCellStyle)
        ' When iAnSo0VoNghiaTienTrenCacCs is non-zero, optional '#' decimals hide trailing zeros.
        ' For example, iDinhDangGia_ = 2 gives "###,###,##0.##", so 12.50 shows as "12.5".
        ' Otherwise the format is "N2", which shows "12.50". The quantity column above follows the
        ' same rule with iDinhDangSoLuong_.
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0, "###,###,##0." & "".PadLeft(iDinhDangGia_, "#"c), "N" & CStr(iDinhDangGia_)), dtcDonGiaTcKhac.DefaultCellStyle)
        SetPropertySameValue("Format", If(iAnSo0VoNghiaTienTrenCacCs <> 0, "###,###,##0." & "".PadLeft(iDinhDangThanhTien_, "#"c), "N" & CStr(iDinhDangThanhTien_)), dtcSoTien.DefaultCellStyle, dtcThanhTienTcKhac.DefaultCellStyle)
        '_______________ END DINH DANG SO LIEU ______________'
        If _frmNguonTien IsNot Nothing AndAlso _frmNguonTien.Visible AndAlso _frmNguonTien.WindowState = FormWindowState.Normal AndAlso Not _frmNguonTienLocationChange Then
            Dim locAbsoluteCurrent As Point = btnNguonTien.PointToScreen(Point.Empty)
            Dim locNew As New Point(locAbsoluteCurrent.X + (locRelativily.X - locAbsoluteOld.X), _
                                    locAbsoluteCurrent.Y + (locRelativily.Y - locAbsoluteOld.Y))
            If _frmNguonTien.Location <> locNew Then
                ' _flgIgnore is raised only if the caller had not already raised it, and lowered
                ' only in that case. This keeps an outer caller's flag intact, the same pattern
                ' ReLoad uses.
                Dim flgFlg As Boolean = _flgIgnore
                If Not flgFlg Then
                    _flgIgnore = True
                End If
                _frmNguonTien.Location = locNew
                If Not flgFlg Then
                    _flgIgnore = False
                End If
            End If

        End If

        ' For one specific sMaCoSoKCB value the creation date is always locked. This overrides the
        ' popup and read-only settings made above.
        If sMaCoSoKCB = "38289" Then
            uctNgayLap.ReadOnly = True
            uctNgayLap.ShowPopupButtonVisible = False
        End If

        ' fpnPickup is touched only for ThuKhac, when a debugger is attached or for one specific
        ' sMaCoSoKCB value. It is hidden under View access, and in all other cases its visibility
        ' is left unchanged.
        If (System.Diagnostics.Debugger.IsAttached OrElse sMaCoSoKCB = "25329") AndAlso MaLoaiTcKhac = MaLoaiTcKhacs.ThuKhac Then
            fpnPickup.Visible = AccessFlag <> LrHelperCore.AccessFlags.View
        End If
        Select Case MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuKhac, MaLoaiTcKhacs.ChiKhac, MaLoaiTcKhacs.ThuNhaThuoc, MaLoaiTcKhacs.ThuBanHang, MaLoaiTcKhacs.ThuGoiThaiSan, MaLoaiTcKhacs.ChiGoiThaiSan
                btnDieuChinhHD.Visible = True

            Case Else
                btnDieuChinhHD.Visible = False
        End Select
        ' The replace-invoice button appears only while a debugger is attached.
        btnThayTheHD.Visible = System.Diagnostics.Debugger.IsAttached
    End Sub


    ''' <summary>
    ''' Initialize border of child controls
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitChildControls()
        ' Each border is a one-pixel silver control docked to an edge of its host. Every call adds
        ' new controls, so calling this more than once would stack duplicate lines.
        Dim ctrl As System.Windows.Forms.Control
        ctrl = New System.Windows.Forms.Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        ctrl.Parent = dtgChiTiet
        ctrl = New System.Windows.Forms.Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        ctrl.Parent = dtgChiTiet
        ctrl = New System.Windows.Forms.Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        ctrl.Parent = dtgChiTiet

        ctrl = New System.Windows.Forms.Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        ' BringToFront changes this line's docking order relative to the panel's other
        ' right-docked controls.
        ctrl.Parent = Me.SpcContent.Panel1
        ctrl.BringToFront()

        ctrl = New System.Windows.Forms.Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        ctrl.Parent = dtgChiTietGoi
        ctrl = New System.Windows.Forms.Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        ctrl.Parent = dtgChiTietGoi
        ctrl = New System.Windows.Forms.Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        ctrl.Parent = dtgChiTietGoi

        'CreateBorder right and left for dtg Chi tiet ds phieu
        ctrl = New System.Windows.Forms.Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        ctrl.Parent = dtgDsPhieu
        ' The list's right border is kept in _lblDsBorderRight, unlike the others, so other code
        ' can reach it later.
        _lblDsBorderRight = New System.Windows.Forms.Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        _lblDsBorderRight.Parent = dtgDsPhieu

        ctrl = New System.Windows.Forms.Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        ctrl.Parent = pnlChiTiet
        ctrl.BringToFront()

    End Sub


    ''' <summary>
    ''' Display error
    ''' </summary>
    ''' <param name="text" type="String">
    ''' Error
    ''' </param>
    ''' <param name="title" type="String">
    ''' Title of error
    ''' </param>
    ''' <remarks></remarks>
    Private Sub ErrorMessage(text As String, Optional title As String = "", Optional resetIgnoreFlag As Boolean = True, Optional resetCursor As Boolean = True)
        ' The optional resets let a caller that is already inside a wait-cursor or _flgIgnore
        ' scope leave them untouched. ReLoad passes False when it did not set them itself.
        If resetCursor Then
            Cursor = Cursors.Default
        End If
        MsgBox(text, title, MessageBoxButtons.OK, MessageBoxIcon.Error)
        If resetIgnoreFlag Then
            _flgIgnore = False
        End If
    End Sub

    ''' <summary>
    ''' Returns True when DoGetData leaves info empty. The cursor and _flgIgnore are changed only if
    ''' they were not already set, so nested calls do not clear the outer state. InitInterface runs
    ''' even after an error, so buttons follow the possibly unchanged MaThuChi.
    ''' </summary>
    Protected Overloads Function ReLoad(data As Datas, Optional show As Boolean = True) As Boolean
        Dim flgIgnoreCursor As Boolean = IsWaitCursor()
        If Not flgIgnoreCursor Then
            SetCursor(Cursors.WaitCursor)
        End If
        Dim flgFlg As Boolean = _flgIgnore
        If Not flgFlg Then
            _flgIgnore = True
        End If
        Dim info As String = ""
        ' Any error text DoGetData leaves in info is shown after _flgIgnore has been restored.
        DoGetData(MaThuChi, data, show, info)
        If Not flgFlg Then
            _flgIgnore = False
        End If
        If Not IsNullOrEmpty(info) Then
            ErrorMessage(info, resetIgnoreFlag:=Not flgFlg, resetCursor:=Not flgIgnoreCursor)
        End If

        InitInterface()

        If Not flgIgnoreCursor Then
            SetCursor()
        End If
        Return IsNullOrEmpty(info)
    End Function

    ''' <summary>
    ''' If _flgKhongKtQuyen is set, date editing is always off. Otherwise the SuaNgayPhThuChi
    ''' permission is checked unless the entry is automatic (_flgTuDong) and
    ''' bKhongKtQuyenKhiTcTuDong allows skipping the check, in which case date editing is off.
    ''' </summary>
    Private Sub SetAccessFlag(Optional val As LrHelperCore.AccessFlags = AccessFlags.View)
        AccessFlag = val
        If _flgKhongKtQuyen Then
            _flgCpSuaNgay = False
        Else

            If (_flgTuDong AndAlso Not bKhongKtQuyenKhiTcTuDong) OrElse Not _flgTuDong Then
                _flgCpSuaNgay = CheckQuyen(LoaiQuyen.Quyen, Quyens.SuaNgayPhThuChi, ChucNang.BanHang, "", False, "", "", True)
            Else
                _flgCpSuaNgay = False
            End If
        End If

        ' InitInterface is called again so the date fields pick up the new _flgCpSuaNgay.
        InitInterface()
    End Sub

    ''' <summary>
    ''' Each listed kind sets the form name, title, total label and detail page. A kind not listed
    ''' keeps the previous values. Passing doReload False lets the caller set more state before
    ''' loading.
    ''' </summary>
    Private Sub SetMaLoaiTCKhac(maLoaiTcKhac As MaLoaiTcKhacs, Optional doReload As Boolean = True)
        _MaLoaiTcKhac = maLoaiTcKhac
        Select Case _MaLoaiTcKhac
            Case MaLoaiTcKhacs.ThuKhac
                Me.Name = "frmThuKhac"
                Me.Text = "Thu khác"
                lblTongTienNv.Text = "Tổng thu"
                mtvChiTiet.SelectedPage = mtpThuChiKhac
                mtvChiTiet.Visible = True
            Case MaLoaiTcKhacs.ChiKhac
                Me.Name = "frmChiKhac"
                Me.Text = "Chi khác"
                lblTongTienNv.Text = "Tổng chi"
                mtvChiTiet.SelectedPage = mtpThuChiKhac
                mtvChiTiet.Visible = True
            Case MaLoaiTcKhacs.ThuNhaThuoc
                Me.Name = "frmThuNhaThuoc"
                Me.Text = "Thu tiền nhà thuốc"
                lblTongTienNv.Text = "Tổng thu"
                ' The staff column binds to "tennvduyet" for ThuNhaThuoc and "tennv" for
                ' ChiNhaThuoc. Other kinds keep whatever binding was set last.
                dtcNhanVien.DataPropertyName = "tennvduyet"
                dtcNgayBL.HeaderText = "Ngày bán"
                mtvChiTiet.SelectedPage = mtpNhaThuoc
                mtvChiTiet.Visible = True
            Case MaLoaiTcKhacs.ChiNhaThuoc
                Me.Name = "frmChiNhaThuoc"
                Me.Text = "Chi tiền nhà thuốc"
                lblTongTienNv.Text = "Tổng chi"
                dtcNhanVien.DataPropertyName = "tennv"
                dtcNgayBL.HeaderText = "Ngày trả"
                mtvChiTiet.SelectedPage = mtpNhaThuoc
                mtvChiTiet.Visible = True

            Case MaLoaiTcKhacs.TamThuNhaThuoc
                Me.Name = "frmTamThuNhaThuoc"
                Me.Text = "Tạm thu nhà thuốc"
                lblTongTienNv.Text = "Tổng T.Thu"
                mtvChiTiet.SelectedPage = mtpThuChiKhac
                ' TamThuNhaThuoc has no detail tabs, so mtvChiTiet is hidden. This also affects
                ' the package-amount rule in InitInterface.
                mtvChiTiet.Visible = False

            Case MaLoaiTcKhacs.ThuGoiThaiSan
                Me.Name = "frmThuGoiThaiSan"
                Me.Text = "Thu gói thai sản"
                lblTongTienNv.Text = "Tổng thu"
                mtvChiTiet.SelectedPage = mtpGoiThaiSan
                mtvChiTiet.Visible = True

            Case MaLoaiTcKhacs.ChiGoiThaiSan
                Me.Name = "frmChiGoiThaiSan"
                Me.Text = "Chi gói thai sản"
                lblTongTienNv.Text = "Tổng chi"
                mtvChiTiet.SelectedPage = mtpGoiThaiSan
                mtvChiTiet.Visible = True
        End Select

        ' The print template key follows the kind, so it must be set every time the kind changes.
        btnInPhieu.KeyMauIn = LayKeyMauIn(maLoaiTcKhac)

        'nếu là thu/chi nhà thuốc thì hiện thêm nhóm tìm kiếm
        Dim flg As Boolean = MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc Or MaLoaiTcKhac = MaLoaiTcKhacs.ChiNhaThuoc
        rbbXemCpChuaThu.Visible = (MaLoaiTcKhac = MaLoaiTcKhacs.ThuNhaThuoc)
        dtgChiTiet.Visible = flg
        pnlLocTim.Visible = flg
        Me.ToolTip.SetToolTip(lblTongPhieu, "Tổng số phiếu " & DisplayedText(MaLoaiTcKhac) & " của nhân viên trong ngày.")
        Me.ToolTip.SetToolTip(lblTongTienNv, "Tổng số tiền " & DisplayedText(MaLoaiTcKhac) & " của nhân viên trong ngày.")

        pnlLocTim.Enabled = flg
        dtgChiTiet.Enabled = pnlLocTim.Enabled

        ' The interface is refreshed before loading, and ReLoad refreshes it again once the data
        ' has arrived.
        InitInterface()

        If doReload Then
            ReLoad()
        End If
    End Sub

End Class
