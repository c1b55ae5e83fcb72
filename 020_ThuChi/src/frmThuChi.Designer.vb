Partial Class frmThuChi
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChi))
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New LrSystemCore.SplitButton()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnInCLS = New LrHelperCore.BtnPrint()
        Me.btnInHoaDon = New LrHelperCore.BtnPrint()
        Me.btnInChiPhi = New LrHelperCore.BtnPrint()
        Me.btnThanhToan = New LrHelperCore.BtnThanhToan()
        Me.btnGuiDuyetHuy = New LrSystemCore.SplitButton()
        Me.btnLuu = New LrSystemCore.ExPanelSplitButton()
        Me.chkMacDinh = New System.Windows.Forms.CheckBox()
        Me.cbxTuDongIn = New System.Windows.Forms.ComboBox()
        Me.chkTuDongXuatHD = New System.Windows.Forms.CheckBox()
        Me.chkTdTachPhieu = New System.Windows.Forms.CheckBox()
        Me.chkTuDongIn = New System.Windows.Forms.CheckBox()
        Me.btnXoa = New LrSystemCore.SplitButton()
        Me.btnSua = New LrSystemCore.SplitButton()
        Me.btnThem = New LrSystemCore.SplitButton()
        Me.pnlTimPhieu = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTimPhieu = New System.Windows.Forms.Label()
        Me.grsTimPhieu = New LrSystemCore.GridSearch()
        Me.dtgDsPhieu = New System.Windows.Forms.DataGridView()
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoHoaDonDs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSotien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNguoiLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayHuy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNguoiHuy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNoiTru = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmsDsPhieu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuResetColDtgDsPhieu = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnLoc = New System.Windows.Forms.Button()
        Me.btnKhoaSo = New System.Windows.Forms.Button()
        Me.btnDieuChinhTong = New System.Windows.Forms.Button()
        Me.btnDeNghi = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnTinhLaiTien = New System.Windows.Forms.Button()
        Me.pnlLine2Header = New System.Windows.Forms.Panel()
        Me.cmsDortalorPhieu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuXemAiLam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXemLuuVet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSuaHinhThucTT = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnChonTongCP = New LrSystemCore.SplitButton()
        Me.cmsTongChiPhi = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChonTongChiPhi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTongSauTru = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpnView = New System.Windows.Forms.FlowLayoutPanel()
        Me.rbbLapPhieu = New System.Windows.Forms.RadioButton()
        Me.rbbXemPhieu = New System.Windows.Forms.RadioButton()
        Me.rbbXemCpChuaThu = New System.Windows.Forms.RadioButton()
        Me.fpnTienBN = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTienPhaiNop = New System.Windows.Forms.TextBox()
        Me.lbPhaiNopThem = New System.Windows.Forms.Label()
        Me.txtTienDaNop = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTongPhaiNop = New System.Windows.Forms.TextBox()
        Me.lbBnPhaiNop = New System.Windows.Forms.Label()
        Me.txtTongChiPhi = New System.Windows.Forms.TextBox()
        Me.lblTongChiPhi = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblTongPhieu = New System.Windows.Forms.Label()
        Me.lblNhanVien = New System.Windows.Forms.Label()
        Me.chkNhoMayCon = New System.Windows.Forms.CheckBox()
        Me.lblLoaiChiPhi = New System.Windows.Forms.Label()
        Me.chkHienTatCaCp = New System.Windows.Forms.CheckBox()
        Me.lblPhieuTamThu = New System.Windows.Forms.Label()
        Me.lblTienTraLai = New System.Windows.Forms.Label()
        Me.lblSoTien = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.lblDungDiem = New System.Windows.Forms.Label()
        Me.lblHeSo = New System.Windows.Forms.Label()
        Me.lblVoucher = New System.Windows.Forms.Label()
        Me.chkSauThanhToan = New LrSystemCore.LrCheckBox()
        Me.chkGomDcTong = New LrSystemCore.LrCheckBox()
        Me.btnThuTheoGoi = New System.Windows.Forms.Button()
        Me.btnThuSangTamThu = New System.Windows.Forms.Button()
        Me.btnDoiNhanVien = New System.Windows.Forms.Button()
        Me.btnNguonTien = New System.Windows.Forms.Button()
        Me.btnMatPhieu = New System.Windows.Forms.Button()
        Me.btnDieuChinhHD = New System.Windows.Forms.Button()
        Me.btnHoaDonDT = New System.Windows.Forms.Button()
        Me.btnNorrodorPay = New System.Windows.Forms.Button()
        Me.btnTtKhongTMat = New System.Windows.Forms.Button()
        Me.chkChiTienCom = New LrSystemCore.LrCheckBox()
        Me.chkChiTraLai = New LrSystemCore.LrCheckBox()
        Me.lblSoPhieu = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblNgayLap = New System.Windows.Forms.Label()
        Me.lblNhieuHon = New System.Windows.Forms.LinkLabel()
        Me.lblKhoa = New System.Windows.Forms.Label()
        Me.lblPhong = New System.Windows.Forms.Label()
        Me.lblDangTC = New System.Windows.Forms.Label()
        Me.lblHinhThucTT = New System.Windows.Forms.Label()
        Me.lblTkNo = New System.Windows.Forms.Label()
        Me.lblTkCo = New System.Windows.Forms.Label()
        Me.lblTenDV = New System.Windows.Forms.Label()
        Me.lblMaSoThue = New System.Windows.Forms.Label()
        Me.lblSoTaiKhoan = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.lblDiaChiDV = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.btnThayTheHD = New System.Windows.Forms.Button()
        Me.lblGiftCard = New System.Windows.Forms.Label()
        Me.pnlLine1Header = New System.Windows.Forms.Panel()
        Me.uctHanhChinh = New LrHelperCore.uc_HanhChinh_TT()
        Me.pnlThongTin = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTongTien = New System.Windows.Forms.TextBox()
        Me.lblTongTienNv = New System.Windows.Forms.Label()
        Me.txtTongPhieu = New System.Windows.Forms.TextBox()
        Me.txtTenNhanVien = New System.Windows.Forms.TextBox()
        Me.cmsAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChonTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBoChonTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDaoNguocChon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChonTatCaTienBN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaChenh = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaDC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChonTatCaThuoBH = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaNgoaiBH = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChonTatCaBNPt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaTruBNPt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuNhomHienTai = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaGrp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBoChonTatCaGrp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDaoNguocChonGrp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChonTatCaTienBNGrp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaChenhGrp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaTienDCGrp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChonTatCaThuocBHGrp = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaNgoaiBHGrp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuChonTatCaTienBNPtGr = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaTruTienBNPtGr = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGopNhom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongNhom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoKhoan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoPhieu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoNgay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoChiPhi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoKhoanGoiDV = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuResetThietLapCot = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsCpChuaThu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChonTatCaCt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBoChonTatCaCt = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGopNhomCt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongNhomCt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoKhoanCt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoPhieuCt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoNgayCt = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoKhoanGoiDVCt = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsLoaiTienTl = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTraLaiTrenPhieu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTraLaiTrenBN = New System.Windows.Forms.ToolStripMenuItem()
        Me.mtvContent = New LrSystemCore.MultiView()
        Me.mtpPhieuThu = New LrSystemCore.MultiPanePage()
        Me.spcContent = New System.Windows.Forms.SplitContainer()
        Me.pnlChiTiet = New System.Windows.Forms.Panel()
        Me.dtgChiTiet = New System.Windows.Forms.DataGridView()
        Me.dtcThuTienBN = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTienBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThuTienCh = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTienCh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThuTienDC = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTienDC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcCongTien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcChiTien = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTienChi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienDaThu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienDaChi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTenHH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoPhieuCt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClNgayLapCt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaHH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonViTinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoLuong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonGia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThanhTien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTyLe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienBH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlLocTim = New System.Windows.Forms.Panel()
        Me.fpnTim = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsLoaiChiPhi = New LrSystemCore.MultiSelect()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.lblSperator = New System.Windows.Forms.Label()
        Me.pnlDortalorPhieu = New System.Windows.Forms.Panel()
        Me.pnlPhieuTamThu = New System.Windows.Forms.Panel()
        Me.txtPhieuTamThu = New CommonComponents.ExButtonTextBox()
        Me.pnlTien = New System.Windows.Forms.Panel()
        Me.btnLoaiTienTl = New LrSystemCore.SplitButton()
        Me.lblTienBangChu = New System.Windows.Forms.Label()
        Me.txtTienTraLai = New System.Windows.Forms.TextBox()
        Me.txtTienThieu = New System.Windows.Forms.TextBox()
        Me.txtTienBnDua = New System.Windows.Forms.TextBox()
        Me.txtTienBangSo = New LrSystemCore.ExTextComboBox()
        Me.lbPhaiNopThemCopy = New System.Windows.Forms.Label()
        Me.lblTienBnDua = New System.Windows.Forms.Label()
        Me.fpnMienGiam = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtMienGiam = New System.Windows.Forms.TextBox()
        Me.txtDungDiem = New CommonComponents.ExButtonTextBox()
        Me.fpnGiftCard = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtGiftCard = New CommonComponents.ExButtonTextBox()
        Me.fpnVoucher = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtVoucher = New CommonComponents.ExButtonTextBox()
        Me.fpnFixedChkCp = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlSubLine = New System.Windows.Forms.Panel()
        Me.fpnExBtnCpLeft = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnKySo = New System.Windows.Forms.Button()
        Me.btnVanTay = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fpnExBtnCpRight = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnChkCp = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkChiHoanUng = New LrSystemCore.LrCheckBox()
        Me.chkChiHoTroNgheo = New LrSystemCore.LrCheckBox()
        Me.chkChiNgoaiVien = New LrSystemCore.LrCheckBox()
        Me.pnlNguonTien = New System.Windows.Forms.Panel()
        Me.fnlInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnLine1Cp = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtSoPhieu = New System.Windows.Forms.TextBox()
        Me.txtQuyen = New LrSystemCore.ExTextComboBox()
        Me.txtSoHoaDon = New System.Windows.Forms.TextBox()
        Me.fpnLine2Cp = New System.Windows.Forms.FlowLayoutPanel()
        Me.uctNgayLap = New LrSystemCore.uc_NgayGio()
        Me.chkNgoaiGio = New LrSystemCore.LrCheckBox()
        Me.fpnSTT = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.lblSTT = New System.Windows.Forms.Label()
        Me.txtSTT = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblSperatorLock = New System.Windows.Forms.Label()
        Me.btnLock = New System.Windows.Forms.Button()
        Me.fpnLine3Cp = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtKhoa = New LrSystemCore.ExTextComboBox()
        Me.txtPhong = New LrSystemCore.ExTextComboBox()
        Me.fpnLine4Cp = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtDangTC = New LrSystemCore.ExTextComboBox()
        Me.txtHtThToan = New LrSystemCore.ExTextComboBox()
        Me.fpnTkNoTkCo = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTkNo = New System.Windows.Forms.TextBox()
        Me.txtTkCo = New System.Windows.Forms.TextBox()
        Me.fpnTenDV = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTenDV = New System.Windows.Forms.TextBox()
        Me.txtMaSoThue = New System.Windows.Forms.TextBox()
        Me.txtSoTaiKhoan = New System.Windows.Forms.TextBox()
        Me.fpnChuTK = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtChuTaiKhoan = New System.Windows.Forms.TextBox()
        Me.txtChiNhanh = New System.Windows.Forms.TextBox()
        Me.txtNganHang = New LrSystemCore.ExTextComboBox()
        Me.fpnDiaChiDV = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtDiaChiDV = New LrSystemCore.ExTextComboBox()
        Me.fpnLyDoTK = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtLyDoTK = New LrSystemCore.ExTextComboBox()
        Me.txtNoiDung = New LrSystemCore.ExTextComboBox()
        Me.mtpChiPhi = New LrSystemCore.MultiPanePage()
        Me.dtgCpChuaThu = New System.Windows.Forms.DataGridView()
        Me.dtcThuBNCTh = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTienBnCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThuChCTh = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTienChCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThuDcCTh = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTienDcCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcCongTienCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTenChiPhiCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoPhieuCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayLapCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaViewCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoanCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonViTinhCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoLuongCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonGiaCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTyLeCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThanhTienCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienBHCTh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDaThuCTh = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.pnlChuaThu = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsCpChuaThu = New LrSystemCore.GridSearch()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.grgDsPhieu = New LrSystemCore.GridGrouper(Me.components)
        Me.grgChiTiet = New LrSystemCore.GridGrouper(Me.components)
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.grgCpChuaThu = New LrSystemCore.GridGrouper(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn41 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.fpnQuanNhan = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblCapBac = New System.Windows.Forms.Label()
        Me.txtCapBac = New System.Windows.Forms.TextBox()
        Me.lblDonVi = New System.Windows.Forms.Label()
        Me.txtDonVi = New System.Windows.Forms.TextBox()
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnInCLS.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInCLS.FlowPanelCheck.SuspendLayout()
        Me.btnInCLS.FlowPanelSettings.SuspendLayout()
        Me.btnInCLS.PanelFooter.SuspendLayout()
        Me.btnInCLS.PanelOptions.SuspendLayout()
        CType(Me.btnInCLS, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnInHoaDon.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInHoaDon.FlowPanelCheck.SuspendLayout()
        Me.btnInHoaDon.FlowPanelSettings.SuspendLayout()
        Me.btnInHoaDon.PanelFooter.SuspendLayout()
        Me.btnInHoaDon.PanelOptions.SuspendLayout()
        CType(Me.btnInHoaDon, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnInChiPhi.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInChiPhi.FlowPanelCheck.SuspendLayout()
        Me.btnInChiPhi.FlowPanelSettings.SuspendLayout()
        Me.btnInChiPhi.PanelFooter.SuspendLayout()
        Me.btnInChiPhi.PanelOptions.SuspendLayout()
        CType(Me.btnInChiPhi, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnThanhToan, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnLuu, System.Windows.Forms.Control).SuspendLayout()
        Me.pnlTimPhieu.SuspendLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsDsPhieu.SuspendLayout()
        Me.pnlLine2Header.SuspendLayout()
        Me.cmsDortalorPhieu.SuspendLayout()
        Me.cmsTongChiPhi.SuspendLayout()
        Me.fpnView.SuspendLayout()
        Me.fpnTienBN.SuspendLayout()
        Me.pnlLine1Header.SuspendLayout()
        Me.pnlThongTin.SuspendLayout()
        Me.cmsAction.SuspendLayout()
        Me.cmsCpChuaThu.SuspendLayout()
        Me.cmsLoaiTienTl.SuspendLayout()
        CType(Me.mtvContent, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.mtpPhieuThu, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcContent.Panel1.SuspendLayout()
        Me.spcContent.Panel2.SuspendLayout()
        Me.spcContent.SuspendLayout()
        Me.pnlChiTiet.SuspendLayout()
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLocTim.SuspendLayout()
        Me.fpnTim.SuspendLayout()
        Me.pnlDortalorPhieu.SuspendLayout()
        Me.pnlPhieuTamThu.SuspendLayout()
        Me.pnlTien.SuspendLayout()
        Me.fpnMienGiam.SuspendLayout()
        Me.fpnGiftCard.SuspendLayout()
        Me.fpnVoucher.SuspendLayout()
        Me.fpnFixedChkCp.SuspendLayout()
        Me.pnlSubLine.SuspendLayout()
        Me.fpnExBtnCpLeft.SuspendLayout()
        Me.fpnExBtnCpRight.SuspendLayout()
        Me.fpnChkCp.SuspendLayout()
        Me.fnlInfo.SuspendLayout()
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
        CType(Me.mtpChiPhi, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.dtgCpChuaThu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlChuaThu.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.fpnQuanNhan.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Controls.Add(Me.pnlTimPhieu)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 731)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1584, 36)
        Me.pnlFooter.TabIndex = 5
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInPhieu)
        Me.fpnButons.Controls.Add(Me.btnInCLS)
        Me.fpnButons.Controls.Add(Me.btnInHoaDon)
        Me.fpnButons.Controls.Add(Me.btnInChiPhi)
        Me.fpnButons.Controls.Add(Me.btnThanhToan)
        Me.fpnButons.Controls.Add(Me.btnGuiDuyetHuy)
        Me.fpnButons.Controls.Add(Me.btnLuu)
        Me.fpnButons.Controls.Add(Me.btnXoa)
        Me.fpnButons.Controls.Add(Me.btnSua)
        Me.fpnButons.Controls.Add(Me.btnThem)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(410, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(1174, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1066, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 8
        Me.btnThoat.Text = "Thoát (&Esc)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnThoat.UseVisualStyleBackColor = True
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
        'btnInPhieu.FlowPanelCheck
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
        'btnInPhieu.FlowPanelSettings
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
        Me.btnInPhieu.LinkLeGiay.AutoSize = True
        Me.btnInPhieu.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieu.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieu.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInPhieu.LinkLeGiay.TabIndex = 0
        Me.btnInPhieu.LinkLeGiay.TabStop = True
        Me.btnInPhieu.LinkLeGiay.Text = "LG"
        Me.btnInPhieu.LinkLichSu.AutoSize = True
        Me.btnInPhieu.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInPhieu.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieu.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkLichSu.TabIndex = 0
        Me.btnInPhieu.LinkLichSu.TabStop = True
        Me.btnInPhieu.LinkLichSu.Text = "LS"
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
        'btnInPhieu.PanelFooter
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInPhieu.PanelFooter.TabIndex = 0
        '
        'btnInPhieu.PanelHeader
        '
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInPhieu.PanelHeader.TabIndex = 0
        '
        'btnInPhieu.PanelLeft
        '
        Me.btnInPhieu.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieu.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelLeft.TabIndex = 0
        '
        'btnInPhieu.PanelOptions
        '
        Me.btnInPhieu.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieu.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieu.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'btnInPhieu.PanelRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = CType(8, LrSystemCore.ShowPopupDirections)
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
        Me.btnInCLS.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.btnInCLS.FlowPanelSettings.TabIndex = 0
        Me.btnInCLS.FlowPanelSettings.WrapContents = False
        Me.btnInCLS.Image = My.Resources.Resources.Print
        Me.btnInCLS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInCLS.KeyMauIn = "InCLSThanhToan"
        Me.btnInCLS.KeyMIni = ""
        Me.btnInCLS.LinkLeGiay.AutoSize = True
        Me.btnInCLS.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInCLS.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInCLS.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInCLS.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInCLS.LinkLeGiay.TabIndex = 0
        Me.btnInCLS.LinkLeGiay.TabStop = True
        Me.btnInCLS.LinkLeGiay.Text = "LG"
        Me.btnInCLS.LinkLichSu.AutoSize = True
        Me.btnInCLS.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInCLS.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInCLS.LinkLichSu.Name = "LblLichSu"
        Me.btnInCLS.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInCLS.LinkLichSu.TabIndex = 0
        Me.btnInCLS.LinkLichSu.TabStop = True
        Me.btnInCLS.LinkLichSu.Text = "LS"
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
        Me.btnInCLS.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInCLS.PanelHeader.Name = "PnlHeader"
        Me.btnInCLS.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInCLS.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInCLS.PanelHeader.TabIndex = 0
        '
        'btnInCLS.PanelLeft
        '
        Me.btnInCLS.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInCLS.PanelLeft.Name = "PnlLeft"
        Me.btnInCLS.PanelLeft.Size = New System.Drawing.Size(40, 222)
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
        Me.btnInCLS.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInCLS.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInCLS.ShowPopupDirection = CType(8, LrSystemCore.ShowPopupDirections)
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
        InitializeComponentPart2()
        InitializeComponentPart3()
        InitializeComponentPart4()
        InitializeComponentPart5()
        InitializeComponentPart6()
    End Sub

End Class
