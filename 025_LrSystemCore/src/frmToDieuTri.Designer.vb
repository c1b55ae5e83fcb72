Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToDieuTri))
        Me.pnTieuDe = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkKhoaChiDinh = New LrSystemCore.LrCheckBox()
        Me.lblKhoaChiDinh = New System.Windows.Forms.Label()
        Me.cboPhauThuat = New LrSystemCore.LrComboBox()
        Me.lblPhauThuat = New LrSystemCore.uc_DauNhac()
        Me.cboKhoaPhauThuat = New LrSystemCore.LrComboBox()
        Me.lblKhoaPhauThuat = New LrSystemCore.uc_DauNhac()
        Me.cboTuTruc = New LrSystemCore.LrComboBox()
        Me.lblTuTruc = New LrSystemCore.uc_DauNhac()
        Me.lblKyGui = New LrSystemCore.uc_DauNhac()
        Me.lblTrangThai = New LrSystemCore.uc_DenLed()
        Me.lblAiLam = New LrSystemCore.LrLinkLabel()
        Me.lblTieuDe = New System.Windows.Forms.Label()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnDuocGhiChu = New System.Windows.Forms.Button()
        Me.btnThietLap = New LrSystemCore.ExPanelSplitButton()
        Me.btnTLDichVuBoQuaGC = New System.Windows.Forms.Button()
        Me.chkTLDieuDuongTheoKhoa = New LrSystemCore.LrCheckBox()
        Me.chkTLBacSyTheoKhoa = New LrSystemCore.LrCheckBox()
        Me.chkTLTyLeThuocTheoBenh = New LrSystemCore.LrCheckBox()
        Me.chkTLBoSung = New LrSystemCore.LrCheckBox()
        Me.cboTLNguonThuoc = New System.Windows.Forms.ComboBox()
        Me.lblTLNguonThuoc = New System.Windows.Forms.Label()
        Me.chkTLNgayTDDTTheoNgayYL = New LrSystemCore.LrCheckBox()
        Me.chkTLTimHoatChatDongThoi = New LrSystemCore.LrCheckBox()
        Me.btnInChiPhi = New LrHelperCore.BtnPrint()
        Me.btnTraCuu = New LrSystemCore.ExPanelSplitButton()
        Me.ucTraCuu = New LrHelperCore.uc_TLTraCuu()
        Me.oToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ptbChiPhi = New System.Windows.Forms.PictureBox()
        Me.ptbSapXepXuong = New System.Windows.Forms.PictureBox()
        Me.ptbSapXepLen = New System.Windows.Forms.PictureBox()
        Me.ptbToTrinh = New System.Windows.Forms.PictureBox()
        Me.ptbChuyenMo = New System.Windows.Forms.PictureBox()
        Me.ptbXoaChiTiet = New System.Windows.Forms.PictureBox()
        Me.lblCPPhaiNop = New System.Windows.Forms.Label()
        Me.lblCPTong = New System.Windows.Forms.Label()
        Me.ptbSuaNgay = New System.Windows.Forms.PictureBox()
        Me.ptbChanDoanSauDieuTri = New System.Windows.Forms.PictureBox()
        Me.ptbChuyenDichVu = New System.Windows.Forms.PictureBox()
        Me.ptbNhanhSua = New System.Windows.Forms.PictureBox()
        Me.ptbNhanhThem = New System.Windows.Forms.PictureBox()
        Me.ptbChonLoHan = New System.Windows.Forms.PictureBox()
        Me.ptbLieuDung = New System.Windows.Forms.PictureBox()
        Me.ptbThuocADR = New System.Windows.Forms.PictureBox()
        Me.ptbThongTinThuoc = New System.Windows.Forms.PictureBox()
        Me.ptbChuyenNoiLam = New System.Windows.Forms.PictureBox()
        Me.ptbThuocTuongTac = New System.Windows.Forms.PictureBox()
        Me.ptbKySo = New System.Windows.Forms.PictureBox()
        Me.ptbNghichDao = New System.Windows.Forms.PictureBox()
        Me.ptbChonMauBP = New System.Windows.Forms.PictureBox()
        Me.ptbChonViTriLayMauBP = New System.Windows.Forms.PictureBox()
        Me.ptbQuariMexSuDung = New System.Windows.Forms.PictureBox()
        Me.ptbGopGhiChu = New System.Windows.Forms.PictureBox()
        Me.ptbDieuChinhPhuThu = New System.Windows.Forms.PictureBox()
        Me.ptbThuocDieuTriVetThuongTaiPhat = New System.Windows.Forms.PictureBox()
        Me.chkCoDuongDung = New LrSystemCore.LrCheckBox()
        Me.chkCachDungChung = New LrSystemCore.LrCheckBox()
        Me.chkFocus = New LrSystemCore.LrCheckBox()
        Me.btnNVXuatGoiDichVuPD = New System.Windows.Forms.Button()
        Me.btnNVXuatGoiThuocPD = New System.Windows.Forms.Button()
        Me.btnNVXuatGoiDinhMuc = New System.Windows.Forms.Button()
        Me.btnNVSuaThe = New System.Windows.Forms.Button()
        Me.btnNVChonKhoaSua = New System.Windows.Forms.Button()
        Me.btnNVThongTinNguoiNha = New System.Windows.Forms.Button()
        Me.btnNVSuDungThuoc = New System.Windows.Forms.Button()
        Me.btnNVThongTinKhamKhac = New System.Windows.Forms.Button()
        Me.btnNVLichSuDieuTri = New System.Windows.Forms.Button()
        Me.btnNVThongTinYL = New System.Windows.Forms.Button()
        Me.btnNVKetQuaCLS = New System.Windows.Forms.Button()
        Me.btnXuTri = New LrSystemCore.ExPanelSplitButton()
        Me.btnTheoDoiLM02 = New System.Windows.Forms.Button()
        Me.btnPhieuTheoDoiHT = New System.Windows.Forms.Button()
        Me.btnXTGiaiDoanBenh = New System.Windows.Forms.Button()
        Me.btnPhieuTheoDoiLM = New System.Windows.Forms.Button()
        Me.btnXTDoThiLuc = New System.Windows.Forms.Button()
        Me.btnXTChuyenDonEvrofen = New System.Windows.Forms.Button()
        Me.btnXTTiepNhanVaoDonEvrofen = New System.Windows.Forms.Button()
        Me.btnTinhGiuongTuDong = New System.Windows.Forms.Button()
        Me.btnChuyenPhongGiuong = New System.Windows.Forms.Button()
        Me.btnPhieuTheoDoiTM = New System.Windows.Forms.Button()
        Me.btnPhieuTheoDoiTD = New System.Windows.Forms.Button()
        Me.btnNVToTrinh = New System.Windows.Forms.Button()
        Me.btnPhieuTheoDoiCNS = New System.Windows.Forms.Button()
        Me.btnPhieuChamSoc = New System.Windows.Forms.Button()
        Me.btnXepLichVLTL = New System.Windows.Forms.Button()
        Me.btnPhieuDieuTri = New System.Windows.Forms.Button()
        Me.btnXTQuariMexBenh = New System.Windows.Forms.Button()
        Me.btnXTTiepNhanVaoKhoa = New System.Windows.Forms.Button()
        Me.btnXTRaVien = New System.Windows.Forms.Button()
        Me.btnXTChuyenVien = New System.Windows.Forms.Button()
        Me.btnXTChuyenKhoa = New System.Windows.Forms.Button()
        Me.btnXTNhoKham = New System.Windows.Forms.Button()
        Me.btnPhieuThuPhanUngThuoc = New System.Windows.Forms.Button()
        Me.cboQuariMex = New LrSystemCore.LrComboBox()
        Me.chkIsCon = New LrSystemCore.LrCheckBox()
        Me.lblSoThang = New LrSystemCore.uc_DauNhac()
        Me.lblSauDieuTriSoNgay = New LrSystemCore.uc_DauNhac()
        Me.lblMaDD = New LrSystemCore.uc_DauNhac()
        Me.chkKhongInQuariMex = New LrSystemCore.LrCheckBox()
        Me.btnInTDT = New LrSystemCore.ExPanelSplitButton()
        Me.ucTDT = New LrHelperCore.uc_TLToDieuTri()
        Me.chkSaoChepAnhLuocDo = New LrSystemCore.LrCheckBox()
        Me.chkSCCN = New LrSystemCore.LrCheckBox()
        Me.chkSCT7 = New LrSystemCore.LrCheckBox()
        Me.btnSCThuThuat = New System.Windows.Forms.Button()
        Me.btnSCThuPhong = New System.Windows.Forms.Button()
        Me.chkSCToTrinh = New LrSystemCore.LrCheckBox()
        Me.lblSCSoNgay = New System.Windows.Forms.Label()
        Me.cboQuariMexSC = New LrSystemCore.LrComboBox()
        Me.btnNVXuatGoiDieuChinh = New System.Windows.Forms.Button()
        Me.ptbChonQuariMex = New System.Windows.Forms.PictureBox()
        Me.btnPhieuLinh = New System.Windows.Forms.Button()
        Me.txtsongay = New LrSystemCore.LrTextNumeric()
        Me.lblMaNV = New LrSystemCore.uc_DauNhac()
        Me.cboidcon = New LrSystemCore.LrComboBox()
        Me.lblNgayTHYL = New LrSystemCore.uc_DauNhac()
        Me.lblNgay = New LrSystemCore.uc_DauNhac()
        Me.chktheongayyl = New LrSystemCore.LrCheckBox()
        Me.btnPhieuKhamChuyenKhoa = New LrSystemCore.ExPanelSplitButton()
        Me.panButton = New System.Windows.Forms.Panel()
        Me.ptbHuyChuyenMo = New System.Windows.Forms.PictureBox()
        Me.btnNVInDonThuoc = New LrHelperCore.BtnPrint()
        Me.btnInTongHop = New LrHelperCore.BtnPrint()
        Me.ucSTH = New LrHelperCore.uc_TLSoTongHop()
        Me.dgvInTH = New LrSystemCore.LrDataGridView()
        Me.btnInCongKhai = New LrHelperCore.BtnPrint()
        Me.ucCK = New LrHelperCore.uc_TLCongKhai()
        Me.dgvInCK = New LrSystemCore.LrDataGridView()
        Me.btnInPhieuLinh = New LrHelperCore.BtnPrint()
        Me.dgvInPL = New LrSystemCore.LrDataGridView()
        Me.btnThietLapPL = New System.Windows.Forms.Button()
        Me.chkPLInSoThang = New LrSystemCore.LrCheckBox()
        Me.chkPLInKhiDuyet = New LrSystemCore.LrCheckBox()
        Me.btnNVInChiDinh = New LrHelperCore.BtnPrint()
        Me.btnInPhoiTT = New LrHelperCore.BtnInPhoi()
        Me.btnInTDDT = New LrHelperCore.BtnPrint()
        Me.ucTDDT = New LrHelperCore.uc_TLTheoDoiDieuTri()
        Me.chkKhongInToDieuTri = New LrSystemCore.LrCheckBox()
        Me.Uc_DauNhac1 = New LrSystemCore.uc_DauNhac()
        Me.chkKhongSCTieuHao = New LrSystemCore.LrCheckBox()
        Me.btnNVXuatGoiDieuChinhGia = New System.Windows.Forms.Button()
        Me.lblKeNut = New System.Windows.Forms.Label()
        Me.btnSaoChep = New LrSystemCore.ExPanelSplitButton()
        Me.chkngayylenh = New LrSystemCore.LrCheckBox()
        Me.chkTrongNgay = New LrSystemCore.LrCheckBox()
        Me.cbomadieutri = New System.Windows.Forms.ComboBox()
        Me.dgvSCDanhSach = New LrSystemCore.LrDataGridView()
        Me.chkSCBoSung = New LrSystemCore.LrCheckBox()
        Me.txtSCSoNgay = New LrSystemCore.LrTextNumeric()
        Me.btnSCSaoChep = New System.Windows.Forms.Button()
        Me.dgvSCNgay = New System.Windows.Forms.DataGridView()
        Me.dgvcSCChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvcSCThu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcSCNgayYL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcSCNgayTH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtSCDenNgay = New LrSystemCore.uc_NgayGio()
        Me.txtSCTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblSCDenNgay = New System.Windows.Forms.Label()
        Me.lblSCTuNgay = New System.Windows.Forms.Label()
        Me.chkKhongYLKhac = New LrSystemCore.LrCheckBox()
        Me.txtSCSoPhut = New LrSystemCore.LrTextNumeric()
        Me.txtSCSoPhutTHYL = New LrSystemCore.LrTextNumeric()
        Me.txtSCGio = New LrSystemCore.uc_NgayGio()
        Me.txtSCGioTHYL = New LrSystemCore.uc_NgayGio()
        Me.lblSCGio = New System.Windows.Forms.Label()
        Me.lblSCGioTHYL = New System.Windows.Forms.Label()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.pnDortalor = New System.Windows.Forms.Panel()
        Me.txtSoThang = New LrSystemCore.LrTextNumeric()
        Me.txtSauDieuTriSoNgay = New LrSystemCore.LrTextNumeric()
        Me.pnMaNV = New System.Windows.Forms.Panel()
        Me.txtMaNV = New LrSystemCore.LrTextBox()
        Me.pnMaNVGop = New System.Windows.Forms.Panel()
        Me.pnMaNVP = New System.Windows.Forms.Panel()
        Me.lblMaNVP = New LrSystemCore.uc_DauNhac()
        Me.txtMaNVP = New LrSystemCore.LrTextBox()
        Me.pnMaDD = New System.Windows.Forms.Panel()
        Me.txtMaDD = New LrSystemCore.LrTextBox()
        Me.lblKeDortalor = New System.Windows.Forms.Label()
        Me.lblDemPhieu = New System.Windows.Forms.Label()
        Me.lblYLKhac = New LrSystemCore.uc_DauNhac()
        Me.txtYLKhac = New LrSystemCore.uc_NhapNhieuDong()
        Me.chkYLCapCuu = New LrSystemCore.LrCheckBox()
        Me.txtYLCapCuu = New LrSystemCore.uc_NhapNhieuDong()
        Me.chkBoSung = New LrSystemCore.LrCheckBox()
        Me.chkNgoaiGio = New LrSystemCore.LrCheckBox()
        Me.txtNgay = New LrSystemCore.uc_NgayGio()
        Me.lblSoPhieu = New System.Windows.Forms.Label()
        Me.cboSoPhieu = New LrSystemCore.LrComboBox()
        Me.txtNgayTHYL = New LrSystemCore.uc_NgayGio()
        Me.chkSauDieuTri = New LrSystemCore.LrCheckBox()
        Me.pnChiTiet = New System.Windows.Forms.Panel()
        Me.pnKieuKe = New System.Windows.Forms.Panel()
        Me.chkKeDichVu = New System.Windows.Forms.RadioButton()
        Me.chkKeThuoc = New System.Windows.Forms.RadioButton()
        Me.dgvYLenh = New LrSystemCore.LrDataGridView()
        Me.pnBoSung = New System.Windows.Forms.Panel()
        Me.btnNVCayDichVu1 = New System.Windows.Forms.Button()
        Me.btnNghiepVu = New LrSystemCore.ExPanelSplitButton()
        Me.btnSaoBenhAn = New System.Windows.Forms.Button()
        Me.btnKedon = New System.Windows.Forms.Button()
        Me.btnNVKhoaMoYLenh = New System.Windows.Forms.Button()
        Me.btnNVXuatKyGui = New System.Windows.Forms.Button()
        Me.btnNVHoiChan = New System.Windows.Forms.Button()
        Me.btnNVCayDichVu = New System.Windows.Forms.Button()
        Me.btnNVXuatGoiDichVu = New System.Windows.Forms.Button()
        Me.btnNVTuTruc = New System.Windows.Forms.Button()
        Me.btnNVXuatGoiThuoc = New System.Windows.Forms.Button()
        Me.btnNVChuyenKhoan = New System.Windows.Forms.Button()
        Me.pnChiphi = New System.Windows.Forms.Panel()
        Me.txtCPCongPhieu = New System.Windows.Forms.TextBox()
        Me.lblCPCongPhieu = New System.Windows.Forms.Label()
        Me.txtCPPhaiNop = New System.Windows.Forms.TextBox()
        Me.txtCPDaNop = New System.Windows.Forms.TextBox()
        Me.lblCPDaNop = New System.Windows.Forms.Label()
        Me.txtCPChiTra = New System.Windows.Forms.TextBox()
        Me.lblCPChiTra = New System.Windows.Forms.Label()
        Me.txtCPTong = New System.Windows.Forms.TextBox()
        Me.lblKeBoSung = New System.Windows.Forms.Label()
        Me.pnKeNhanh = New System.Windows.Forms.Panel()
        Me.lblNhanhMaKhoan = New System.Windows.Forms.Label()
        Me.txtNhanhMaKhoan = New LrSystemCore.LrTextBox()
        Me.tlpCachDung = New System.Windows.Forms.TableLayoutPanel()
        Me.txtNhanhCachDungToi = New LrSystemCore.LrTextBox()
        Me.pnNhanhThemSua = New System.Windows.Forms.Panel()
        Me.txtNhanhToi = New System.Windows.Forms.TextBox()
        Me.pnNhanhSang = New System.Windows.Forms.Panel()
        Me.lblNhanhSang = New System.Windows.Forms.Label()
        Me.txtNhanhCachDungChieu = New LrSystemCore.LrTextBox()
        Me.pnNhanhTrua = New System.Windows.Forms.Panel()
        Me.lblNhanhTrua = New System.Windows.Forms.Label()
        Me.txtNhanhChieu = New System.Windows.Forms.TextBox()
        Me.txtNhanhCachDungSang = New LrSystemCore.LrTextBox()
        Me.txtNhanhCachDungTrua = New LrSystemCore.LrTextBox()
        Me.pnNhanhChieu = New System.Windows.Forms.Panel()
        Me.lblNhanhChieu = New System.Windows.Forms.Label()
        Me.txtNhanhTrua = New System.Windows.Forms.TextBox()
        Me.txtNhanhSang = New System.Windows.Forms.TextBox()
        Me.pnNhanhToi = New System.Windows.Forms.Panel()
        Me.lblNhanhToi = New System.Windows.Forms.Label()
        Me.txtNhanhTenHh = New LrSystemCore.LrTextBox()
        Me.txtNhanhMaHh = New LrSystemCore.LrTextBox()
        Me.pnThuocThang = New System.Windows.Forms.Panel()
        Me.txtloidan = New System.Windows.Forms.TextBox()
        Me.lblthangso = New System.Windows.Forms.Label()
        Me.txtthangso = New System.Windows.Forms.TextBox()
        Me.lbltnthang = New System.Windows.Forms.Label()
        Me.txttnthang = New LrSystemCore.uc_NgayGio()
        Me.lbldnthang = New System.Windows.Forms.Label()
        Me.txtdnthang = New LrSystemCore.uc_NgayGio()
        Me.lblLoiDanBacSy = New System.Windows.Forms.Label()
        Me.lblgoisinh = New LrSystemCore.uc_DauNhac()
        Me.txtgoisinh = New LrSystemCore.LrTextBox()
        Me.txtMaNTV = New LrSystemCore.LrTextBox()
        Me.pnYLenh = New System.Windows.Forms.Panel()
        Me.oBgNapThanhToan = New System.ComponentModel.BackgroundWorker()
        Me.oGridGrouper = New LrSystemCore.GridGrouper(Me.components)
        Me.cmnKeThuocKemTheo = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuThuocKemTheoNoi = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuThuocKemTheoNgoai = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTlCoPhuThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCoPhuThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongCoPhuThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPhuThuTheoDM = New System.Windows.Forms.ToolStripMenuItem()
        Me.ucHC = New LrHelperCore.uc_HanhChinh()
        Me.chkgoithaisan = New LrSystemCore.LrCheckBox()
        Me.pnTieuDe.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.pnNutBam.SuspendLayout()
        Me.btnThietLap.ExPanel.SuspendLayout()
        Me.btnThietLap.SuspendLayout()
        Me.btnInChiPhi.ExPanel.SuspendLayout()
        Me.btnInChiPhi.FlowPanelCheck.SuspendLayout()
        Me.btnInChiPhi.FlowPanelSettings.SuspendLayout()
        Me.btnInChiPhi.PanelFooter.SuspendLayout()
        Me.btnInChiPhi.PanelOptions.SuspendLayout()
        Me.btnInChiPhi.SuspendLayout()
        Me.btnTraCuu.ExPanel.SuspendLayout()
        Me.btnTraCuu.SuspendLayout()
        CType(Me.ptbChiPhi, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbSapXepXuong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbSapXepLen, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbToTrinh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbChuyenMo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbXoaChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbSuaNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbChanDoanSauDieuTri, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbChuyenDichVu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbNhanhSua, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbNhanhThem, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbChonLoHan, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbLieuDung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbThuocADR, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbThongTinThuoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbChuyenNoiLam, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbThuocTuongTac, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbKySo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbNghichDao, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbChonMauBP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbChonViTriLayMauBP, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbQuariMexSuDung, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbGopGhiChu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbDieuChinhPhuThu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbThuocDieuTriVetThuongTaiPhat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnXuTri.ExPanel.SuspendLayout()
        Me.btnXuTri.SuspendLayout()
        Me.btnInTDT.ExPanel.SuspendLayout()
        Me.btnInTDT.SuspendLayout()
        CType(Me.ptbChonQuariMex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnPhieuKhamChuyenKhoa.ExPanel.SuspendLayout()
        Me.btnPhieuKhamChuyenKhoa.SuspendLayout()
        CType(Me.ptbHuyChuyenMo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnNVInDonThuoc.ExPanel.SuspendLayout()
        Me.btnNVInDonThuoc.FlowPanelCheck.SuspendLayout()
        Me.btnNVInDonThuoc.FlowPanelSettings.SuspendLayout()
        Me.btnNVInDonThuoc.PanelFooter.SuspendLayout()
        Me.btnNVInDonThuoc.PanelOptions.SuspendLayout()
        Me.btnNVInDonThuoc.SuspendLayout()
        Me.btnInTongHop.ExPanel.SuspendLayout()
        Me.btnInTongHop.FlowPanelCheck.SuspendLayout()
        Me.btnInTongHop.FlowPanelSettings.SuspendLayout()
        Me.btnInTongHop.PanelFooter.SuspendLayout()
        Me.btnInTongHop.PanelHeader.SuspendLayout()
        Me.btnInTongHop.PanelOptions.SuspendLayout()
        Me.btnInTongHop.SuspendLayout()
        CType(Me.dgvInTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnInCongKhai.ExPanel.SuspendLayout()
        Me.btnInCongKhai.FlowPanelCheck.SuspendLayout()
        Me.btnInCongKhai.FlowPanelSettings.SuspendLayout()
        Me.btnInCongKhai.PanelFooter.SuspendLayout()
        Me.btnInCongKhai.PanelHeader.SuspendLayout()
        Me.btnInCongKhai.PanelOptions.SuspendLayout()
        Me.btnInCongKhai.SuspendLayout()
        CType(Me.dgvInCK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnInPhieuLinh.ExPanel.SuspendLayout()
        Me.btnInPhieuLinh.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieuLinh.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieuLinh.PanelFooter.SuspendLayout()
        Me.btnInPhieuLinh.PanelLeft.SuspendLayout()
        Me.btnInPhieuLinh.PanelOptions.SuspendLayout()
        Me.btnInPhieuLinh.SuspendLayout()
        CType(Me.dgvInPL, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnNVInChiDinh.ExPanel.SuspendLayout()
        Me.btnNVInChiDinh.FlowPanelCheck.SuspendLayout()
        Me.btnNVInChiDinh.FlowPanelSettings.SuspendLayout()
        Me.btnNVInChiDinh.PanelFooter.SuspendLayout()
        Me.btnNVInChiDinh.PanelOptions.SuspendLayout()
        Me.btnNVInChiDinh.SuspendLayout()
        Me.btnInPhoiTT.ExPanel.SuspendLayout()
        Me.btnInPhoiTT.FlowPanelCheck.SuspendLayout()
        Me.btnInPhoiTT.FlowPanelSettings.SuspendLayout()
        Me.btnInPhoiTT.PanelFooter.SuspendLayout()
        Me.btnInPhoiTT.PanelOptions.SuspendLayout()
        Me.btnInPhoiTT.SuspendLayout()
        Me.btnInTDDT.ExPanel.SuspendLayout()
        Me.btnInTDDT.FlowPanelCheck.SuspendLayout()
        Me.btnInTDDT.FlowPanelSettings.SuspendLayout()
        Me.btnInTDDT.PanelFooter.SuspendLayout()
        Me.btnInTDDT.PanelHeader.SuspendLayout()
        Me.btnInTDDT.PanelOptions.SuspendLayout()
        Me.btnInTDDT.SuspendLayout()
        Me.btnSaoChep.ExPanel.SuspendLayout()
        Me.btnSaoChep.SuspendLayout()
        CType(Me.dgvSCDanhSach, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSCNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnDortalor.SuspendLayout()
        Me.pnMaNV.SuspendLayout()
        Me.pnMaNVGop.SuspendLayout()
        Me.pnMaNVP.SuspendLayout()
        Me.pnMaDD.SuspendLayout()
        Me.pnChiTiet.SuspendLayout()
        Me.pnKieuKe.SuspendLayout()
        CType(Me.dgvYLenh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnBoSung.SuspendLayout()
        Me.btnNghiepVu.ExPanel.SuspendLayout()
        Me.btnNghiepVu.SuspendLayout()
        Me.pnChiphi.SuspendLayout()
        Me.pnKeNhanh.SuspendLayout()
        Me.tlpCachDung.SuspendLayout()
        Me.pnNhanhThemSua.SuspendLayout()
        Me.pnNhanhSang.SuspendLayout()
        Me.pnNhanhTrua.SuspendLayout()
        Me.pnNhanhChieu.SuspendLayout()
        Me.pnNhanhToi.SuspendLayout()
        Me.pnThuocThang.SuspendLayout()
        Me.pnYLenh.SuspendLayout()
        Me.cmnKeThuocKemTheo.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnTieuDe
        '
        Me.pnTieuDe.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe.Controls.Add(Me.Panel1)
        Me.pnTieuDe.Controls.Add(Me.lblTrangThai)
        Me.pnTieuDe.Controls.Add(Me.lblAiLam)
        Me.pnTieuDe.Controls.Add(Me.lblTieuDe)
        Me.pnTieuDe.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe.ForeColor = System.Drawing.Color.White
        Me.pnTieuDe.Location = New System.Drawing.Point(0, 162)
        Me.pnTieuDe.Name = "pnTieuDe"
        Me.pnTieuDe.Size = New System.Drawing.Size(1264, 28)
        Me.pnTieuDe.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkKhoaChiDinh)
        Me.Panel1.Controls.Add(Me.lblKhoaChiDinh)
        Me.Panel1.Controls.Add(Me.cboPhauThuat)
        Me.Panel1.Controls.Add(Me.lblPhauThuat)
        Me.Panel1.Controls.Add(Me.cboKhoaPhauThuat)
        Me.Panel1.Controls.Add(Me.lblKhoaPhauThuat)
        Me.Panel1.Controls.Add(Me.cboTuTruc)
        Me.Panel1.Controls.Add(Me.lblTuTruc)
        Me.Panel1.Controls.Add(Me.lblKyGui)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(68, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 2, 0, 2)
        Me.Panel1.Size = New System.Drawing.Size(1052, 28)
        Me.Panel1.TabIndex = 1
        '
        'chkKhoaChiDinh
        '
        Me.chkKhoaChiDinh.AutoSize = True
        Me.chkKhoaChiDinh.CheckedNumber = 0
        Me.chkKhoaChiDinh.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkKhoaChiDinh.Location = New System.Drawing.Point(1039, 2)
        Me.chkKhoaChiDinh.Name = "chkKhoaChiDinh"
        Me.chkKhoaChiDinh.Size = New System.Drawing.Size(130, 24)
        Me.chkKhoaChiDinh.TabIndex = 7
        Me.chkKhoaChiDinh.TabStop = False
        Me.chkKhoaChiDinh.Text = "Khoa chỉ định kê?"
        Me.oToolTip.SetToolTip(Me.chkKhoaChiDinh, "Khoa kê là khoa chỉ định hay phòng mổ?")
        Me.chkKhoaChiDinh.UseVisualStyleBackColor = True
        '
        'lblKhoaChiDinh
        '
        Me.lblKhoaChiDinh.BackColor = System.Drawing.Color.Transparent
        Me.lblKhoaChiDinh.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblKhoaChiDinh.Location = New System.Drawing.Point(1035, 2)
        Me.lblKhoaChiDinh.Name = "lblKhoaChiDinh"
        Me.lblKhoaChiDinh.Size = New System.Drawing.Size(4, 24)
        Me.lblKhoaChiDinh.TabIndex = 7
        '
        'cboPhauThuat
        '
        Me.cboPhauThuat.BackColor = System.Drawing.SystemColors.Window
        Me.cboPhauThuat.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboPhauThuat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhauThuat.Location = New System.Drawing.Point(684, 2)
        Me.cboPhauThuat.LrCotTimKiem = "sophieu,tenhienthi"
        Me.cboPhauThuat.LrCotTimKiemEn = "tenhienthi"
        Me.cboPhauThuat.LrDinhDangTieuDe = "sophieu|H=Số phiếu|W=80|A=32;ngayduyetmo|H=Ngày duyệt|W=115|F=dd/MM/yyyy HH:mm|A=" &
    "32;tenhh|H=Chỉ định|W=FILL;tenkk|H=Khoa chỉ định|W=150;"
        Me.cboPhauThuat.LrKichThuocLuoi = New System.Drawing.Size(650, 221)
        Me.cboPhauThuat.LrSoDongHienThi = 10
        Me.cboPhauThuat.LrTimKhongDau = True
        Me.cboPhauThuat.Name = "cboPhauThuat"
        Me.cboPhauThuat.SelectedItem = Nothing
        Me.cboPhauThuat.Size = New System.Drawing.Size(351, 24)
        Me.cboPhauThuat.TabIndex = 6
        Me.cboPhauThuat.TabStop = False
        '
        'lblPhauThuat
        '
        Me.lblPhauThuat.AutoSize = False
        Me.lblPhauThuat.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblPhauThuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPhauThuat.Location = New System.Drawing.Point(611, 2)
        Me.lblPhauThuat.LrHienDauNhac = False
        Me.lblPhauThuat.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPhauThuat.Name = "lblPhauThuat"
        Me.lblPhauThuat.Size = New System.Drawing.Size(73, 24)
        Me.lblPhauThuat.TabIndex = 5
        Me.lblPhauThuat.Text = "Phẫu thuật:"
        Me.lblPhauThuat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboKhoaPhauThuat
        '
        Me.cboKhoaPhauThuat.BackColor = System.Drawing.SystemColors.Window
        Me.cboKhoaPhauThuat.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboKhoaPhauThuat.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKhoaPhauThuat.Location = New System.Drawing.Point(401, 2)
        Me.cboKhoaPhauThuat.LrCotTimKiem = "makk,tenkk"
        Me.cboKhoaPhauThuat.LrCotTimKiemEn = "tenkk"
        Me.cboKhoaPhauThuat.LrDinhDangTieuDe = "tenkk|H=Tên khoa|W=FILL;makk|H=Mã khoa|W=50;"
        Me.cboKhoaPhauThuat.LrKichThuocLuoi = New System.Drawing.Size(350, 221)
        Me.cboKhoaPhauThuat.LrSoDongHienThi = 10
        Me.cboKhoaPhauThuat.LrTimKhongDau = True
        Me.cboKhoaPhauThuat.Name = "cboKhoaPhauThuat"
        Me.cboKhoaPhauThuat.SelectedItem = Nothing
        Me.cboKhoaPhauThuat.Size = New System.Drawing.Size(210, 24)
        Me.cboKhoaPhauThuat.TabIndex = 4
        Me.cboKhoaPhauThuat.TabStop = False
        '
        'lblKhoaPhauThuat
        '
        Me.lblKhoaPhauThuat.AutoSize = False
        Me.lblKhoaPhauThuat.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblKhoaPhauThuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKhoaPhauThuat.Location = New System.Drawing.Point(338, 2)
        Me.lblKhoaPhauThuat.LrHienDauNhac = False
        Me.lblKhoaPhauThuat.Margin = New System.Windows.Forms.Padding(0)
        Me.lblKhoaPhauThuat.Name = "lblKhoaPhauThuat"
        Me.lblKhoaPhauThuat.Size = New System.Drawing.Size(63, 24)
        Me.lblKhoaPhauThuat.TabIndex = 3
        Me.lblKhoaPhauThuat.Text = "Khoa PT:"
        Me.lblKhoaPhauThuat.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.oToolTip.SetToolTip(Me.lblKhoaPhauThuat, "Khoa phẫu thuật")
        '
        'cboTuTruc
        '
        Me.cboTuTruc.BackColor = System.Drawing.SystemColors.Window
        Me.cboTuTruc.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboTuTruc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTuTruc.Location = New System.Drawing.Point(128, 2)
        Me.cboTuTruc.LrDinhDangTieuDe = "tenkk|H=Tủ trực|W=FILL;makk|H=Mã tủ|W=40|A=32;"
        Me.cboTuTruc.LrHienTimKiem = False
        Me.cboTuTruc.LrKichThuocLuoi = New System.Drawing.Size(308, 221)
        Me.cboTuTruc.LrSoDongHienThi = 10
        Me.cboTuTruc.Name = "cboTuTruc"
        Me.cboTuTruc.SelectedItem = Nothing
        Me.cboTuTruc.Size = New System.Drawing.Size(210, 24)
        Me.cboTuTruc.TabIndex = 2
        Me.cboTuTruc.TabStop = False
        '
        'lblTuTruc
        '
        Me.lblTuTruc.AutoSize = False
        Me.lblTuTruc.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTuTruc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTuTruc.Location = New System.Drawing.Point(62, 2)
        Me.lblTuTruc.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTuTruc.Name = "lblTuTruc"
        Me.lblTuTruc.Size = New System.Drawing.Size(66, 24)
        Me.lblTuTruc.TabIndex = 1
        Me.lblTuTruc.Text = "Tủ trực:"
        Me.lblTuTruc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblKyGui
        '
        Me.lblKyGui.AutoSize = False
        Me.lblKyGui.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblKyGui.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKyGui.Location = New System.Drawing.Point(0, 2)
        Me.lblKyGui.Margin = New System.Windows.Forms.Padding(0)
        Me.lblKyGui.Name = "lblKyGui"
        Me.lblKyGui.Size = New System.Drawing.Size(62, 24)
        Me.lblKyGui.TabIndex = 0
        Me.lblKyGui.Text = "Ký gửi:"
        Me.lblKyGui.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTrangThai
        '
        Me.lblTrangThai.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.lblTrangThai.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTrangThai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrangThai.Location = New System.Drawing.Point(1120, 0)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(84, 28)
        Me.lblTrangThai.TabIndex = 2
        Me.lblTrangThai.Visible = False
        '
        'lblAiLam
        '
        Me.lblAiLam.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.lblAiLam.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblAiLam.LinkColor = System.Drawing.Color.Blue
        Me.lblAiLam.Location = New System.Drawing.Point(1204, 0)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Size = New System.Drawing.Size(60, 28)
        Me.lblAiLam.TabIndex = 3
        Me.lblAiLam.Tag = ""
        Me.lblAiLam.Text = "Ai làm?"
        Me.lblAiLam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAiLam.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblTieuDe
        '
        Me.lblTieuDe.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblTieuDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe.Location = New System.Drawing.Point(0, 0)
        Me.lblTieuDe.Name = "lblTieuDe"
        Me.lblTieuDe.Size = New System.Drawing.Size(68, 28)
        Me.lblTieuDe.TabIndex = 0
        Me.lblTieuDe.Text = "Y LỆNH"
        Me.lblTieuDe.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnDuocGhiChu)
        Me.pnNutBam.Controls.Add(Me.btnThietLap)
        Me.pnNutBam.Controls.Add(Me.btnInChiPhi)
        Me.pnNutBam.Controls.Add(Me.btnTraCuu)
        Me.pnNutBam.Controls.Add(Me.btnInPhoiTT)
        Me.pnNutBam.Controls.Add(Me.btnInTDT)
        Me.pnNutBam.Controls.Add(Me.lblKeNut)
        Me.pnNutBam.Controls.Add(Me.btnSaoChep)
        Me.pnNutBam.Controls.Add(Me.btnThem)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.btnSua)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnInTDDT)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 623)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(1264, 38)
        Me.pnNutBam.TabIndex = 3
        '
        'btnDuocGhiChu
        '
        Me.btnDuocGhiChu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDuocGhiChu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuocGhiChu.Image = Global.LrSystemCore.My.Resources.Resources.Duoc
        Me.btnDuocGhiChu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuocGhiChu.Location = New System.Drawing.Point(261, 5)
        Me.btnDuocGhiChu.Name = "btnDuocGhiChu"
        Me.btnDuocGhiChu.Size = New System.Drawing.Size(114, 30)
        Me.btnDuocGhiChu.TabIndex = 11
        Me.btnDuocGhiChu.Text = "Dược ghi chú"
        Me.btnDuocGhiChu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDuocGhiChu.UseVisualStyleBackColor = True
        '
        'btnThietLap
        '
        '
        'btnThietLap.ExPanel
        '
        Me.btnThietLap.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnThietLap.ExPanel.Controls.Add(Me.btnTLDichVuBoQuaGC)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLDieuDuongTheoKhoa)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLBacSyTheoKhoa)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTyLeThuocTheoBenh)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLBoSung)
        Me.btnThietLap.ExPanel.Controls.Add(Me.cboTLNguonThuoc)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLNguonThuoc)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLNgayTDDTTheoNgayYL)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTimHoatChatDongThoi)
        Me.btnThietLap.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThietLap.ExPanel.Location = New System.Drawing.Point(4, 532)
        Me.btnThietLap.ExPanel.Name = "ExPanel"
        Me.btnThietLap.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThietLap.ExPanel.Size = New System.Drawing.Size(380, 96)
        Me.btnThietLap.ExPanel.TabIndex = 0
        Me.btnThietLap.ExPanelSize = New System.Drawing.Size(380, 96)
        Me.btnThietLap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThietLap.Image = Global.LrSystemCore.My.Resources.Resources.Execute
        Me.btnThietLap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThietLap.Location = New System.Drawing.Point(4, 5)
        Me.btnThietLap.MaximumSize = New System.Drawing.Size(40, 30)
        Me.btnThietLap.MinimumSize = New System.Drawing.Size(40, 30)
        Me.btnThietLap.Name = "btnThietLap"
        Me.btnThietLap.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Right
        Me.btnThietLap.Size = New System.Drawing.Size(40, 30)
        Me.btnThietLap.SplitButtonMouseThrough = True
        Me.btnThietLap.SplitImage = CType(resources.GetObject("btnThietLap.SplitImage"), System.Drawing.Image)
        Me.btnThietLap.SplitLineVisible = False
        Me.btnThietLap.TabIndex = 0
        Me.btnThietLap.TabStop = False
        Me.btnThietLap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnThietLap, "Thiết lập cửa sổ")
        Me.btnThietLap.UseVisualStyleBackColor = True
        '
        'btnTLDichVuBoQuaGC
        '
        Me.btnTLDichVuBoQuaGC.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTLDichVuBoQuaGC.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTLDichVuBoQuaGC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTLDichVuBoQuaGC.Location = New System.Drawing.Point(315, 67)
        Me.btnTLDichVuBoQuaGC.Name = "btnTLDichVuBoQuaGC"
        Me.btnTLDichVuBoQuaGC.Size = New System.Drawing.Size(60, 24)
        Me.btnTLDichVuBoQuaGC.TabIndex = 6
        Me.btnTLDichVuBoQuaGC.TabStop = False
        Me.btnTLDichVuBoQuaGC.Text = "BQGC"
        Me.oToolTip.SetToolTip(Me.btnTLDichVuBoQuaGC, "Thiết lập loại dịch vụ bỏ qua ghi chú")
        Me.btnTLDichVuBoQuaGC.UseVisualStyleBackColor = True
        '
        'chkTLDieuDuongTheoKhoa
        '
        Me.chkTLDieuDuongTheoKhoa.AutoSize = True
        Me.chkTLDieuDuongTheoKhoa.CheckedNumber = 0
        Me.chkTLDieuDuongTheoKhoa.Location = New System.Drawing.Point(197, 45)
        Me.chkTLDieuDuongTheoKhoa.Name = "chkTLDieuDuongTheoKhoa"
        Me.chkTLDieuDuongTheoKhoa.Size = New System.Drawing.Size(163, 20)
        Me.chkTLDieuDuongTheoKhoa.TabIndex = 1
        Me.chkTLDieuDuongTheoKhoa.TabStop = False
        Me.chkTLDieuDuongTheoKhoa.Text = "Điều dưỡng theo khoa?"
        Me.chkTLDieuDuongTheoKhoa.UseVisualStyleBackColor = True
        '
        'chkTLBacSyTheoKhoa
        '
        Me.chkTLBacSyTheoKhoa.AutoSize = True
        Me.chkTLBacSyTheoKhoa.CheckedNumber = 0
        Me.chkTLBacSyTheoKhoa.Location = New System.Drawing.Point(197, 5)
        Me.chkTLBacSyTheoKhoa.Name = "chkTLBacSyTheoKhoa"
        Me.chkTLBacSyTheoKhoa.Size = New System.Drawing.Size(136, 20)
        Me.chkTLBacSyTheoKhoa.TabIndex = 1
        Me.chkTLBacSyTheoKhoa.TabStop = False
        Me.chkTLBacSyTheoKhoa.Text = "Bác sỹ theo khoa?"
        Me.chkTLBacSyTheoKhoa.UseVisualStyleBackColor = True
        '
        'chkTLTyLeThuocTheoBenh
        '
        Me.chkTLTyLeThuocTheoBenh.AutoSize = True
        Me.chkTLTyLeThuocTheoBenh.CheckedNumber = 0
        Me.chkTLTyLeThuocTheoBenh.Location = New System.Drawing.Point(197, 25)
        Me.chkTLTyLeThuocTheoBenh.Name = "chkTLTyLeThuocTheoBenh"
        Me.chkTLTyLeThuocTheoBenh.Size = New System.Drawing.Size(160, 20)
        Me.chkTLTyLeThuocTheoBenh.TabIndex = 3
        Me.chkTLTyLeThuocTheoBenh.TabStop = False
        Me.chkTLTyLeThuocTheoBenh.Text = "Tỷ lệ thuốc theo bệnh?"
        Me.chkTLTyLeThuocTheoBenh.UseVisualStyleBackColor = True
        '
        'chkTLBoSung
        '
        Me.chkTLBoSung.AutoSize = True
        Me.chkTLBoSung.CheckedNumber = 0
        Me.chkTLBoSung.Location = New System.Drawing.Point(7, 45)
        Me.chkTLBoSung.Name = "chkTLBoSung"
        Me.chkTLBoSung.Size = New System.Drawing.Size(131, 20)
        Me.chkTLBoSung.TabIndex = 0
        Me.chkTLBoSung.TabStop = False
        Me.chkTLBoSung.Text = "Mặc định bổ sung"
        Me.oToolTip.SetToolTip(Me.chkTLBoSung, "Giá trị mặc định bổ sung khi thêm mới")
        Me.chkTLBoSung.UseVisualStyleBackColor = True
        '
        'cboTLNguonThuoc
        '
        Me.cboTLNguonThuoc.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTLNguonThuoc.FormattingEnabled = True
        Me.cboTLNguonThuoc.Location = New System.Drawing.Point(109, 67)
        Me.cboTLNguonThuoc.Name = "cboTLNguonThuoc"
        Me.cboTLNguonThuoc.Size = New System.Drawing.Size(200, 24)
        Me.cboTLNguonThuoc.TabIndex = 5
        '
        'lblTLNguonThuoc
        '
        Me.lblTLNguonThuoc.AutoSize = True
        Me.lblTLNguonThuoc.Location = New System.Drawing.Point(7, 71)
        Me.lblTLNguonThuoc.Name = "lblTLNguonThuoc"
        Me.lblTLNguonThuoc.Size = New System.Drawing.Size(85, 16)
        Me.lblTLNguonThuoc.TabIndex = 4
        Me.lblTLNguonThuoc.Text = "Nguồn thuốc:"
        '
        'chkTLNgayTDDTTheoNgayYL
        '
        Me.chkTLNgayTDDTTheoNgayYL.AutoSize = True
        Me.chkTLNgayTDDTTheoNgayYL.CheckedNumber = 0
        Me.chkTLNgayTDDTTheoNgayYL.Location = New System.Drawing.Point(7, 25)
        Me.chkTLNgayTDDTTheoNgayYL.Name = "chkTLNgayTDDTTheoNgayYL"
        Me.chkTLNgayTDDTTheoNgayYL.Size = New System.Drawing.Size(173, 20)
        Me.chkTLNgayTDDTTheoNgayYL.TabIndex = 2
        Me.chkTLNgayTDDTTheoNgayYL.TabStop = False
        Me.chkTLNgayTDDTTheoNgayYL.Text = "Ngày TDĐT theo y lệnh?"
        Me.oToolTip.SetToolTip(Me.chkTLNgayTDDTTheoNgayYL, "Ngày lọc theo dõi điều trị theo ngày y lệnh?")
        Me.chkTLNgayTDDTTheoNgayYL.UseVisualStyleBackColor = True
        '
        'chkTLTimHoatChatDongThoi
        '
        Me.chkTLTimHoatChatDongThoi.AutoSize = True
        Me.chkTLTimHoatChatDongThoi.Checked = True
        Me.chkTLTimHoatChatDongThoi.CheckedNumber = 1
        Me.chkTLTimHoatChatDongThoi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTLTimHoatChatDongThoi.Location = New System.Drawing.Point(7, 5)
        Me.chkTLTimHoatChatDongThoi.Name = "chkTLTimHoatChatDongThoi"
        Me.chkTLTimHoatChatDongThoi.Size = New System.Drawing.Size(171, 20)
        Me.chkTLTimHoatChatDongThoi.TabIndex = 0
        Me.chkTLTimHoatChatDongThoi.TabStop = False
        Me.chkTLTimHoatChatDongThoi.Text = "Tìm hoạt chất đồng thời?"
        Me.chkTLTimHoatChatDongThoi.UseVisualStyleBackColor = True
        '
        'btnInChiPhi
        '
        Me.btnInChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'btnInChiPhi.CheckInLuon
        '
        Me.btnInChiPhi.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInChiPhi.CheckInLuon.AutoSize = True
        Me.btnInChiPhi.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnInChiPhi.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInChiPhi.CheckInLuon.Name = "ChkInLuon"
        Me.btnInChiPhi.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInChiPhi.CheckInLuon.TabIndex = 0
        Me.btnInChiPhi.CheckInLuon.Text = "In &luôn"
        Me.btnInChiPhi.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInChiPhi.CheckMacDinh
        '
        Me.btnInChiPhi.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInChiPhi.CheckMacDinh.AutoSize = True
        Me.btnInChiPhi.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnInChiPhi.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInChiPhi.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInChiPhi.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInChiPhi.CheckMacDinh.TabIndex = 0
        Me.btnInChiPhi.CheckMacDinh.Text = "&Mặc định"
        Me.btnInChiPhi.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInChiPhi.chkInLuon = Me.btnInChiPhi.CheckInLuon
        '
        'btnInChiPhi.ExPanel
        '
        Me.btnInChiPhi.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInChiPhi.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInChiPhi.ExPanel.Location = New System.Drawing.Point(832, 399)
        Me.btnInChiPhi.ExPanel.Name = "ExPanel"
        Me.btnInChiPhi.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInChiPhi.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInChiPhi.ExPanel.TabIndex = 0
        Me.btnInChiPhi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInChiPhi.FlowPanelCheck
        '
        Me.btnInChiPhi.FlowPanelCheck.AutoSize = True
        Me.btnInChiPhi.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInChiPhi.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInChiPhi.FlowPanelCheck.Location = New System.Drawing.Point(150, 0)
        Me.btnInChiPhi.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInChiPhi.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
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
        Me.btnInChiPhi.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnInChiPhi.FlowPanelSettings.TabIndex = 0
        Me.btnInChiPhi.FlowPanelSettings.WrapContents = False
        Me.btnInChiPhi.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnInChiPhi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInChiPhi.KeyMauIn = "InChiPhi"
        Me.btnInChiPhi.KeyMIni = ""
        '
        'btnInChiPhi.LinkLeGiay
        '
        Me.btnInChiPhi.LinkLeGiay.AutoSize = True
        Me.btnInChiPhi.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInChiPhi.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInChiPhi.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInChiPhi.LinkLeGiay.TabIndex = 0
        Me.btnInChiPhi.LinkLeGiay.TabStop = True
        Me.btnInChiPhi.LinkLeGiay.Text = "LG"
        '
        'btnInChiPhi.LinkLichSu
        '
        Me.btnInChiPhi.LinkLichSu.AutoSize = True
        Me.btnInChiPhi.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInChiPhi.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
        Me.InitializeComponentPart5()
        Me.InitializeComponentPart6()
        Me.InitializeComponentPart7()
    End Sub

End Class
