Partial Class frmThanhToan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThanhToan))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnThoat = New System.Windows.Forms.Button
        Me.btnInCLS = New LrHelperCore.BtnPrint
        Me.btnInTDDT = New LrHelperCore.BtnPrint
        Me.btnInChiPhi = New LrHelperCore.BtnPrint
        Me.btnInPhoi = New LrHelperCore.BtnInPhoi
        Me.btnQuyetToan = New LrSystemCore.SplitButton
        Me.btnNgoaiDS = New LrSystemCore.SplitButton
        Me.btnThanhToan = New LrHelperCore.BtnThanhToan
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnLoc = New System.Windows.Forms.Button
        Me.btnKhoaSo = New System.Windows.Forms.Button
        Me.btnKtHangNgay = New System.Windows.Forms.Button
        Me.btnLocDsBenhNhan = New System.Windows.Forms.Button
        Me.btnThuTien = New System.Windows.Forms.Button
        Me.btnTamUng = New System.Windows.Forms.Button
        Me.btnChiTien = New System.Windows.Forms.Button
        Me.btnDieuChinh = New System.Windows.Forms.Button
        Me.btnMuaDichVu = New System.Windows.Forms.Button
        Me.btnCongNo = New System.Windows.Forms.Button
        Me.btnXml = New System.Windows.Forms.Button
        Me.btnChonXuatXml = New System.Windows.Forms.Button
        Me.btnChupAnhLuu = New System.Windows.Forms.Button
        Me.btnCheckCongBH = New System.Windows.Forms.Button
        Me.lblAiThanhToan = New System.Windows.Forms.LinkLabel
        Me.lblSoPhieu = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTongChiPhi = New System.Windows.Forms.Label
        Me.lblTienGhiHD = New System.Windows.Forms.Label
        Me.lblPtGoc = New System.Windows.Forms.Label
        Me.lblPtHuong = New System.Windows.Forms.Label
        Me.chkTuDuLieu = New System.Windows.Forms.CheckBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTienTru = New System.Windows.Forms.Label
        Me.lblTamThu = New System.Windows.Forms.Label
        Me.lblTienChenh = New System.Windows.Forms.Label
        Me.lblTienSauTru = New System.Windows.Forms.Label
        Me.lblTienBN100 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.lblBnNopThem = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.lblTcSauTt = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.btnKiemTra = New System.Windows.Forms.Button
        Me.btnDcTongCp = New System.Windows.Forms.Button
        Me.btnThietLapChenh = New System.Windows.Forms.Button
        Me.btnThanhToanLai = New System.Windows.Forms.Button
        Me.btnSuaThe = New System.Windows.Forms.Button
        Me.btnShowMore = New System.Windows.Forms.Button
        Me.btnSuaNgayTT = New System.Windows.Forms.Button
        Me.btnDanToc = New System.Windows.Forms.Button
        Me.btnNgheo = New System.Windows.Forms.Button
        Me.btnDuyetLamCLS = New System.Windows.Forms.Button
        Me.btnTinhLaiChenh = New System.Windows.Forms.Button
        Me.btnXemLuuVet = New System.Windows.Forms.Button
        Me.btnPhuNu = New System.Windows.Forms.Button
        Me.btnBH100 = New System.Windows.Forms.Button
        Me.lblKhoa = New System.Windows.Forms.Label
        Me.btnTinhLaiTien = New System.Windows.Forms.Button
        Me.btnBenhNhanXa = New System.Windows.Forms.Button
        Me.txtSoPhieu = New LrSystemCore.ExTextComboBox
        Me.txtSTT = New System.Windows.Forms.TextBox
        Me.lblSTT = New System.Windows.Forms.Label
        Me.btnXacNhanTtGoi = New LrSystemCore.SplitButton
        Me.btnXuTriDieuDinh = New LrSystemCore.SplitButton
        Me.btnXuTriMuaDichVu = New LrSystemCore.SplitButton
        Me.btnXuTriCongNo = New LrSystemCore.SplitButton
        Me.btnXuTriThuTien = New LrSystemCore.SplitButton
        Me.btnXuTriTamUng = New LrSystemCore.SplitButton
        Me.btnXuTriChiTien = New LrSystemCore.SplitButton
        Me.lblTienCom = New System.Windows.Forms.Label
        Me.btnChonTongCP = New LrSystemCore.SplitButton
        Me.cmsTongChiPhi = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTongChiPhi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTongVienPhi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTongVpCoDc = New System.Windows.Forms.ToolStripMenuItem
        Me.btnSuaThangQT = New System.Windows.Forms.Button
        Me.btnXacNhanTronVien = New LrSystemCore.SplitButton
        Me.lblExText1 = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.lblExText2 = New System.Windows.Forms.Label
        Me.lblExText3 = New System.Windows.Forms.Label
        Me.lblExText4 = New System.Windows.Forms.Label
        Me.Button4 = New System.Windows.Forms.Button
        Me.btnHoaDonDT = New System.Windows.Forms.Button
        Me.btnNorrodorPay = New System.Windows.Forms.Button
        Me.btnMBBank = New System.Windows.Forms.Button
        Me.btnGiamDinh = New System.Windows.Forms.Button
        Me.btnKyVanTayBN = New System.Windows.Forms.Button
        Me.btnKySoNV = New System.Windows.Forms.Button
        Me.lblPhong = New System.Windows.Forms.Label
        Me.btnGoiBenhNhan = New System.Windows.Forms.Button
        Me.btnCheckin130 = New System.Windows.Forms.Button
        Me.btnKhoaRaVien = New LrSystemCore.SplitButton
        Me.btnKySoKhoaRV = New System.Windows.Forms.Button
        Me.btnDangKyLai = New LrSystemCore.SplitButton
        Me.btnDonThuoc = New System.Windows.Forms.Button
        Me.fpnExButton = New System.Windows.Forms.FlowLayoutPanel
        Me.btnXuTri = New LrSystemCore.ExPanelSplitButton
        Me.fpnXuTri = New System.Windows.Forms.FlowLayoutPanel
        Me.btnKetThuKham = New LrSystemCore.SplitButton
        Me.LblXuTriSpacerFirst = New System.Windows.Forms.Label
        Me.LblXuTriSpacerSecond = New System.Windows.Forms.Label
        Me.fpnButtonBlock0 = New System.Windows.Forms.FlowLayoutPanel
        Me.lblSpXuTri = New System.Windows.Forms.Label
        Me.fpnButtonBlock1 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label8 = New System.Windows.Forms.Label
        Me.fpnButtonBlock2 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label17 = New System.Windows.Forms.Label
        Me.fpnButtonBlock3 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label9 = New System.Windows.Forms.Label
        Me.fpnButtonBlock4 = New System.Windows.Forms.FlowLayoutPanel
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblExText0 = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.uctHanhChinh = New LrHelperCore.uc_HanhChinh_TT
        Me.fpnExButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblSperator = New System.Windows.Forms.Label
        Me.fpnThanhToan = New System.Windows.Forms.FlowLayoutPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.uctNgayTt = New LrSystemCore.uc_NgayGio
        Me.dtgChiPhi = New System.Windows.Forms.DataGridView
        Me.cmsAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChuyenKhoanSang = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKhoanDeChuyen = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuAiLapPhieu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuAiKeChiPhi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKhoXuat = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuXemGiaDV = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDoiGiaDichVu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuTlCoPhuThu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuCoPhuThu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKhongCoPhuThu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuPhuThuTheoDM = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuXoaThuocBN100 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuSuaThuocBN100 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGopNhom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKhongNhom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNhomSoPhieu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNhomKhoan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNhomNgayLap = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNhomSoPhieuKhoan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuNhomLoaiDichVu = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuResetDoRongCot = New System.Windows.Forms.ToolStripMenuItem
        Me.fpnTienBN = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnLine1 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlBlankLine1 = New System.Windows.Forms.Panel
        Me.txtPtThe = New System.Windows.Forms.TextBox
        Me.txtPtHuong = New System.Windows.Forms.TextBox
        Me.fpnDieuChinh = New System.Windows.Forms.FlowLayoutPanel
        Me.txtDieuChinh = New System.Windows.Forms.TextBox
        Me.fpnTongChiPhi = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTongChiPhi = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.fpnTienTru = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienTru = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.fpnTamThu = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTamThu = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.fpnLine2 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlBlankLine2 = New System.Windows.Forms.Panel
        Me.lblNguonKhac = New System.Windows.Forms.Label
        Me.txtNguonKhac = New System.Windows.Forms.TextBox
        Me.fpnTienChenh = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienChenh = New System.Windows.Forms.TextBox
        Me.fpnTienSauTru = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienSauTru54 = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.fpnTienBN100 = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienBN100 = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.fpnTienthu = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienThu = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.fpnLine3 = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnTienGhiHD = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienGhiHD = New System.Windows.Forms.TextBox
        Me.fpnTienNopThem = New System.Windows.Forms.FlowLayoutPanel
        Me.txtBNNopThem = New System.Windows.Forms.TextBox
        Me.fpnTienBHPt = New System.Windows.Forms.FlowLayoutPanel
        Me.txtBHPhanTram = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.fpnTienBH100 = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienBH100 = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.fpnTienChi = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienChi = New System.Windows.Forms.TextBox
        Me.Label23 = New System.Windows.Forms.Label
        Me.fpnLine4 = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlXuatHoaDon = New System.Windows.Forms.Panel
        Me.fpnBottom = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnThuChiSauTT = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienTCSauTT = New System.Windows.Forms.TextBox
        Me.fpnTienBNPt = New System.Windows.Forms.FlowLayoutPanel
        Me.txtBNPhanTram = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.fpnCong123 = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTien123 = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.pnlBlankLine4 = New System.Windows.Forms.Panel
        Me.txtTienCom = New System.Windows.Forms.TextBox
        Me.Label25 = New System.Windows.Forms.Label
        Me.fpnExLine = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlExLineBlock0 = New System.Windows.Forms.Panel
        Me.TxtExTextFirst = New System.Windows.Forms.TextBox
        Me.fpnExLineBlock1 = New System.Windows.Forms.FlowLayoutPanel
        Me.TxtExTextSecond = New System.Windows.Forms.TextBox
        Me.fpnExLineBlock2 = New System.Windows.Forms.FlowLayoutPanel
        Me.TxtExTextThird = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.fpnExLineBlock3 = New System.Windows.Forms.FlowLayoutPanel
        Me.TxtExTextFourth = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.fpnExLineBlock4 = New System.Windows.Forms.FlowLayoutPanel
        Me.TxtExTextFifth = New System.Windows.Forms.TextBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.pnlHanhChinh = New System.Windows.Forms.Panel
        Me.pnlKiemTra = New System.Windows.Forms.Panel
        Me.uctNgayRv = New LrSystemCore.uc_NgayGio
        Me.fpnExtend = New System.Windows.Forms.FlowLayoutPanel
        Me.uctHanhChinhkp = New LrHelperCore.uc_HanhChinh
        Me.pnlLine = New System.Windows.Forms.Panel
        Me.fpnDuyetDon = New System.Windows.Forms.FlowLayoutPanel
        Me.Label30 = New System.Windows.Forms.Label
        Me.fpnKySo = New System.Windows.Forms.FlowLayoutPanel
        Me.Label24 = New System.Windows.Forms.Label
        Me.fpnSoPhieu = New System.Windows.Forms.FlowLayoutPanel
        Me.grsTimChiTiet = New LrSystemCore.GridSearch
        Me.lblTimChiPhi = New System.Windows.Forms.Label
        Me.txtPhong = New LrSystemCore.ExTextComboBox
        Me.txtKhoa = New LrSystemCore.ExTextComboBox
        Me.lblChiPhiPhatSinh = New System.Windows.Forms.Label
        Me.Uc_NgayGio3 = New LrSystemCore.uc_NgayGio
        Me.grgChiPhi = New LrSystemCore.GridGrouper(Me.components)
        Me.btnChonTongST = New LrSystemCore.SplitButton
        Me.cmsTongSauTru = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTong54 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTong51 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTongCpBHYT = New System.Windows.Forms.ToolStripMenuItem
        Me.btnChonBN100 = New LrSystemCore.SplitButton
        Me.cmsBN100 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuBN100 = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBN100Chenh = New System.Windows.Forms.ToolStripMenuItem
        Me.timNhapNhay = New System.Windows.Forms.Timer(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.chkDuyetCapDon = New CommonComponents.CheckBoxX
        Me.dtcMaHH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcMaBHYT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTenHH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcKhoan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoLuong = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonGia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonGiaBHYT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTyLe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtnTren100pt = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dtcThanhTienBH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoLuongxDonGia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcThanhTienVP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienBH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienBN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienNK = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienCh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienDC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienPT = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienKM = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcKhoa = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcBacSy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonViTinh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDaThu = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dtcCongNo = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInCLS.FlowPanelCheck.SuspendLayout()
        Me.btnInCLS.FlowPanelSettings.SuspendLayout()
        Me.btnInCLS.PanelFooter.SuspendLayout()
        Me.btnInCLS.PanelOptions.SuspendLayout()
        Me.btnInCLS.SuspendLayout()
        CType(Me.btnInTDDT.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInTDDT.FlowPanelCheck.SuspendLayout()
        Me.btnInTDDT.FlowPanelSettings.SuspendLayout()
        Me.btnInTDDT.PanelFooter.SuspendLayout()
        Me.btnInTDDT.PanelOptions.SuspendLayout()
        Me.btnInTDDT.SuspendLayout()
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInChiPhi.FlowPanelCheck.SuspendLayout()
        Me.btnInChiPhi.FlowPanelSettings.SuspendLayout()
        Me.btnInChiPhi.PanelFooter.SuspendLayout()
        Me.btnInChiPhi.PanelOptions.SuspendLayout()
        Me.btnInChiPhi.SuspendLayout()
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInPhoi.FlowPanelCheck.SuspendLayout()
        Me.btnInPhoi.FlowPanelSettings.SuspendLayout()
        Me.btnInPhoi.PanelFooter.SuspendLayout()
        Me.btnInPhoi.PanelOptions.SuspendLayout()
        Me.btnInPhoi.SuspendLayout()
        CType(Me.btnThanhToan.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnThanhToan.SuspendLayout()
        Me.cmsTongChiPhi.SuspendLayout()
        Me.fpnExButton.SuspendLayout()
        CType(Me.btnXuTri.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnXuTri.SuspendLayout()
        Me.fpnXuTri.SuspendLayout()
        Me.fpnButtonBlock0.SuspendLayout()
        Me.fpnButtonBlock1.SuspendLayout()
        Me.fpnButtonBlock2.SuspendLayout()
        Me.fpnButtonBlock3.SuspendLayout()
        Me.fpnButtonBlock4.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.fpnExButtons.SuspendLayout()
        Me.fpnThanhToan.SuspendLayout()
        CType(Me.dtgChiPhi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsAction.SuspendLayout()
        Me.fpnTienBN.SuspendLayout()
        Me.fpnLine1.SuspendLayout()
        Me.pnlBlankLine1.SuspendLayout()
        Me.fpnDieuChinh.SuspendLayout()
        Me.fpnTongChiPhi.SuspendLayout()
        Me.fpnTienTru.SuspendLayout()
        Me.fpnTamThu.SuspendLayout()
        Me.fpnLine2.SuspendLayout()
        Me.pnlBlankLine2.SuspendLayout()
        Me.fpnTienChenh.SuspendLayout()
        Me.fpnTienSauTru.SuspendLayout()
        Me.fpnTienBN100.SuspendLayout()
        Me.fpnTienthu.SuspendLayout()
        Me.fpnLine3.SuspendLayout()
        Me.fpnTienGhiHD.SuspendLayout()
        Me.fpnTienNopThem.SuspendLayout()
        Me.fpnTienBHPt.SuspendLayout()
        Me.fpnTienBH100.SuspendLayout()
        Me.fpnTienChi.SuspendLayout()
        Me.fpnLine4.SuspendLayout()
        Me.pnlXuatHoaDon.SuspendLayout()
        Me.fpnBottom.SuspendLayout()
        Me.fpnThuChiSauTT.SuspendLayout()
        Me.fpnTienBNPt.SuspendLayout()
        Me.fpnCong123.SuspendLayout()
        Me.pnlBlankLine4.SuspendLayout()
        Me.fpnExLine.SuspendLayout()
        Me.pnlExLineBlock0.SuspendLayout()
        Me.fpnExLineBlock1.SuspendLayout()
        Me.fpnExLineBlock2.SuspendLayout()
        Me.fpnExLineBlock3.SuspendLayout()
        Me.fpnExLineBlock4.SuspendLayout()
        Me.pnlHanhChinh.SuspendLayout()
        Me.pnlKiemTra.SuspendLayout()
        Me.pnlLine.SuspendLayout()
        Me.fpnDuyetDon.SuspendLayout()
        Me.fpnKySo.SuspendLayout()
        Me.fpnSoPhieu.SuspendLayout()
        Me.cmsTongSauTru.SuspendLayout()
        Me.cmsBN100.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Controls.Add(Me.fpnExButton)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 645)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1484, 36)
        Me.pnlFooter.TabIndex = 5
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInCLS)
        Me.fpnButons.Controls.Add(Me.btnInTDDT)
        Me.fpnButons.Controls.Add(Me.btnInChiPhi)
        Me.fpnButons.Controls.Add(Me.btnInPhoi)
        Me.fpnButons.Controls.Add(Me.btnQuyetToan)
        Me.fpnButons.Controls.Add(Me.btnNgoaiDS)
        Me.fpnButons.Controls.Add(Me.btnThanhToan)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(603, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(881, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.ThanhToan.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(773, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 6
        Me.btnThoat.Text = "      Thoát (&Esc)"
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnInCLS
        '
        Me.btnInCLS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInCLS.AnMauKhongCoNoiDung = True
        Me.btnInCLS.BoQuaCacMauInLoi = True
        '
        'btnInCLS.CheckInLuon
        '
        Me.btnInCLS.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInCLS.CheckInLuon.AutoSize = True
        Me.btnInCLS.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.btnInCLS.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInCLS.CheckInLuon.Name = "ChkInLuon"
        Me.btnInCLS.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInCLS.CheckInLuon.TabIndex = 0
        Me.btnInCLS.CheckInLuon.Text = "In &luôn"
        Me.btnInCLS.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInCLS.CheckMacDinh
        '
        Me.btnInCLS.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInCLS.CheckMacDinh.AutoSize = True
        Me.btnInCLS.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInCLS.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInCLS.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInCLS.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInCLS.CheckMacDinh.TabIndex = 0
        Me.btnInCLS.CheckMacDinh.Text = "&Mặc định"
        Me.btnInCLS.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInCLS.chkInLuon = Me.btnInCLS.CheckInLuon
        '
        'btnInCLS.ExPanel
        '
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.Color.WhiteSmoke
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(1109, 398)
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(375, 250)
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).TabIndex = 4
        Me.btnInCLS.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInCLS.FlowPanelCheck
        '
        Me.btnInCLS.FlowPanelCheck.AutoSize = True
        Me.btnInCLS.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInCLS.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInCLS.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.btnInCLS.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInCLS.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInCLS.FlowPanelCheck.TabIndex = 0
        Me.btnInCLS.FlowPanelCheck.WrapContents = False
        '
        'btnInCLS.FlowPanelSettings
        '
        Me.btnInCLS.FlowPanelSettings.AutoSize = True
        Me.btnInCLS.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInCLS.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInCLS.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInCLS.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInCLS.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInCLS.FlowPanelSettings.TabIndex = 0
        Me.btnInCLS.FlowPanelSettings.WrapContents = False
        Me.btnInCLS.Image = Global.ThanhToan.My.Resources.Resources.Print
        Me.btnInCLS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInCLS.KeyMauIn = "InCLSThanhToan"
        Me.btnInCLS.KeyMIni = ""
        '
        'btnInCLS.LinkLeGiay
        '
        Me.btnInCLS.LinkLeGiay.AutoSize = True
        Me.btnInCLS.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInCLS.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInCLS.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInCLS.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInCLS.LinkLeGiay.TabIndex = 0
        Me.btnInCLS.LinkLeGiay.TabStop = True
        Me.btnInCLS.LinkLeGiay.Text = "LG"
        '
        'btnInCLS.LinkLichSu
        '
        Me.btnInCLS.LinkLichSu.AutoSize = True
        Me.btnInCLS.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInCLS.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInCLS.LinkLichSu.Name = "LblLichSu"
        Me.btnInCLS.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInCLS.LinkLichSu.TabIndex = 0
        Me.btnInCLS.LinkLichSu.TabStop = True
        Me.btnInCLS.LinkLichSu.Text = "LS"
        '
        'btnInCLS.LinkThietLap
        '
        Me.btnInCLS.LinkThietLap.AutoSize = True
        Me.btnInCLS.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInCLS.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInCLS.LinkThietLap.Name = "LblThietLap"
        Me.btnInCLS.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInCLS.LinkThietLap.TabIndex = 0
        Me.btnInCLS.LinkThietLap.TabStop = True
        Me.btnInCLS.LinkThietLap.Text = "TL"
        Me.btnInCLS.Location = New System.Drawing.Point(665, 3)
        Me.btnInCLS.LuuLanInGiay = True
        Me.btnInCLS.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInCLS.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInCLS.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInCLS.Name = "btnInCLS"
        Me.btnInCLS.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnInCLS.PanelFooter
        '
        Me.btnInCLS.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInCLS.PanelFooter.Name = "PnlFooter"
        Me.btnInCLS.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInCLS.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInCLS.PanelFooter.TabIndex = 0
        '
        'btnInCLS.PanelHeader
        '
        Me.btnInCLS.PanelHeader.Location = New System.Drawing.Point(1, 1)
        Me.btnInCLS.PanelHeader.Name = "PnlHeader"
        Me.btnInCLS.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInCLS.PanelHeader.Size = New System.Drawing.Size(386, 390)
        Me.btnInCLS.PanelHeader.TabIndex = 0
        '
        'btnInCLS.PanelLeft
        '
        Me.btnInCLS.PanelLeft.Location = New System.Drawing.Point(1, 29)
        Me.btnInCLS.PanelLeft.Name = "PnlLeft"
        Me.btnInCLS.PanelLeft.Size = New System.Drawing.Size(384, 237)
        Me.btnInCLS.PanelLeft.TabIndex = 0
        '
        'btnInCLS.PanelOptions
        '
        Me.btnInCLS.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInCLS.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInCLS.PanelOptions.Name = "PnlOptions"
        Me.btnInCLS.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInCLS.PanelOptions.TabIndex = 0
        '
        'btnInCLS.PanelRight
        '
        Me.btnInCLS.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInCLS.PanelRight.Name = "PnlRight"
        Me.btnInCLS.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInCLS.PanelRight.TabIndex = 1
        CType(Me.btnInCLS, LrSystemCore.ExPanelSplitButton).PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInCLS, LrSystemCore.ExPanelSplitButton).PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInCLS, LrSystemCore.ExPanelSplitButton).ShowPopupDirection = LrSystemCore.ShowPopupDirections.Right
        Me.btnInCLS.Size = New System.Drawing.Size(105, 30)
        Me.btnInCLS.SplitImage = Global.ThanhToan.My.Resources.Resources.ArrowDown
        Me.btnInCLS.TabIndex = 7
        Me.btnInCLS.Tag = "0"
        Me.btnInCLS.Text = "In CLS"
        Me.btnInCLS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInCLS, "In chỉ định CLS (Alt + F9)")
        '
        'btnInTDDT
        '
        Me.btnInTDDT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInTDDT.AnMauKhongCoNoiDung = True
        '
        'btnInTDDT.CheckInLuon
        '
        Me.btnInTDDT.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInTDDT.CheckInLuon.AutoSize = True
        Me.btnInTDDT.CheckInLuon.Location = New System.Drawing.Point(175, 5)
        Me.btnInTDDT.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInTDDT.CheckInLuon.Name = "ChkInLuon"
        Me.btnInTDDT.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInTDDT.CheckInLuon.TabIndex = 0
        Me.btnInTDDT.CheckInLuon.Text = "In &luôn"
        Me.btnInTDDT.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInTDDT.CheckMacDinh
        '
        Me.btnInTDDT.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInTDDT.CheckMacDinh.AutoSize = True
        Me.btnInTDDT.CheckMacDinh.Location = New System.Drawing.Point(243, 5)
        Me.btnInTDDT.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInTDDT.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInTDDT.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInTDDT.CheckMacDinh.TabIndex = 0
        Me.btnInTDDT.CheckMacDinh.Text = "&Mặc định"
        Me.btnInTDDT.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInTDDT.chkInLuon = Me.btnInTDDT.CheckInLuon
        Me.btnInTDDT.ChoPhepInMauCung = True
        '
        'btnInTDDT.ExPanel
        '
        CType(Me.btnInTDDT.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.Color.WhiteSmoke
        CType(Me.btnInTDDT.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnInTDDT.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(876, 118)
        CType(Me.btnInTDDT.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnInTDDT.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnInTDDT.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(388, 530)
        CType(Me.btnInTDDT.ExPanel, System.Windows.Forms.Control).TabIndex = 4
        CType(Me.btnInTDDT, LrSystemCore.ExPanelSplitButton).ExPanelSize = New System.Drawing.Size(388, 530)
        Me.btnInTDDT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInTDDT.FlowPanelCheck
        '
        Me.btnInTDDT.FlowPanelCheck.AutoSize = True
        Me.btnInTDDT.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInTDDT.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInTDDT.FlowPanelCheck.Location = New System.Drawing.Point(62, 0)
        Me.btnInTDDT.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInTDDT.FlowPanelCheck.Size = New System.Drawing.Size(324, 26)
        Me.btnInTDDT.FlowPanelCheck.TabIndex = 0
        Me.btnInTDDT.FlowPanelCheck.WrapContents = False
        '
        'btnInTDDT.FlowPanelSettings
        '
        Me.btnInTDDT.FlowPanelSettings.AutoSize = True
        Me.btnInTDDT.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInTDDT.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInTDDT.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInTDDT.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInTDDT.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInTDDT.FlowPanelSettings.TabIndex = 0
        Me.btnInTDDT.FlowPanelSettings.WrapContents = False
        Me.btnInTDDT.Image = Global.ThanhToan.My.Resources.Resources.Print
        Me.btnInTDDT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInTDDT.KeyMauIn = "InTheoDoiDieuTri"
        Me.btnInTDDT.KeyMIni = ""
        '
        'btnInTDDT.LinkLeGiay
        '
        Me.btnInTDDT.LinkLeGiay.AutoSize = True
        Me.btnInTDDT.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInTDDT.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInTDDT.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInTDDT.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInTDDT.LinkLeGiay.TabIndex = 0
        Me.btnInTDDT.LinkLeGiay.TabStop = True
        Me.btnInTDDT.LinkLeGiay.Text = "LG"
        '
        'btnInTDDT.LinkLichSu
        '
        Me.btnInTDDT.LinkLichSu.AutoSize = True
        Me.btnInTDDT.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInTDDT.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInTDDT.LinkLichSu.Name = "LblLichSu"
        Me.btnInTDDT.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInTDDT.LinkLichSu.TabIndex = 0
        Me.btnInTDDT.LinkLichSu.TabStop = True
        Me.btnInTDDT.LinkLichSu.Text = "LS"
        '
        'btnInTDDT.LinkThietLap
        '
        Me.btnInTDDT.LinkThietLap.AutoSize = True
        Me.btnInTDDT.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInTDDT.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInTDDT.LinkThietLap.Name = "LblThietLap"
        Me.btnInTDDT.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInTDDT.LinkThietLap.TabIndex = 0
        Me.btnInTDDT.LinkThietLap.TabStop = True
        Me.btnInTDDT.LinkThietLap.Text = "TL"
        Me.btnInTDDT.Location = New System.Drawing.Point(557, 3)
        Me.btnInTDDT.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInTDDT.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInTDDT.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInTDDT.Name = "btnInTDDT"
        Me.btnInTDDT.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnInTDDT.PanelFooter
        '
        Me.btnInTDDT.PanelFooter.Location = New System.Drawing.Point(1, 501)
        Me.btnInTDDT.PanelFooter.Name = "PnlFooter"
        Me.btnInTDDT.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInTDDT.PanelFooter.Size = New System.Drawing.Size(386, 28)
        Me.btnInTDDT.PanelFooter.TabIndex = 0
        '
        'btnInTDDT.PanelHeader
        '
        Me.btnInTDDT.PanelHeader.Location = New System.Drawing.Point(1, 1)
        Me.btnInTDDT.PanelHeader.Name = "PnlHeader"
        Me.btnInTDDT.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInTDDT.PanelHeader.Size = New System.Drawing.Size(386, 390)
        Me.btnInTDDT.PanelHeader.TabIndex = 0
        Me.btnInTDDT.PanelHeaderVisible = True
        '
        'btnInTDDT.PanelLeft
        '
        Me.btnInTDDT.PanelLeft.Location = New System.Drawing.Point(1, 29)
        Me.btnInTDDT.PanelLeft.Name = "PnlLeft"
        Me.btnInTDDT.PanelLeft.Size = New System.Drawing.Size(384, 237)
        Me.btnInTDDT.PanelLeft.TabIndex = 0
        '
        'btnInTDDT.PanelOptions
        '
        Me.btnInTDDT.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInTDDT.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInTDDT.PanelOptions.Name = "PnlOptions"
        Me.btnInTDDT.PanelOptions.Size = New System.Drawing.Size(386, 26)
        Me.btnInTDDT.PanelOptions.TabIndex = 0
        '
        'btnInTDDT.PanelRight
        '
        Me.btnInTDDT.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInTDDT.PanelRight.Name = "PnlRight"
        Me.btnInTDDT.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInTDDT.PanelRight.TabIndex = 1
        CType(Me.btnInTDDT, LrSystemCore.ExPanelSplitButton).PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInTDDT, LrSystemCore.ExPanelSplitButton).PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInTDDT, LrSystemCore.ExPanelSplitButton).ShowPopupDirection = LrSystemCore.ShowPopupDirections.Right
        Me.btnInTDDT.Size = New System.Drawing.Size(105, 30)
        Me.btnInTDDT.SplitImage = Global.ThanhToan.My.Resources.Resources.ArrowDown
        Me.btnInTDDT.TabIndex = 5
        Me.btnInTDDT.Tag = "0"
        Me.btnInTDDT.Text = "In T&DĐT"
        Me.btnInTDDT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInTDDT, "In theo dõi điều trị")
        '
        'btnInChiPhi
        '
        Me.btnInChiPhi.BoQuaCacMauInLoi = True
        '
        'btnInChiPhi.CheckInLuon
        '
        Me.btnInChiPhi.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInChiPhi.CheckInLuon.AutoSize = True
        Me.btnInChiPhi.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.btnInChiPhi.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInChiPhi.CheckInLuon.Name = "ChkInLuon"
        Me.btnInChiPhi.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInChiPhi.CheckInLuon.TabIndex = 0
        Me.btnInChiPhi.CheckInLuon.Text = "In &luôn"
        Me.btnInChiPhi.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInChiPhi.CheckMacDinh
        '
        Me.btnInChiPhi.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInChiPhi.CheckMacDinh.AutoSize = True
        Me.btnInChiPhi.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInChiPhi.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInChiPhi.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInChiPhi.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInChiPhi.CheckMacDinh.TabIndex = 0
        Me.btnInChiPhi.CheckMacDinh.Text = "&Mặc định"
        Me.btnInChiPhi.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInChiPhi.chkInLuon = Me.btnInChiPhi.CheckInLuon
        '
        'btnInChiPhi.ExPanel
        '
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(889, 398)
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(375, 250)
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        Me.btnInChiPhi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInChiPhi.FlowPanelCheck
        '
        Me.btnInChiPhi.FlowPanelCheck.AutoSize = True
        Me.btnInChiPhi.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInChiPhi.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInChiPhi.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.btnInChiPhi.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInChiPhi.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInChiPhi.FlowPanelCheck.TabIndex = 0
        Me.btnInChiPhi.FlowPanelCheck.WrapContents = False
        '
        'btnInChiPhi.FlowPanelSettings
        '
        Me.btnInChiPhi.FlowPanelSettings.AutoSize = True
        Me.btnInChiPhi.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInChiPhi.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInChiPhi.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInChiPhi.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInChiPhi.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInChiPhi.FlowPanelSettings.TabIndex = 0
        Me.btnInChiPhi.FlowPanelSettings.WrapContents = False
        Me.btnInChiPhi.Image = Global.ThanhToan.My.Resources.Resources.Print
        Me.btnInChiPhi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInChiPhi.KeyMauIn = "InChiPhi"
        Me.btnInChiPhi.KeyMIni = "BtnInCPhi"
        '
        'btnInChiPhi.LinkLeGiay
        '
        Me.btnInChiPhi.LinkLeGiay.AutoSize = True
        Me.btnInChiPhi.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInChiPhi.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInChiPhi.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInChiPhi.LinkLeGiay.TabIndex = 0
        Me.btnInChiPhi.LinkLeGiay.TabStop = True
        Me.btnInChiPhi.LinkLeGiay.Text = "LG"
        '
        'btnInChiPhi.LinkLichSu
        '
        Me.btnInChiPhi.LinkLichSu.AutoSize = True
        Me.btnInChiPhi.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInChiPhi.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkLichSu.Name = "LblLichSu"
        Me.btnInChiPhi.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInChiPhi.LinkLichSu.TabIndex = 0
        Me.btnInChiPhi.LinkLichSu.TabStop = True
        Me.btnInChiPhi.LinkLichSu.Text = "LS"
        '
        'btnInChiPhi.LinkThietLap
        '
        Me.btnInChiPhi.LinkThietLap.AutoSize = True
        Me.btnInChiPhi.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInChiPhi.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkThietLap.Name = "LblThietLap"
        Me.btnInChiPhi.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInChiPhi.LinkThietLap.TabIndex = 0
        Me.btnInChiPhi.LinkThietLap.TabStop = True
        Me.btnInChiPhi.LinkThietLap.Text = "TL"
        Me.btnInChiPhi.Location = New System.Drawing.Point(449, 3)
        Me.btnInChiPhi.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInChiPhi.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.Name = "btnInChiPhi"
        Me.btnInChiPhi.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnInChiPhi.PanelFooter
        '
        Me.btnInChiPhi.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInChiPhi.PanelFooter.Name = "PnlFooter"
        Me.btnInChiPhi.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInChiPhi.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInChiPhi.PanelFooter.TabIndex = 0
        '
        'btnInChiPhi.PanelHeader
        '
        Me.btnInChiPhi.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.btnInChiPhi.PanelHeader.Name = "PnlHeader"
        Me.btnInChiPhi.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInChiPhi.PanelHeader.Size = New System.Drawing.Size(375, 28)
        Me.btnInChiPhi.PanelHeader.TabIndex = 0
        '
        'btnInChiPhi.PanelLeft
        '
        Me.btnInChiPhi.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInChiPhi.PanelLeft.Name = "PnlLeft"
        Me.btnInChiPhi.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInChiPhi.PanelLeft.TabIndex = 0
        '
        'btnInChiPhi.PanelOptions
        '
        Me.btnInChiPhi.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInChiPhi.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInChiPhi.PanelOptions.Name = "PnlOptions"
        Me.btnInChiPhi.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInChiPhi.PanelOptions.TabIndex = 0
        '
        'btnInChiPhi.PanelRight
        '
        Me.btnInChiPhi.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInChiPhi.PanelRight.Name = "PnlRight"
        Me.btnInChiPhi.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInChiPhi.PanelRight.TabIndex = 1
        CType(Me.btnInChiPhi, LrSystemCore.ExPanelSplitButton).PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInChiPhi, LrSystemCore.ExPanelSplitButton).PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInChiPhi, LrSystemCore.ExPanelSplitButton).ShowPopupDirection = LrSystemCore.ShowPopupDirections.Right
        Me.btnInChiPhi.Size = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.SplitImage = CType(resources.GetObject("btnInChiPhi.SplitImage"), System.Drawing.Image)
        Me.btnInChiPhi.TabIndex = 4
        Me.btnInChiPhi.Text = "In &chi phí"
        Me.btnInChiPhi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInChiPhi, "In chi phí (Shift + F9)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In chi phí của bệnh nhân.")
        Me.btnInChiPhi.UseVisualStyleBackColor = True
        '
        'btnInPhoi.CheckInLuon
        '
        Me.btnInPhoi.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhoi.CheckInLuon.AutoSize = True
        Me.btnInPhoi.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.btnInPhoi.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhoi.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhoi.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInPhoi.CheckInLuon.TabIndex = 0
        Me.btnInPhoi.CheckInLuon.Text = "In &luôn"
        Me.btnInPhoi.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInPhoi.CheckMacDinh
        '
        Me.btnInPhoi.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhoi.CheckMacDinh.AutoSize = True
        Me.btnInPhoi.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInPhoi.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhoi.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhoi.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInPhoi.CheckMacDinh.TabIndex = 0
        Me.btnInPhoi.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhoi.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhoi.chkInLuon = Me.btnInPhoi.CheckInLuon
        '
        'btnInPhoi.ExPanel
        '
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(827, 237)
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(415, 413)
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        '
        'btnInPhoi.FlowPanelCheck
        '
        Me.btnInPhoi.FlowPanelCheck.AutoSize = True
        Me.btnInPhoi.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhoi.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhoi.FlowPanelCheck.Location = New System.Drawing.Point(187, 0)
        Me.btnInPhoi.FlowPanelCheck.Name = "FpnCheck"
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
