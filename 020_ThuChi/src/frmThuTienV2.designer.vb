Partial Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuTienV2))
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnInPhieu = New LrHelperCore.BtnPrint
        Me.btnInCLS = New LrHelperCore.BtnPrint
        Me.btnInHoaDon = New LrHelperCore.BtnPrint
        Me.btnInChiPhi = New LrHelperCore.BtnPrint
        Me.btnThanhToan = New LrHelperCore.BtnThanhToan
        Me.btnGuiDuyetHuy = New LrSystemCore.SplitButton
        Me.btnLuu = New LrSystemCore.ExPanelSplitButton
        Me.chkMacDinh = New System.Windows.Forms.CheckBox
        Me.cbxTuDongIn = New System.Windows.Forms.ComboBox
        Me.chkTuDongXuatHD = New System.Windows.Forms.CheckBox
        Me.chkTdTachPhieu = New System.Windows.Forms.CheckBox
        Me.chkTuDongIn = New System.Windows.Forms.CheckBox
        Me.btnXoa = New LrSystemCore.SplitButton
        Me.btnSua = New LrSystemCore.SplitButton
        Me.btnThem = New LrSystemCore.SplitButton
        Me.btnLoc = New System.Windows.Forms.Button
        Me.btnKhoaSo = New System.Windows.Forms.Button
        Me.btnTinhLaiTien = New System.Windows.Forms.Button
        Me.lblTongPhieu = New System.Windows.Forms.Label
        Me.lblNhanVien = New System.Windows.Forms.Label
        Me.btnChonTongCP = New LrSystemCore.SplitButton
        Me.cmsTongChiPhi = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChonTongChiPhi = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTongSauTru = New System.Windows.Forms.ToolStripMenuItem
        Me.rbbLapPhieu = New System.Windows.Forms.RadioButton
        Me.rbbXemPhieu = New System.Windows.Forms.RadioButton
        Me.lbPhaiNopThem = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lbBnPhaiNop = New System.Windows.Forms.Label
        Me.lblTongChiPhi = New System.Windows.Forms.Label
        Me.lblSoPhieu = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblNgayLap = New System.Windows.Forms.Label
        Me.lblKhoa = New System.Windows.Forms.Label
        Me.lblPhong = New System.Windows.Forms.Label
        Me.lblDangTC = New System.Windows.Forms.Label
        Me.lblHinhThucTT = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.chkSauThanhToan = New LrSystemCore.LrCheckBox
        Me.chkGomDcTong = New LrSystemCore.LrCheckBox
        Me.lblTienTraLai = New System.Windows.Forms.Label
        Me.lblTkNo = New System.Windows.Forms.Label
        Me.lblTkCo = New System.Windows.Forms.Label
        Me.lblTenDV = New System.Windows.Forms.Label
        Me.lblMaSoThue = New System.Windows.Forms.Label
        Me.lblSoTaiKhoan = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.lblDiaChiDV = New System.Windows.Forms.Label
        Me.btnThuTheoGoi = New System.Windows.Forms.Button
        Me.btnDoiNhanVien = New System.Windows.Forms.Button
        Me.btnMatPhieu = New System.Windows.Forms.Button
        Me.btnHoaDonDT = New System.Windows.Forms.Button
        Me.btnTtKhongTMat = New System.Windows.Forms.Button
        Me.btnDieuChinhTong = New System.Windows.Forms.Button
        Me.chkNhoMayCon = New System.Windows.Forms.CheckBox
        Me.lblLoaiChiPhi = New System.Windows.Forms.Label
        Me.chkHienTatCaCp = New System.Windows.Forms.CheckBox
        Me.lblNhieuHon = New System.Windows.Forms.LinkLabel
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnThoat = New LrSystemCore.SplitButton
        Me.pnlTimPhieu = New System.Windows.Forms.FlowLayoutPanel
        Me.lblTimPhieu = New System.Windows.Forms.Label
        Me.grsTimPhieu = New LrSystemCore.GridSearch
        Me.Label10 = New System.Windows.Forms.Label
        Me.pnlLine1Header = New System.Windows.Forms.Panel
        Me.uctHanhChinh = New LrHelperCore.uc_HanhChinh_TT
        Me.pnlThongTin = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTongTien = New System.Windows.Forms.TextBox
        Me.lblTongTienNv = New System.Windows.Forms.Label
        Me.txtTongPhieu = New System.Windows.Forms.TextBox
        Me.txtTenNhanVien = New System.Windows.Forms.TextBox
        Me.pnlLine2Header = New System.Windows.Forms.Panel
        Me.cmsHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuXemAiLam = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuXemLuuVet = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuKieuChiTiet = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChiTietLuoiCp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChiTietMauIn = New System.Windows.Forms.ToolStripMenuItem
        Me.fpnView = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnTienBN = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTienPhaiNop = New System.Windows.Forms.TextBox
        Me.txtTienDaNop = New System.Windows.Forms.TextBox
        Me.txtTongPhaiNop = New System.Windows.Forms.TextBox
        Me.txtTongChiPhi = New System.Windows.Forms.TextBox
        Me.spcWrapper = New System.Windows.Forms.SplitContainer
        Me.dtgDsPhieu = New System.Windows.Forms.DataGridView
        Me.dtcNoiTru = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.spcContent = New System.Windows.Forms.SplitContainer
        Me.pnlDortalorPhieu = New System.Windows.Forms.Panel
        Me.pnlSubLine = New System.Windows.Forms.Panel
        Me.fpnExBtnCpLeft = New System.Windows.Forms.FlowLayoutPanel
        Me.btnKySo = New System.Windows.Forms.Button
        Me.btnVanTay = New System.Windows.Forms.Button
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.fpnExBtnCpRight = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnDortalorPhieu = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnLine1Cp = New System.Windows.Forms.FlowLayoutPanel
        Me.txtSoPhieu = New System.Windows.Forms.TextBox
        Me.txtQuyen = New LrSystemCore.ExTextComboBox
        Me.txtSoHoaDon = New System.Windows.Forms.TextBox
        Me.fpnLine2Cp = New System.Windows.Forms.FlowLayoutPanel
        Me.uctNgayLap = New LrSystemCore.uc_NgayGio
        Me.chkNgoaiGio = New LrSystemCore.LrCheckBox
        Me.fpnSTT = New System.Windows.Forms.FlowLayoutPanel
        Me.Label8 = New System.Windows.Forms.Label
        Me.lblSTT = New System.Windows.Forms.Label
        Me.txtSTT = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.fpnLine3Cp = New System.Windows.Forms.FlowLayoutPanel
        Me.txtKhoa = New LrSystemCore.ExTextComboBox
        Me.txtPhong = New LrSystemCore.ExTextComboBox
        Me.fpnLine4Cp = New System.Windows.Forms.FlowLayoutPanel
        Me.txtDangTC = New LrSystemCore.ExTextComboBox
        Me.txtHtThToan = New LrSystemCore.ExTextComboBox
        Me.fpnTkNoTkCo = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTkNo = New System.Windows.Forms.TextBox
        Me.txtTkCo = New System.Windows.Forms.TextBox
        Me.fpnTenDV = New System.Windows.Forms.FlowLayoutPanel
        Me.txtTenDV = New System.Windows.Forms.TextBox
        Me.txtMaSoThue = New System.Windows.Forms.TextBox
        Me.txtSoTaiKhoan = New System.Windows.Forms.TextBox
        Me.fpnChuTK = New System.Windows.Forms.FlowLayoutPanel
        Me.txtChuTaiKhoan = New System.Windows.Forms.TextBox
        Me.txtChiNhanh = New System.Windows.Forms.TextBox
        Me.txtNganHang = New LrSystemCore.ExTextComboBox
        Me.fpnDiaChiDV = New System.Windows.Forms.FlowLayoutPanel
        Me.txtDiaChiDV = New LrSystemCore.ExTextComboBox
        Me.fpnLyDoTK = New System.Windows.Forms.FlowLayoutPanel
        Me.txtLyDoTK = New LrSystemCore.ExTextComboBox
        Me.txtNoiDung = New LrSystemCore.ExTextComboBox
        Me.fpnFixedChkCp = New System.Windows.Forms.FlowLayoutPanel
        Me.dtgNguonTien = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtTienTraLai = New System.Windows.Forms.TextBox
        Me.txtTienBnDua = New System.Windows.Forms.TextBox
        Me.lblTienBnDua = New System.Windows.Forms.Label
        Me.lblTienBangChu = New System.Windows.Forms.Label
        Me.txtTienBangSo = New LrSystemCore.ExTextComboBox
        Me.lblSoTien = New System.Windows.Forms.Label
        Me.spcChiTiet = New System.Windows.Forms.SplitContainer
        Me.dtgChiTiet = New System.Windows.Forms.DataGridView
        Me.dtcThuTienBN = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dtcThuTienCh = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dtcThuTienDC = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dtcChiTien = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cmsAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChonTatCa = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBoChonTatCa = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDaoNguocChon = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuChonTatCaTienBN = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaChenh = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaDC = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuChonTatCaThuoBH = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaNgoaiBH = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuChonTatCaBNPt = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaTruBNPt = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuNhomHienTai = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaGrp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuBoChonTatCaGrp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuDaoNguocChonGrp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuChonTatCaTienBNGrp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaChenhGrp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaTienDCGrp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuChonTatCaThuocBHGrp = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaNgoaiBHGrp = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuChonTatCaTienBNPtGr = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuChonTatCaTruTienBNPtGr = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuGopNhom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuKhongNhom = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTheoKhoan = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTheoPhieu = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTheoNgay = New System.Windows.Forms.ToolStripMenuItem
        Me.mnuTheoChiPhi = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator
        Me.mnuResetThietLapCot = New System.Windows.Forms.ToolStripMenuItem
        Me.pnlLocTim = New System.Windows.Forms.Panel
        Me.fpnTim = New System.Windows.Forms.FlowLayoutPanel
        Me.mtsLoaiChiPhi = New LrSystemCore.MultiSelect
        Me.grsTimChiTiet = New LrSystemCore.GridSearch
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.pnlNavigation = New System.Windows.Forms.Panel
        Me.fpnPageNavigation = New System.Windows.Forms.FlowLayoutPanel
        Me.lblSperator = New System.Windows.Forms.Label
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider
        Me.grgDsPhieu = New LrSystemCore.GridGrouper(Me.components)
        Me.grgChiTiet = New LrSystemCore.GridGrouper(Me.components)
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
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoHoaDonDs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSotien = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNguoiLap = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNgayHuy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNguoiHuy = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTenNguon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienTheoNguon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienBN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienCh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienDC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcCongTien = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienChi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienDaThu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienDaChi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTenHH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoPhieuCt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ClNgayLapCt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcKhoan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcMaHH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonViTinh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoLuong = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonGia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcThanhTien = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTyLe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienBH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcThue = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.docViewer = New CommonPrint.DocumentViewer
        Me.pageLayout = New CommonPrint.DocPageLayout
        Me.pageNavigation = New CommonPrint.DocPageNavigation
        Me.grgNguonTien = New CommonComponents.GridGrouper(Me.components)
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.btnInCLS.ExPanel.SuspendLayout()
        Me.btnInCLS.FlowPanelCheck.SuspendLayout()
        Me.btnInCLS.FlowPanelSettings.SuspendLayout()
        Me.btnInCLS.PanelFooter.SuspendLayout()
        Me.btnInCLS.PanelOptions.SuspendLayout()
        Me.btnInCLS.SuspendLayout()
        Me.btnInHoaDon.ExPanel.SuspendLayout()
        Me.btnInHoaDon.FlowPanelCheck.SuspendLayout()
        Me.btnInHoaDon.FlowPanelSettings.SuspendLayout()
        Me.btnInHoaDon.PanelFooter.SuspendLayout()
        Me.btnInHoaDon.PanelOptions.SuspendLayout()
        Me.btnInHoaDon.SuspendLayout()
        Me.btnInChiPhi.ExPanel.SuspendLayout()
        Me.btnInChiPhi.FlowPanelCheck.SuspendLayout()
        Me.btnInChiPhi.FlowPanelSettings.SuspendLayout()
        Me.btnInChiPhi.PanelFooter.SuspendLayout()
        Me.btnInChiPhi.PanelOptions.SuspendLayout()
        Me.btnInChiPhi.SuspendLayout()
        Me.btnThanhToan.SuspendLayout()
        Me.btnLuu.ExPanel.SuspendLayout()
        Me.btnLuu.SuspendLayout()
        Me.cmsTongChiPhi.SuspendLayout()
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        Me.pnlTimPhieu.SuspendLayout()
        Me.pnlLine1Header.SuspendLayout()
        Me.pnlThongTin.SuspendLayout()
        Me.pnlLine2Header.SuspendLayout()
        Me.cmsHeader.SuspendLayout()
        Me.fpnView.SuspendLayout()
        Me.fpnTienBN.SuspendLayout()
        CType(Me.spcWrapper, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcWrapper.Panel1.SuspendLayout()
        Me.spcWrapper.Panel2.SuspendLayout()
        Me.spcWrapper.SuspendLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcContent.Panel1.SuspendLayout()
        Me.spcContent.Panel2.SuspendLayout()
        Me.spcContent.SuspendLayout()
        Me.pnlDortalorPhieu.SuspendLayout()
        Me.pnlSubLine.SuspendLayout()
        Me.fpnExBtnCpLeft.SuspendLayout()
        Me.fpnExBtnCpRight.SuspendLayout()
        Me.fpnDortalorPhieu.SuspendLayout()
        Me.fpnLine1Cp.SuspendLayout()
        Me.fpnLine2Cp.SuspendLayout()
        Me.fpnSTT.SuspendLayout()
        Me.fpnLine3Cp.SuspendLayout()
        Me.fpnLine4Cp.SuspendLayout()
        Me.fpnTkNoTkCo.SuspendLayout()
        Me.fpnTenDV.SuspendLayout()
        Me.fpnChuTK.SuspendLayout()
        Me.fpnDiaChiDV.SuspendLayout()
        Me.fpnLyDoTK.SuspendLayout()
        Me.fpnFixedChkCp.SuspendLayout()
        CType(Me.dtgNguonTien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.spcChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcChiTiet.Panel1.SuspendLayout()
        Me.spcChiTiet.Panel2.SuspendLayout()
        Me.spcChiTiet.SuspendLayout()
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsAction.SuspendLayout()
        Me.pnlLocTim.SuspendLayout()
        Me.fpnTim.SuspendLayout()
        Me.pnlNavigation.SuspendLayout()
        Me.fpnPageNavigation.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnInPhieu
        '
        Me.btnInPhieu.BoQuaCacMauInLoi = True
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieu.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieu.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInPhieu.CheckInLuon.TabIndex = 0
        Me.btnInPhieu.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieu.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInPhieu.CheckMacDinh
        '
        Me.btnInPhieu.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckMacDinh.AutoSize = True
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        '
        'btnInPhieu.ExPanel
        '
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(1009, 399)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 0
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInPhieu.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieu.FlowPanelCheck.WrapContents = False
        '
        'FlowPanelSettings
        '
        Me.btnInPhieu.FlowPanelSettings.AutoSize = True
        Me.btnInPhieu.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieu.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieu.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = False
        Me.btnInPhieu.Image = My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InPhieuThu"
        Me.btnInPhieu.KeyMIni = "InPhieuThu"
        '
        'LinkLeGiay
        '
        Me.btnInPhieu.LinkLeGiay.AutoSize = True
        Me.btnInPhieu.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieu.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieu.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInPhieu.LinkLeGiay.TabIndex = 0
        Me.btnInPhieu.LinkLeGiay.TabStop = True
        Me.btnInPhieu.LinkLeGiay.Text = "LG"
        '
        'LinkLichSu
        '
        Me.btnInPhieu.LinkLichSu.AutoSize = True
        Me.btnInPhieu.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInPhieu.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieu.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkLichSu.TabIndex = 0
        Me.btnInPhieu.LinkLichSu.TabStop = True
        Me.btnInPhieu.LinkLichSu.Text = "LS"
        '
        'LinkThietLap
        '
        Me.btnInPhieu.LinkThietLap.AutoSize = True
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = True
        Me.btnInPhieu.LinkThietLap.Text = "TL"
        Me.btnInPhieu.Location = New System.Drawing.Point(958, 3)
        Me.btnInPhieu.LuuLanInGiay = True
        Me.btnInPhieu.LuuLichSuInGiay = True
        Me.btnInPhieu.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInPhieu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.Name = "btnInPhieu"
        Me.btnInPhieu.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'PanelFooter
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInPhieu.PanelFooter.TabIndex = 0
        '
        'PanelHeader
        '
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInPhieu.PanelHeader.TabIndex = 0
        '
        'PanelLeft
        '
        Me.btnInPhieu.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieu.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelLeft.TabIndex = 0
        '
        'PanelOptions
        '
        Me.btnInPhieu.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieu.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieu.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'PanelRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomRight
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 7
        Me.btnInPhieu.Text = "&In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhieu, "In phiếu (F9 hoặc Control + P)")
        Me.btnInPhieu.UseVisualStyleBackColor = True
        '
        'btnInCLS
        '
        Me.btnInCLS.BoQuaCacMauInLoi = True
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
        Me.btnInCLS.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInCLS.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInCLS.ExPanel.Location = New System.Drawing.Point(1009, 399)
        Me.btnInCLS.ExPanel.Name = "ExPanel"
        Me.btnInCLS.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInCLS.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInCLS.ExPanel.TabIndex = 0
        Me.btnInCLS.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'FlowPanelCheck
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
        'FlowPanelSettings
        '
        Me.btnInCLS.FlowPanelSettings.AutoSize = True
        Me.btnInCLS.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInCLS.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInCLS.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInCLS.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInCLS.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInCLS.FlowPanelSettings.TabIndex = 0
        Me.btnInCLS.FlowPanelSettings.WrapContents = False
        Me.btnInCLS.Image = My.Resources.Resources.Print
        Me.btnInCLS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInCLS.KeyMauIn = "InCLSThanhToan"
        Me.btnInCLS.KeyMIni = ""
        '
        'LinkLeGiay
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
        'LinkLichSu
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
        'LinkThietLap
        '
        Me.btnInCLS.LinkThietLap.AutoSize = True
        Me.btnInCLS.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInCLS.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInCLS.LinkThietLap.Name = "LblThietLap"
        Me.btnInCLS.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInCLS.LinkThietLap.TabIndex = 0
        Me.btnInCLS.LinkThietLap.TabStop = True
        Me.btnInCLS.LinkThietLap.Text = "TL"
        Me.btnInCLS.Location = New System.Drawing.Point(850, 3)
        Me.btnInCLS.LuuLanInGiay = True
        Me.btnInCLS.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInCLS.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInCLS.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInCLS.Name = "btnInCLS"
        Me.btnInCLS.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'PanelFooter
        '
        Me.btnInCLS.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInCLS.PanelFooter.Name = "PnlFooter"
        Me.btnInCLS.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInCLS.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInCLS.PanelFooter.TabIndex = 0
        '
        'PanelHeader
        '
        Me.btnInCLS.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInCLS.PanelHeader.Name = "PnlHeader"
        Me.btnInCLS.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInCLS.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInCLS.PanelHeader.TabIndex = 0
        '
        'PanelLeft
        '
        Me.btnInCLS.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInCLS.PanelLeft.Name = "PnlLeft"
        Me.btnInCLS.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInCLS.PanelLeft.TabIndex = 0
        '
        'PanelOptions
        '
        Me.btnInCLS.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInCLS.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInCLS.PanelOptions.Name = "PnlOptions"
        Me.btnInCLS.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInCLS.PanelOptions.TabIndex = 0
        '
        'PanelRight
        '
        Me.btnInCLS.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInCLS.PanelRight.Name = "PnlRight"
        Me.btnInCLS.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInCLS.PanelRight.TabIndex = 1
        Me.btnInCLS.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInCLS.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInCLS.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomRight
        Me.btnInCLS.Size = New System.Drawing.Size(105, 30)
        Me.btnInCLS.SplitImage = CType(resources.GetObject("btnInCLS.SplitImage"), System.Drawing.Image)
        Me.btnInCLS.TabIndex = 10
        Me.btnInCLS.Text = "In CĐ CLS"
        Me.btnInCLS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInCLS, "In chỉ định CLS (Alt + F9)")
        Me.btnInCLS.UseVisualStyleBackColor = True
        '
        'btnInHoaDon
        '
        Me.btnInHoaDon.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInHoaDon.CheckInLuon.AutoSize = True
        Me.btnInHoaDon.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.btnInHoaDon.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInHoaDon.CheckInLuon.Name = "ChkInLuon"
        Me.btnInHoaDon.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInHoaDon.CheckInLuon.TabIndex = 0
        Me.btnInHoaDon.CheckInLuon.Text = "In &luôn"
        Me.btnInHoaDon.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInHoaDon.CheckMacDinh
        '
        Me.btnInHoaDon.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInHoaDon.CheckMacDinh.AutoSize = True
        Me.btnInHoaDon.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInHoaDon.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInHoaDon.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInHoaDon.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInHoaDon.CheckMacDinh.TabIndex = 0
        Me.btnInHoaDon.CheckMacDinh.Text = "&Mặc định"
        Me.btnInHoaDon.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInHoaDon.chkInLuon = Me.btnInHoaDon.CheckInLuon
        '
        'btnInHoaDon.ExPanel
        '
        Me.btnInHoaDon.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInHoaDon.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInHoaDon.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnInHoaDon.ExPanel.Name = "ExPanel"
        Me.btnInHoaDon.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInHoaDon.ExPanel.TabIndex = 0
        Me.btnInHoaDon.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'FlowPanelCheck
        '
        Me.btnInHoaDon.FlowPanelCheck.AutoSize = True
        Me.btnInHoaDon.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInHoaDon.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInHoaDon.FlowPanelCheck.Location = New System.Drawing.Point(149, 0)
        Me.btnInHoaDon.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInHoaDon.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInHoaDon.FlowPanelCheck.TabIndex = 0
        Me.btnInHoaDon.FlowPanelCheck.WrapContents = False
        '
        'FlowPanelSettings
        '
        Me.btnInHoaDon.FlowPanelSettings.AutoSize = True
        Me.btnInHoaDon.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInHoaDon.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInHoaDon.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInHoaDon.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInHoaDon.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInHoaDon.FlowPanelSettings.TabIndex = 0
        Me.btnInHoaDon.FlowPanelSettings.WrapContents = False
        Me.btnInHoaDon.Image = My.Resources.Resources.Print
        Me.btnInHoaDon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInHoaDon.KeyMauIn = "InHoaDon"
        Me.btnInHoaDon.KeyMIni = ""
        '
        'LinkLeGiay
        '
        Me.btnInHoaDon.LinkLeGiay.AutoSize = True
        Me.btnInHoaDon.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInHoaDon.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInHoaDon.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInHoaDon.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInHoaDon.LinkLeGiay.TabIndex = 0
        Me.btnInHoaDon.LinkLeGiay.TabStop = True
        Me.btnInHoaDon.LinkLeGiay.Text = "LG"
        '
        'LinkLichSu
        '
        Me.btnInHoaDon.LinkLichSu.AutoSize = True
        Me.btnInHoaDon.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInHoaDon.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInHoaDon.LinkLichSu.Name = "LblLichSu"
        Me.btnInHoaDon.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInHoaDon.LinkLichSu.TabIndex = 0
        Me.btnInHoaDon.LinkLichSu.TabStop = True
        Me.btnInHoaDon.LinkLichSu.Text = "LS"
        '
        'LinkThietLap
        '
        Me.btnInHoaDon.LinkThietLap.AutoSize = True
        Me.btnInHoaDon.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInHoaDon.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInHoaDon.LinkThietLap.Name = "LblThietLap"
        Me.btnInHoaDon.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInHoaDon.LinkThietLap.TabIndex = 0
        Me.btnInHoaDon.LinkThietLap.TabStop = True
        Me.btnInHoaDon.LinkThietLap.Text = "TL"
        Me.btnInHoaDon.Location = New System.Drawing.Point(742, 3)
        Me.btnInHoaDon.LuuLanInGiay = True
        Me.btnInHoaDon.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInHoaDon.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInHoaDon.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInHoaDon.Name = "btnInHoaDon"
        Me.btnInHoaDon.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'PanelFooter
        '
        Me.btnInHoaDon.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnInHoaDon.PanelFooter.Name = "PnlFooter"
        Me.btnInHoaDon.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInHoaDon.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.btnInHoaDon.PanelFooter.TabIndex = 0
        '
        'PanelHeader
        '
        Me.btnInHoaDon.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInHoaDon.PanelHeader.Name = "PnlHeader"
        Me.btnInHoaDon.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInHoaDon.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInHoaDon.PanelHeader.TabIndex = 0
        '
        'PanelLeft
        '
        Me.btnInHoaDon.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInHoaDon.PanelLeft.Name = "PnlLeft"
        Me.btnInHoaDon.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInHoaDon.PanelLeft.TabIndex = 0
        '
        'PanelOptions
        '
        Me.btnInHoaDon.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInHoaDon.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInHoaDon.PanelOptions.Name = "PnlOptions"
        Me.btnInHoaDon.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInHoaDon.PanelOptions.TabIndex = 0
        '
        'PanelRight
        '
        Me.btnInHoaDon.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInHoaDon.PanelRight.Name = "PnlRight"
        Me.btnInHoaDon.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInHoaDon.PanelRight.TabIndex = 1
        Me.btnInHoaDon.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInHoaDon.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInHoaDon.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomRight
        Me.btnInHoaDon.Size = New System.Drawing.Size(105, 30)
        Me.btnInHoaDon.SplitImage = CType(resources.GetObject("btnInHoaDon.SplitImage"), System.Drawing.Image)
        Me.btnInHoaDon.TabIndex = 6
        Me.btnInHoaDon.Text = "&In hóa đơn"
        Me.btnInHoaDon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInHoaDon, "In hóa đơn (Shift + F9, F10)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In h" & _
                "óa đơn cho phiếu hiện tại.")
        Me.btnInHoaDon.UseVisualStyleBackColor = True
        '
        'btnInChiPhi
        '
        Me.btnInChiPhi.BoQuaCacMauInLoi = True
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
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
    End Sub

End Class
