' Adjusts the frmThuChi form for its current MaLoaiTc mode, which is one of IsThuTien, IsChiTien
' or IsTamUng, and for the form's size. It also loads remembered options from mIni_ and recomputes
' the voucher total. InitChildControls draws 1-pixel borders once, and AdjustInterface re-runs
' whenever size thresholds matter. SetMaLoaiTC and SetAccessFlag change the mode and access state,
' then call InitInterface so the rest of the form follows. Several routines save _flgIgnore, force
' it on while they change controls, and restore it only if they were the ones that set it.
' UpdateTongTien turns the detail totals into TienPhieu and passes the offset amounts on to
' _frmNguonTien.
Imports CommonComponents
Imports DanhSachBN
Imports LrSystem
Imports LrEnums
Imports LrPhieuKham
Imports LrPhieuKham.LrPhieuKhamEnums
Imports LrThietLap
Imports LrQuyen
Imports System.Drawing.Printing
Imports LrSystem.LrSysMgr
Imports LrConnectData
Imports LrComponents
Imports LrCommonStructure
Imports CommonPrintCore
Imports KhoaSo
Imports LrHelpers
Imports LrHelpers.ModPrintEngineNs
Imports LrPhieuKham.Lr_PhieuKhamSys
Imports LrThietLap.Lr_HeThong_ThietLapSys
Imports LrDebugOnly
Imports LrHelpers.MyClipboard
Imports CommonPrint
Imports CommonPrint.ModCommonPrint
Imports LrSystemCore.Lr_DanhMuc_Sms_GuiSmsSys
Imports LrSystemCore
Imports LrHelperCore
Imports LrHelpersCore
Imports LrHelpersCore.ClassPrintEngines
Imports LrQuyenMarshal
Imports CommonComponentsData
Imports CommonPrintCore.ModPrintEngineNs, LrSystemDtoMarshal
Imports LrSystemCore.DanhMucCls
Imports DieuChinhTong
Imports LrHelpersKySo
Imports LrSystemCore.KhamsucktSys
Imports LrQuyen.Lr_PhanQuyenSys
Imports LrEnums.VpEnums
Imports LrSystemCore.Lr_TruyVanSys_Marshal
Imports LrSystemCore.CapDoDieuTriSys
Imports LrSystemCore.ModuleGoi
Imports LrSystemCore.thuachisys
Imports LrSystemCore.TienCatHuetSys
Imports LrSystemCore.VayHoanUngSys
Imports LrSystemCore.ModuleKhachHang
Imports LrSystemCore.BusTrungTamSys
Imports LrSystem30.Lr_HeThong_ThietLapSys30
Imports LrHelpersKySo.ModHDDT
Imports HDDTHelper

Partial Public Class frmThuChi
    Inherits Form

    ''' <summary>
    ''' Simulates thin silver borders by docking 1-pixel-wide or 1-pixel-high Control strips to the
    ''' edges of dtgChiTiet, dtgDsPhieu, dtgCpChuaThu, spcContent.Panel2 and mtpChiPhi. pnlControl
    ''' is reused for each new strip, and each strip stays alive because its Parent holds it.
    ''' </summary>
    Private Sub InitChildControls()
        '- 1 pixel border padding and other
        Dim pnlControl As Control

        pnlControl = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        With pnlControl
            .Parent = dtgChiTiet
        End With

        '-
        pnlControl = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        With pnlControl
            .Parent = dtgChiTiet
        End With
        '-
        pnlControl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        With pnlControl
            .Parent = dtgChiTiet
        End With

        '-
        pnlControl = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        With pnlControl
            .Parent = dtgDsPhieu
        End With

        '-
        pnlControl = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        With pnlControl
            .Parent = dtgDsPhieu
        End With
        '-
        pnlControl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        With pnlControl
            .Parent = dtgDsPhieu
        End With

        '-
        pnlControl = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        With pnlControl
            .Parent = dtgCpChuaThu
        End With
        '-
        _lblCtBorderRight = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Right}
        With _lblCtBorderRight
            .Parent = dtgCpChuaThu
        End With
        '-
        pnlControl = New Control With {.Width = 1, .BackColor = Color.Silver, .Dock = DockStyle.Left}
        With pnlControl
            ' In WinForms, docked siblings are laid out in reverse z-order. BringToFront docks
            ' this left strip last, so it sits inside any other docked controls of Panel2.
            .Parent = spcContent.Panel2
            .BringToFront()
        End With
        '-
        pnlControl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        ' SendToBack makes this top strip dock first, so it spans the full width of Panel2 above
        ' the other docked controls.
        With pnlControl
            .Parent = spcContent.Panel2
            .SendToBack()
        End With
        '-
        pnlControl = New Control With {.Height = 1, .BackColor = Color.Silver, .Dock = DockStyle.Top}
        With pnlControl
            .Parent = mtpChiPhi
            .SendToBack()
        End With
    End Sub

    '+ 1st: adjust dtg with and combobox width
    '+ 2nd: adjust layout
    Private Sub AdjustInterface()
        ' The previous flag value is saved so that a nested call does not clear _flgIgnore early.
        ' Only the call that turned it on turns it off again.
        Dim ignore As Boolean = _flgIgnore
        If Not ignore Then _flgIgnore = True
        '+ adjust grid column size
        AdjustPnlTimKiem()

        '+ Neu dang enable, thi continue
        If MaLoaiTc = MaLoaiTCs.IsThuTien Then
            ' Splitter distance steps with form width: below 1150 it is 125, from 1150 up to 1249
            ' it is 185, and from 1250 it is 250. For example, a width of 1200 gives 185. The
            ' inequality checks skip reassigning a value that is already in place.
            If Me.Width < 1150 AndAlso spcContent.SplitterDistance <> 125 Then
                spcContent.SplitterDistance = 125
            ElseIf Me.Width >= 1150 AndAlso Me.Width < 1250 AndAlso spcContent.SplitterDistance <> 185 Then
                spcContent.SplitterDistance = 185
            ElseIf Me.Width >= 1250 AndAlso spcContent.SplitterDistance <> 250 Then
                spcContent.SplitterDistance = 250
            End If
        End If
        '+ Bo thanh tien phai nop khi kich thuoc be
        If Me.Width < 1050 + If(rbbXemCpChuaThu.Visible, rbbXemCpChuaThu.Width, 0) AndAlso lbBnPhaiNop.Visible Then
            'Ma hien tai dang cho xem thanh tien. Tat no di.
            lbBnPhaiNop.Visible = False
            txtTongPhaiNop.Visible = False
        ElseIf Me.Width > 1050 + If(rbbXemCpChuaThu.Visible, rbbXemCpChuaThu.Width, 0) AndAlso Not lbBnPhaiNop.Visible Then
            'Con tren nay thi bat no len
            lbBnPhaiNop.Visible = True
            txtTongPhaiNop.Visible = True
        End If
        '+ Adjust desc lbl width and text value
        If Me.Width < 1400 AndAlso lblNhanVien.Width <> 65 Then
            '- Display small text
            lblNhanVien.Width = 55
            lblTongPhieu.Width = 55
            lblTongTienNv.Width = 55
            lblNhanVien.Text = "N.Viên:"
            lblTongPhieu.Text = "T.Phiếu"
            lblTongTienNv.Text = "T." & DisplayedText(MaLoaiTc).Substring(0, 1).ToUpper & DisplayedText(MaLoaiTc).Substring(1)
        ElseIf Me.Width >= 1400 AndAlso lblNhanVien.Width <> 85 Then
            '- Display long text
            lblNhanVien.Width = 85
            lblTongPhieu.Width = 79
            lblTongTienNv.Width = 77
            lblNhanVien.Text = "Nhân viên:"
            lblTongPhieu.Text = "Tổng phiếu:"
            lblTongTienNv.Text = "Tổng " & DisplayedText(MaLoaiTc)
        End If
        '+ Adjust value width
        If Me.Width <= 1400 AndAlso txtTenNhanVien.Width <> 100 Then
            'Cho nay la ve 1366 x 768
            txtTenNhanVien.Width = 100
        ElseIf Me.Width > 1400 AndAlso Me.Width <= 1600 AndAlso txtTenNhanVien.Width <> 140 Then
            'Day la man hinh lon
            txtTenNhanVien.Width = 140
        ElseIf Me.Width > 1600 AndAlso txtTenNhanVien.Width <> 172 Then
            'Man hinh lon hon nua
            txtTenNhanVien.Width = 172
        End If

        '+ Tim chi tiet chi phi
        '+ Adjust group width
        '+ Adjust Watermark text
        If Me.Width < 1100 AndAlso grsTimChiTiet.Width <> 75 Then
            'No. 1
            grsTimChiTiet.Width = 75
            grsTimChiTiet.WatermarkText = "Tìm..."
            mtsLoaiChiPhi.Width = 90
            lblLoaiChiPhi.Text = "L.C.Phí"
        ElseIf Me.Width >= 1100 AndAlso grsTimChiTiet.Width <> 109 Then
            'No. 2
            grsTimChiTiet.Width = 109
            grsTimChiTiet.WatermarkText = "Tìm chi phí..."
            mtsLoaiChiPhi.Width = 140
            lblLoaiChiPhi.Text = "Loại C.Phí"
        End If

        '+ Control Linear Layout
        If Me.Height <= 650 AndAlso fpnLine1Cp.Height <> 25 Then
            SetPropertySameValue(NameOf(Height), 25, _
                                 {fpnLine1Cp, fpnLine2Cp, fpnLine3Cp, fpnLine4Cp, fpnTkNoTkCo, fpnTenDV, _
                                  fpnChuTK, fpnDiaChiDV, fpnLyDoTK})
            SetPropertySameValue(NameOf(Margin), New Padding(0, 0, 0, 0), _
                                 {fpnLine1Cp, fpnLine2Cp, fpnLine3Cp, fpnLine4Cp, fpnTkNoTkCo, fpnTenDV, _
                                  fpnChuTK, fpnDiaChiDV})
            fpnLyDoTK.Margin = New Padding(0, 0, 0, 3)
            ' The expense check boxes and their panel exist only in IsChiTien mode, so their
            ' margins and the panel height (49 compact, 55 normal) are adjusted only there.
            If MaLoaiTc = MaLoaiTCs.IsChiTien Then
                SetPropertySameValue(NameOf(Margin), New Padding(3, 2, 3, 0), _
                                     {chkChiHoanUng, chkChiHoTroNgheo, chkChiNgoaiVien, chkChiTraLai})
                fpnChkCp.Height = 49
            End If
            '- Tranh viec re-calculate layout lai de tiet kiem cpu
            SetPropertySameValue(NameOf(Margin), New Padding(3, 0, 3, 0), _
                    {chkSauThanhToan, chkGomDcTong})
            fpnFixedChkCp.Height -= 6
        ElseIf Me.Height > 650 AndAlso fpnLine1Cp.Height <> 26 Then
            SetPropertySameValue(NameOf(Height), 26, _
                                 {fpnLine1Cp, fpnLine2Cp, fpnLine3Cp, fpnLine4Cp, fpnTkNoTkCo, fpnTenDV, _
                                  fpnChuTK, fpnDiaChiDV, fpnLyDoTK})
            SetPropertySameValue(NameOf(Margin), New Padding(3, 3, 3, 0), _
                                 {fpnLine1Cp, fpnLine2Cp, fpnLine3Cp, fpnLine4Cp, fpnTkNoTkCo, fpnTenDV, _
                                  fpnChuTK, fpnDiaChiDV})
            fpnLyDoTK.Margin = New Padding(3, 3, 3, 3)
            If MaLoaiTc = MaLoaiTCs.IsChiTien Then
                SetPropertySameValue(NameOf(Margin), New Padding(3, 3, 3, 3), _
                                     {chkChiHoanUng, chkChiHoTroNgheo, chkChiNgoaiVien, chkChiTraLai})
                fpnChkCp.Height = 55
            End If
            '- Tranh viec re-calculate layout lai de tiet kiem cpu
            SetPropertySameValue(NameOf(Margin), New Padding(3, 3, 3, 3), _
                    {chkSauThanhToan, chkGomDcTong})
            fpnFixedChkCp.Height += 6
        End If
        If Not ignore Then _flgIgnore = False

        'Recheck tien phai nop
        pnlTien_LocationChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Limits txtQuyen to the rows usable by the current mode. It returns early in view mode, when
    ''' _flgCoTlKKSd is off, or when there is no DataSource.
    ''' </summary>
    Private Sub AdjustFilterTxtQuyen()
        If IsViewMode Then Return
        If Not _flgCoTlKKSd Then Return
        If txtQuyen.DataSource Is Nothing Then Return
        'Determine Ma Loai Quyen
        Dim maLoaiQuyen() As Integer = txtQuyen.DataSource.AsEnumerable().Where(Function(row)
                                                                                    Return LrHelperCore.BitwiseCheck(row.Field(Of Integer)("loaitc"), _MaLoaiTc, False)
                                                                                End Function).Select(Function(row) row.Field(Of Integer)("maquyentc")).ToArray()
        Dim maLoaiQuyenHash = New HashSet(Of Integer)(maLoaiQuyen)
        'Add Maquyentc
        If AccessFlag = AccessFlags.EditOnly AndAlso Not maLoaiQuyenHash.Contains(_rDortalorPhieu("maquyentc")) Then
            maLoaiQuyenHash.Add(_rDortalorPhieu("maquyentc"))
        End If

        ' An empty set becomes the filter "1 = 0", which shows no rows. Otherwise a set such as
        ' {3, 7} becomes "maquyentc IN (3, 7)". If the filter removed the current selection, the
        ' first visible row is selected.
        If maLoaiQuyenHash.Count = 0 Then
            'Ket qua sai
            txtQuyen.RowFilter = "1 = 0"
        Else
            Dim stMaQuyen As String = StrJoin(maLoaiQuyenHash.ToArray, ", ")
            txtQuyen.RowFilter = "maquyentc IN (" & stMaQuyen & ")"
            If txtQuyen.SelectedRow Is Nothing Then
                txtQuyen.SelectFirstValue()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets the access level and decides whether the date may be edited (_flgCpSuaNgay). It is
    ''' false when permission checks are skipped, either always or for automatic entries when
    ''' bKhongKtQuyenKhiTcTuDong is set. Otherwise it comes from CheckQuyen. These values are set
    ''' before InitInterface so the rebuilt interface uses them, and _frmNguonTien receives the same
    ''' view mode.
    ''' </summary>
    Private Sub SetAccessFlag(Optional ByVal val As AccessFlags = AccessFlags.EditOnly)
        Me.AccessFlag = val
        If _flgKhongKtQuyen Then
            _flgCpSuaNgay = False
        Else
            If _flgTuDong AndAlso bKhongKtQuyenKhiTcTuDong Then
                _flgCpSuaNgay = False
            Else
                _flgCpSuaNgay = CheckQuyen(LoaiQuyen.ThuChi, Quyens.SuaNgayPhThuChi)
            End If
        End If

        If Not _frmNguonTien Is Nothing Then _frmNguonTien.OwnerViewMode = Me.IsViewMode
        InitInterface()
    End Sub

    ''' <summary>
    ''' Switches the form's mode. For each of the three known values it sets the form Name, the
    ''' window title and the default total caption. Any other value leaves them unchanged.
    ''' </summary>
    Private Sub SetMaLoaiTC(maLoaiTc As MaLoaiTCs, Optional doReload As Boolean = True)
        _MaLoaiTc = maLoaiTc
        Select Case _MaLoaiTc
            Case MaLoaiTCs.IsThuTien
                ' Me.Name also serves as the mIni_ section that ReadMIniData uses for the refund
                ' setting, so each mode keeps its own saved value.
                Me.Name = "frmThuTien" 'Sua phai luu
                Me.Text = "Thu tiền"
                fpnChkCp.Visible = False
                ' Setting the hidden panel's height to 0 as well stops it from reserving space in
                ' the flow layout.
                fpnChkCp.Height = 0 'Tranh viec re-calculate layout lai do tiet kiem cpu
                lblTongTienNv.Text = "Tổng thu" 'Gia tri mac dinh khi set lan dau
            Case MaLoaiTCs.IsChiTien
                Me.Name = "frmChiTien" 'Sua phai luu
                Me.Text = "Chi tiền"
                fpnChkCp.Height = 55
                fpnChkCp.Visible = True
                lblTongTienNv.Text = "Tổng chi" 'Gia tri mac dinh khi set lan dau
            Case MaLoaiTCs.IsTamUng
                Me.Name = "frmTamUng" 'Sua phai luu
                Me.Text = "Tạm ứng"
                fpnChkCp.Visible = False
                fpnChkCp.Height = 0 'Tranh viec re-calculate layout lai do tiet kiem cpu
                lblTongTienNv.Text = "Tổng ứng" 'Gia tri mac dinh khi set lan dau
        End Select

        '+ Prepare keys for print utils
        btnInPhieu.KeyMauIn = LayKeyMauIn(maLoaiTc)
        btnInPhieu.KeyMIni = LayKeyMIni(maLoaiTc)

        ToolTip.SetToolTip(lblTongPhieu, "Tổng số phiếu " & DisplayedText(MaLoaiTc) & _
                                        " của nhân viên trong ngày.")
        ToolTip.SetToolTip(lblTongTienNv, "Tổng số tiền " & DisplayedText(MaLoaiTc) & _
                                        " của nhân viên trong ngày.")

        '+ Display dien giai cho chi
        SetPropertySameValue(NameOf(Visible), _MaLoaiTc = MaLoaiTCs.IsChiTien, _
                             {chkChiHoanUng, chkChiHoTroNgheo, chkChiNgoaiVien})

        '- Display mot so chinh sach cua rieng thu va chi
        SetPropertySameValue(NameOf(Visible), _MaLoaiTc <> MaLoaiTCs.IsTamUng, _
                             {chkSauThanhToan, chkGomDcTong})

        '+ Chi tien com BN
        chkChiTienCom.Visible = _MaLoaiTc = MaLoaiTCs.IsChiTien AndAlso bSdTinhTienComBN

        dtgChiTiet.Enabled = pnlLocTim.Enabled

        ' Before the form has been shown, only state and controls are updated. After it is shown,
        ' the interface is rebuilt and, unless doReload is False, the data is reloaded.
        If _flgShown Then
            InitInterface()
            If doReload Then
                ReLoad()
            End If
        End If
    End Sub

    '09h40 01-Apr-2015 (Wed)
    '+ Tu dong in: Neu duoc chon thi no se tu dong theo thu tu cua Ma loai tc
    Private Sub ReadMIniData()
        Dim ignore As Boolean = _flgIgnore
        If Not ignore Then _flgIgnore = True

        Dim sValue As String = ""
        Dim bValue As Boolean = False
        Dim iValue As Integer = 0
        Dim bMacDinh As Boolean = False
        Dim iTdIn As Integer

        '+ Co nho cac lua chon sau khi luu ko?
        sValue = mIni_.ReadString(KeyMiniCfgs.MacDinh, "False", MIniKey)
        sValue = sValue.Replace("1", "True").Replace("0", "False")
        Boolean.TryParse(sValue, bMacDinh)
        chkMacDinh.Checked = bMacDinh
        ' The default auto-print choice comes from the setting for the current mode. Any nonzero
        ' value turns chkTuDongIn on when remembered values are not used.
        iTdIn = If(MaLoaiTc = MaLoaiTCs.IsThuTien, iTdInSauKhiLuuPhThu, If(MaLoaiTc = MaLoaiTCs.IsChiTien, iTdInSauKhiLuuPhChi, iTdInSauKhiLuuPhUng))

        If bMacDinh Then
            '+ Cai sau khi luu xong co nho ko?
            sValue = mIni_.ReadString(KeyMiniCfgs.ChkTuDongIn, "", MIniKey)
            sValue = sValue.Replace("1", "True").Replace("0", "False")
            If Not IsNullOrEmpty(sValue) AndAlso Boolean.TryParse(sValue, bValue) Then
                chkTuDongIn.Checked = bValue
            End If
            '+ Strip khi chon
            sValue = mIni_.ReadString(KeyMiniCfgs.CbxTuDongIn, "", MIniKey)
            If Not IsNullOrEmpty(sValue) AndAlso Integer.TryParse(sValue, iValue) Then
                iTdIn = iValue
            End If
        Else
            '+ Lay theo thiet lap
            chkTuDongIn.Checked = iTdIn <> 0
        End If

        ' The combo index is iTdIn minus 1, with a floor of 0. For example, 2 selects index 1, and
        ' both 0 and 1 select index 0. All three branches use the same formula.
        If MaLoaiTc = MaLoaiTCs.IsThuTien Then
            cbxTuDongIn.SelectedIndex = Math.Max(0, iTdIn - 1)
        ElseIf MaLoaiTc = MaLoaiTCs.IsChiTien Then
            cbxTuDongIn.SelectedIndex = Math.Max(0, iTdIn - 1)
        Else
            cbxTuDongIn.SelectedIndex = Math.Max(0, iTdIn - 1)
        End If

        '+ Hay la xuat hoa don
        If sMaCoSoKCB = "01939" Then
            chkTuDongXuatHD.Checked = True
        ElseIf bMacDinh Then
            sValue = mIni_.ReadString(KeyMiniCfgs.TuDongXuatHdSauLuu, -1, MIniKey)
            If IsNullOrEmpty(sValue) OrElse Not Integer.TryParse(sValue, iValue) Then iValue = -1
            chkTuDongXuatHD.Checked = iValue >= 0
        End If

        ' This option is read whether or not bMacDinh is set.
        sValue = mIni_.ReadString(KeyMiniCfgs.NhoLoaiChiPhi, False, MIniKey)
        sValue = sValue.Replace("1", "True").Replace("0", "False")
        If Not IsNullOrEmpty(sValue) AndAlso Boolean.TryParse(sValue, bValue) Then
            chkNhoMayCon.Checked = bValue
        End If

        '+ In Tach phieu
        If bMacDinh Then
            sValue = mIni_.ReadString(KeyMiniCfgs.ChkTdTachPhieu, False, MIniKey)
            sValue = sValue.Replace("1", "True").Replace("0", "False")
            If Not IsNullOrEmpty(sValue) AndAlso Boolean.TryParse(sValue, bValue) Then
                chkTdTachPhieu.Checked = bValue
            Else
                chkTdTachPhieu.Checked = iTdTachPhieuThuTienBN = 1
            End If
        Else
            chkTdTachPhieu.Checked = iTdTachPhieuThuTienBN = 1
        End If

        ' The flag is restored before PerformClick, so the menu handlers run with _flgIgnore as it
        ' was when this method was called.
        If Not ignore Then _flgIgnore = False

        ' Only IsThuTien and IsTamUng have a refund basis. It is read from the Me.Name section,
        ' defaulting to TinhTrenTienPhieu. Clicking the matching menu item lets that item's own
        ' handler apply the choice.
        If MaLoaiTc = MaLoaiTCs.IsThuTien OrElse MaLoaiTc = MaLoaiTCs.IsTamUng Then
            Dim lTraLai As LoaiTienTraLais = mIni_.ReadString(GetMemberName(Function() _eLoaiTienTraLai), IntVal(LoaiTienTraLais.TinhTrenTienPhieu), Me.Name)
            If lTraLai = LoaiTienTraLais.TinhTrenThucTeBnPhaiNop Then
                mnuTraLaiTrenBN.PerformClick()
            Else
                mnuTraLaiTrenPhieu.PerformClick()
            End If
        End If
    End Sub

    ''' <summary>
    ''' IsThuTien refreshes the check state of three columns. IsChiTien refreshes its one column
    ''' only when both the grid and the column are visible. IsTamUng does nothing.
    ''' </summary>
    Private Sub UpdateChkState()
        If MaLoaiTc = MaLoaiTCs.IsThuTien Then
            'Must be updateCheckState first
            'then update ItemCheck of Session
            expCheck.UpdateCheckState(dtcThuTienBN)
            expCheck.UpdateCheckState(dtcThuTienCh)
            expCheck.UpdateCheckState(dtcThuTienDC)
        ElseIf MaLoaiTc = MaLoaiTCs.IsChiTien AndAlso dtgChiTiet.Visible AndAlso _
         dtcChiTien.Visible Then
            'This Expander will call Check method after calling update CheckState method.
            expCheck.UpdateCheckState(dtcChiTien)
        End If
    End Sub

    ''' <summary>
    ''' Recomputes TienPhieu and then the dependent amounts. It exits at once when _flgKhongCNTien
    ''' is set, leaving _flgDaUpdateTongTien as it was. UpdateTienChiTiet runs first so that
    ''' TongTienChiTiet is current.
    ''' </summary>
    Private Sub UpdateTongTien(ByVal chiDongChon As Boolean)
        If _flgKhongCNTien Then Exit Sub

        Dim stQuestion As String = ""

        UpdateTienChiTiet()

        Dim tongTien As Decimal = TongTienChiTiet
        '+ Gom dieu chinh tong
        If chkGomDcTong.Checked Then
            tongTien += ModPrirenorSys.Round(CDec(ModPrirenorSys.IsDBNull(_rDortalorPhieu("tiendctong"), 0) * If(MaLoaiTc = MaLoaiTCs.IsChiTien, -1, 1)), iDinhDangThanhTien_)
        End If

        '+ Thanh toan hoan ung. Tru tien doi tru tren phieu
        If MaLoaiTc = MaLoaiTCs.IsThuTien AndAlso sdQtKhongChiHoanUng = 1 AndAlso chkSauThanhToan.Checked Then
            Dim rTien As DataRow = _tbTienMacDinh.Rows(0)
            Dim tienDoiTru As Decimal = ModPrirenorSys.IsDBNull(rTien("doitrutamthucl"), 0)
            tienDoiTru = tienDoiTru + ModPrirenorSys.IsDBNull(rTien("doitrutienchicl"), 0)
            tienDoiTru = tienDoiTru + ModPrirenorSys.IsDBNull(rTien("doitrulechtienthucl"), 0)
            If tienDoiTru > tongTien Then
                tongTien = 0
            ElseIf tienDoiTru <> 0 Then
                tongTien -= tienDoiTru
            End If
        End If

        TienPhieu = tongTien
        ' SetTienBangSo receives the new amount, converted to Double, right after TienPhieu is
        ' set.
        SetTienBangSo(CDbl(TienPhieu))

        ' The offset amounts are sent to _frmNguonTien only when SauThanhToan is on. The deposit
        ' and voucher offsets are capped at TongTienChiTietDc, so 700 against 500 sends 500. The
        ' other two are sent uncapped. TienPhieu is passed on whenever the outer condition holds.
        If MaLoaiTc = MaLoaiTCs.IsThuTien AndAlso sdQtKhongChiHoanUng = 1 AndAlso _frmNguonTien IsNot Nothing Then
            If SauThanhToan Then
                Dim rMacDinh As DataRow = _tbTienMacDinh.Rows(0)
                Dim dic_cl As Decimal = ModPrirenorSys.IsDBNull(rMacDinh("doitrutamthucl"), 0)
                If dic_cl > TongTienChiTietDc Then dic_cl = TongTienChiTietDc
                Dim vkm_cl As Decimal = ModPrirenorSys.IsDBNull(rMacDinh("doitruvoucherkmcl"), 0)
                If vkm_cl > TongTienChiTietDc Then vkm_cl = TongTienChiTietDc

                _frmNguonTien.TienDoiTruTamThu = dic_cl
                _frmNguonTien.TienDoiTruVoucherKM = vkm_cl
                _frmNguonTien.TienDoiTruTienChi = ModPrirenorSys.IsDBNull(rMacDinh("doitrutienchicl"), 0)
                _frmNguonTien.TienDoiTruLechTienThu = ModPrirenorSys.IsDBNull(rMacDinh("doitrulechtienthucl"), 0)
            End If
            _frmNguonTien.TienPhieu = TienPhieu
        End If

        ' The package cap, the discounts and the voucher are recomputed in this order, after
        ' TienPhieu is final. If the voucher calculation returns a question text, the voucher
        ' amount is cleared.
        UpdateTienTruCtGoiMax()

        CongTienMienGiam()
        If sdChucNangVoucher = 1 Then
            Dim stTmpQuestion As String = ""
            TinhTienVoucher(stTmpQuestion, False)
            If Not IsNullOrEmpty(stTmpQuestion) Then
                XoaTienVoucher()
            End If
        End If
        If Not IsNullOrEmpty(stQuestion) Then
            ErrorMessage(stQuestion)
        End If
        ' Set only after a full pass, so other code can tell that totals have been computed at
        ' least once.
        _flgDaUpdateTongTien = True
    End Sub

    ''' <summary>
    ''' The parameterless overload passes True for chiDongChon.
    ''' </summary>
    Private Sub UpdateTongTien()
        UpdateTongTien(True)
    End Sub

End Class
