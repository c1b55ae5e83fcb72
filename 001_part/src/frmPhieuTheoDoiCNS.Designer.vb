Partial Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnQuariMex = New System.Windows.Forms.Button()
        Me.btnDiUng = New LrSystemCore.ExPanelSplitButton()
        Me.btnLayQU = New System.Windows.Forms.Button()
        Me.btnTienIchQU = New System.Windows.Forms.Button()
        Me.txtquyuoc = New LrSystemCore.MultiSelect()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.btnLuuDiUng = New System.Windows.Forms.Button()
        Me.txtNoiDungDiUng = New LrSystemCore.uc_NhapNhieuDong()
        Me.chkDiUng = New System.Windows.Forms.CheckBox()
        Me.btnChanDoanDD = New System.Windows.Forms.Button()
        Me.btnChiSoVVRV = New System.Windows.Forms.Button()
        Me.btnSaoChep = New LrSystemCore.ExPanelSplitButton()
        Me.lblSCGio = New System.Windows.Forms.Label()
        Me.txtSCGio = New LrSystemCore.uc_NgayGio()
        Me.lblSCSoNgay = New System.Windows.Forms.Label()
        Me.txtSCSoNgay = New LrSystemCore.LrTextNumeric()
        Me.btnSCSaoChep = New System.Windows.Forms.Button()
        Me.dgvSCNgay = New System.Windows.Forms.DataGridView()
        Me.dgvcSCChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvcSCThu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcSCNgay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtSCDenNgay = New LrSystemCore.uc_NgayGio()
        Me.txtSCTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblSCDenNgay = New System.Windows.Forms.Label()
        Me.lblSCTuNgay = New System.Windows.Forms.Label()
        Me.lblTieuDe = New System.Windows.Forms.Label()
        Me.btnTaiLai = New System.Windows.Forms.Button()
        Me.lblTrang = New System.Windows.Forms.Label()
        Me.btnSau = New System.Windows.Forms.Button()
        Me.btnTruoc = New System.Windows.Forms.Button()
        Me.btnInPhieu = New LrSystemCore.ExPanelSplitButton()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtIPToSo = New System.Windows.Forms.TextBox()
        Me.chkIPXuatBenhAn = New LrSystemCore.LrCheckBox()
        Me.chkIPInDienGiaiBenh = New LrSystemCore.LrCheckBox()
        Me.chkIPInMaBenh = New LrSystemCore.LrCheckBox()
        Me.chkIPInTatCaKhoa = New LrSystemCore.LrCheckBox()
        Me.chkIPInGopMau = New LrSystemCore.LrCheckBox()
        Me.chkIPInTatCaTrang = New LrSystemCore.LrCheckBox()
        Me.btnThietLap = New LrSystemCore.ExPanelSplitButton()
        Me.btnTLDMCS = New System.Windows.Forms.Button()
        Me.btnTLQU = New System.Windows.Forms.Button()
        Me.btnTLDMTD = New System.Windows.Forms.Button()
        Me.lblTLTenC11DV = New System.Windows.Forms.Label()
        Me.txtTLTenC11DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC11 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC11 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC10DV = New System.Windows.Forms.Label()
        Me.txtTLTenC10DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC10 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC10 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC19DV = New System.Windows.Forms.Label()
        Me.txtTLTenC19DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC19 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC19 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC18DV = New System.Windows.Forms.Label()
        Me.txtTLTenC18DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC18 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC18 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC17DV = New System.Windows.Forms.Label()
        Me.txtTLTenC17DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC17 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC17 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC16DV = New System.Windows.Forms.Label()
        Me.txtTLTenC16DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC16 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC16 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC15DV = New System.Windows.Forms.Label()
        Me.txtTLTenC15DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC15 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC15 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC14DV = New System.Windows.Forms.Label()
        Me.txtTLTenC14DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC14 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC14 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC13DV = New System.Windows.Forms.Label()
        Me.txtTLTenC13DV = New System.Windows.Forms.TextBox()
        Me.lblTLTenC12DV = New System.Windows.Forms.Label()
        Me.txtTLTenC12DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC13 = New System.Windows.Forms.TextBox()
        Me.txtTLTenC12 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC13 = New LrSystemCore.LrCheckBox()
        Me.chkTLTenC12 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC9DV = New System.Windows.Forms.Label()
        Me.txtTLTenC9DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC9 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC9 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC8DV = New System.Windows.Forms.Label()
        Me.txtTLTenC8DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC8 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC8 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC7DV = New System.Windows.Forms.Label()
        Me.txtTLTenC7DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC7 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC7 = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC6DV = New System.Windows.Forms.Label()
        Me.txtTLTenC6DV = New System.Windows.Forms.TextBox()
        Me.txtTLTenC6 = New System.Windows.Forms.TextBox()
        Me.chkTLTenC6 = New LrSystemCore.LrCheckBox()
        Me.lblTLGhiChu = New System.Windows.Forms.Label()
        Me.chkTLHienGhiChu = New LrSystemCore.LrCheckBox()
        Me.pnThietLap1 = New System.Windows.Forms.Panel()
        Me.chkTLAnMaQuyUoc = New LrSystemCore.LrCheckBox()
        Me.chkHienHoTenDD = New LrSystemCore.LrCheckBox()
        Me.chkHienNhapTruXuat = New LrSystemCore.LrCheckBox()
        Me.chkTLHienCanThiepDDCS1 = New LrSystemCore.LrCheckBox()
        Me.chkTLHienNhomBGCS1 = New LrSystemCore.LrCheckBox()
        Me.chkTLInCDTrangIn = New LrSystemCore.LrCheckBox()
        Me.chkTLAnQuyUoc = New LrSystemCore.LrCheckBox()
        Me.lableCaoCD = New System.Windows.Forms.Label()
        Me.txtTLCaoDongCD = New LrSystemCore.LrTextNumeric()
        Me.chkTLAnTabQuyUoc = New LrSystemCore.LrCheckBox()
        Me.chkTLAnTabKBGC = New LrSystemCore.LrCheckBox()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboTLMauHA = New System.Windows.Forms.ComboBox()
        Me.cboTLMauSPO2 = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.cboTLMauNhietDo = New System.Windows.Forms.ComboBox()
        Me.chkTLMauCS1CSDangBang = New LrSystemCore.LrCheckBox()
        Me.chkTLDDMoRong2 = New LrSystemCore.LrCheckBox()
        Me.chkTLDDMoRong1 = New LrSystemCore.LrCheckBox()
        Me.txtTLTenCDMoRong2 = New System.Windows.Forms.TextBox()
        Me.txtTLTenCDMoRong1 = New System.Windows.Forms.TextBox()
        Me.txtTLTenThucHienTV = New System.Windows.Forms.TextBox()
        Me.txtTLTenThucHienCS = New System.Windows.Forms.TextBox()
        Me.txtTLTenThucHienCLS = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTLTenThucHienCD = New System.Windows.Forms.TextBox()
        Me.chkTLInDamCS1 = New LrSystemCore.LrCheckBox()
        Me.chkTLHienNgayHTMT = New LrSystemCore.LrCheckBox()
        Me.chkTLLocDung = New LrSystemCore.LrCheckBox()
        Me.chkTLInTheoMauIn = New LrSystemCore.LrCheckBox()
        Me.chkTLSDDMPhanCap = New LrSystemCore.LrCheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.txtTLRongCDDDCS23 = New LrSystemCore.LrTextNumeric()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtTLRongGCCS23 = New LrSystemCore.LrTextNumeric()
        Me.chkTLAn3in1 = New LrSystemCore.LrCheckBox()
        Me.chkTLAnTabHanhDong = New LrSystemCore.LrCheckBox()
        Me.chkTLHienNgayCDDD = New LrSystemCore.LrCheckBox()
        Me.chkTLBoInGC = New LrSystemCore.LrCheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtTLAnMau = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTLSoCotMau23 = New LrSystemCore.LrTextNumeric()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtTLSoCotA3 = New LrSystemCore.LrTextNumeric()
        Me.lblTLNhietDoTD = New System.Windows.Forms.Label()
        Me.lblTLMachTD = New System.Windows.Forms.Label()
        Me.lblTLSPO2TD = New System.Windows.Forms.Label()
        Me.lblTLHuyetApTD = New System.Windows.Forms.Label()
        Me.lblTLSPO2 = New System.Windows.Forms.Label()
        Me.lblTLHuyetAp = New System.Windows.Forms.Label()
        Me.chkTLInDamDuoi37 = New LrSystemCore.LrCheckBox()
        Me.lblTLGiaSo = New System.Windows.Forms.Label()
        Me.txtTLGiaSo = New LrSystemCore.LrTextNumeric()
        Me.chkTLBatBuocNhapChiSo = New LrSystemCore.LrCheckBox()
        Me.lblTLSoDongThem = New System.Windows.Forms.Label()
        Me.txtTLSoDongThem = New LrSystemCore.LrTextNumeric()
        Me.lblTLSoCot = New System.Windows.Forms.Label()
        Me.lblTLCaoDong = New System.Windows.Forms.Label()
        Me.chkTLDinhDangSo = New LrSystemCore.LrCheckBox()
        Me.txtTLCaoDong = New LrSystemCore.LrTextNumeric()
        Me.txtTLCoChu = New LrSystemCore.LrTextNumeric()
        Me.lblTLNhietDoDV = New System.Windows.Forms.Label()
        Me.lblTLCoChu = New System.Windows.Forms.Label()
        Me.lblTLMachDV = New System.Windows.Forms.Label()
        Me.txtTLCachTren = New LrSystemCore.LrTextNumeric()
        Me.txtTLNhietDo = New System.Windows.Forms.TextBox()
        Me.lblTLCachTren = New System.Windows.Forms.Label()
        Me.txtTLMach = New System.Windows.Forms.TextBox()
        Me.lblTLNhietDo = New System.Windows.Forms.Label()
        Me.lblTLMauMach = New System.Windows.Forms.Label()
        Me.lblTLMach = New System.Windows.Forms.Label()
        Me.cboTLMauMach = New System.Windows.Forms.ComboBox()
        Me.txtTLSoCot = New LrSystemCore.LrTextNumeric()
        Me.chkTLCanDuoi = New LrSystemCore.LrCheckBox()
        Me.chkTLInTenDieuDuong = New LrSystemCore.LrCheckBox()
        Me.chkTLNgatMach = New LrSystemCore.LrCheckBox()
        Me.btnTLLuu = New System.Windows.Forms.Button()
        Me.chkTLLayGiaTriCu = New LrSystemCore.LrCheckBox()
        Me.lblTLTenC5DV = New System.Windows.Forms.Label()
        Me.txtTLTenC5DV = New System.Windows.Forms.TextBox()
        Me.lblTLTenC4DV = New System.Windows.Forms.Label()
        Me.txtTLTenC4DV = New System.Windows.Forms.TextBox()
        Me.lblTLTheoDoiChamSoc = New System.Windows.Forms.Label()
        Me.lblTLDieuDuong2 = New System.Windows.Forms.Label()
        Me.lblTLThucHienYLenh2 = New System.Windows.Forms.Label()
        Me.lblTLThucHienYLenh1 = New System.Windows.Forms.Label()
        Me.lblTLYThuc = New System.Windows.Forms.Label()
        Me.lblTLKyTen = New System.Windows.Forms.Label()
        Me.txtTLTenC5 = New System.Windows.Forms.TextBox()
        Me.lblTLDieuDuong = New System.Windows.Forms.Label()
        Me.txtTLTenC4 = New System.Windows.Forms.TextBox()
        Me.lblTLNgayThang = New System.Windows.Forms.Label()
        Me.chkTLTenC5 = New LrSystemCore.LrCheckBox()
        Me.chkTLTenC4 = New LrSystemCore.LrCheckBox()
        Me.lblTLDauHieuSinhTon2 = New System.Windows.Forms.Label()
        Me.lblTLDauHieuSinhTon1 = New System.Windows.Forms.Label()
        Me.lblTLGio = New System.Windows.Forms.Label()
        Me.lblKeNgang2 = New System.Windows.Forms.Label()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.cboTLMauIn = New System.Windows.Forms.ComboBox()
        Me.lblTLMauIn = New System.Windows.Forms.Label()
        Me.lblTrangThai = New LrSystemCore.uc_DenLed()
        Me.pnNhapLieu = New System.Windows.Forms.Panel()
        Me.ptbThuongQuy = New System.Windows.Forms.PictureBox()
        Me.cboThuongQuy = New LrSystemCore.LrComboBox()
        Me.tabNhapLieu = New System.Windows.Forms.TabControl()
        Me.tpChiSo = New System.Windows.Forms.TabPage()
        Me.txtBMI = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblbmi = New LrSystemCore.uc_DauNhac()
        Me.lblchieucao = New LrSystemCore.uc_DauNhac()
        Me.txtChieuCao = New LrSystemCore.LrTextNumeric()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblSPO2 = New LrSystemCore.uc_DauNhac()
        Me.txtSPO2 = New LrSystemCore.LrTextNumeric()
        Me.txtMach = New System.Windows.Forms.TextBox()
        Me.lblNhipTho = New LrSystemCore.uc_DauNhac()
        Me.txtBoHuyetAp = New System.Windows.Forms.TextBox()
        Me.txtNhipTho = New System.Windows.Forms.TextBox()
        Me.lblBoHuyetAp = New LrSystemCore.uc_DauNhac()
        Me.lblNhietDoDV = New System.Windows.Forms.Label()
        Me.lblC4 = New LrSystemCore.uc_DauNhac()
        Me.lblCanNang = New LrSystemCore.uc_DauNhac()
        Me.lblHuyetAp = New LrSystemCore.uc_DauNhac()
        Me.lblC5 = New LrSystemCore.uc_DauNhac()
        Me.txtHuyetAp = New System.Windows.Forms.TextBox()
        Me.lblHuyetApDV = New System.Windows.Forms.Label()
        Me.lblMachDV = New System.Windows.Forms.Label()
        Me.lblNhipThoDV = New System.Windows.Forms.Label()
        Me.txtCanNang = New LrSystemCore.LrTextNumeric()
        Me.lblNhietDo = New LrSystemCore.uc_DauNhac()
        Me.txtC5 = New System.Windows.Forms.TextBox()
        Me.txtNhietDo = New LrSystemCore.LrTextBox()
        Me.txtC4 = New System.Windows.Forms.TextBox()
        Me.lblCanNangDV = New System.Windows.Forms.Label()
        Me.lblMach = New LrSystemCore.uc_DauNhac()
        Me.tp3in1 = New System.Windows.Forms.TabPage()
        Me.lblC6 = New LrSystemCore.uc_DauNhac()
        Me.lblC7 = New LrSystemCore.uc_DauNhac()
        Me.txtC7 = New System.Windows.Forms.TextBox()
        Me.txtC6 = New System.Windows.Forms.TextBox()
        Me.lblC8 = New LrSystemCore.uc_DauNhac()
        Me.txtC8 = New System.Windows.Forms.TextBox()
        Me.lblC9 = New LrSystemCore.uc_DauNhac()
        Me.txtC9 = New System.Windows.Forms.TextBox()
        Me.lblC18 = New LrSystemCore.uc_DauNhac()
        Me.lblC19 = New LrSystemCore.uc_DauNhac()
        Me.txtC19 = New System.Windows.Forms.TextBox()
        Me.txtC18 = New System.Windows.Forms.TextBox()
        Me.lblC16 = New LrSystemCore.uc_DauNhac()
        Me.lblC17 = New LrSystemCore.uc_DauNhac()
        Me.txtC17 = New System.Windows.Forms.TextBox()
        Me.txtC16 = New System.Windows.Forms.TextBox()
        Me.lblC14 = New LrSystemCore.uc_DauNhac()
        Me.lblC15 = New LrSystemCore.uc_DauNhac()
        Me.txtC15 = New System.Windows.Forms.TextBox()
        Me.txtC14 = New System.Windows.Forms.TextBox()
        Me.lblC12 = New LrSystemCore.uc_DauNhac()
        Me.lblC13 = New LrSystemCore.uc_DauNhac()
        Me.txtC13 = New System.Windows.Forms.TextBox()
        Me.txtC12 = New System.Windows.Forms.TextBox()
        Me.lblC10 = New LrSystemCore.uc_DauNhac()
        Me.lblC11 = New LrSystemCore.uc_DauNhac()
        Me.txtC11 = New System.Windows.Forms.TextBox()
        Me.txtC10 = New System.Windows.Forms.TextBox()
        Me.tpTheoDoi = New System.Windows.Forms.TabPage()
        Me.ptbXoaTD = New System.Windows.Forms.PictureBox()
        Me.dgvTD = New LrSystemCore.LrDataGridView()
        Me.tpChamSoc = New System.Windows.Forms.TabPage()
        Me.pnAnQY4 = New System.Windows.Forms.Panel()
        Me.txtcanthiepdd2 = New System.Windows.Forms.TextBox()
        Me.Uc_DauNhac6 = New LrSystemCore.uc_DauNhac()
        Me.txtcanthiepdd1 = New System.Windows.Forms.TextBox()
        Me.Uc_DauNhac7 = New LrSystemCore.uc_DauNhac()
        Me.txtnhandinh = New System.Windows.Forms.TextBox()
        Me.lblNhanDinh = New LrSystemCore.uc_DauNhac()
        Me.txtTuVan = New System.Windows.Forms.TextBox()
        Me.lblNhuCauTuVan = New LrSystemCore.uc_DauNhac()
        Me.txtNiemMac = New System.Windows.Forms.TextBox()
        Me.lblNiemMac = New LrSystemCore.uc_DauNhac()
        Me.txtCheDoAn = New System.Windows.Forms.TextBox()
        Me.txtYThuc = New System.Windows.Forms.TextBox()
        Me.lblYThucDV = New System.Windows.Forms.Label()
        Me.chkGiaoDuc = New LrSystemCore.LrCheckBox()
        Me.chkNoiQuy = New LrSystemCore.LrCheckBox()
        Me.lblCheDoAn = New LrSystemCore.uc_DauNhac()
        Me.chkVeSinh = New LrSystemCore.LrCheckBox()
        Me.chkXetNghiem = New LrSystemCore.LrCheckBox()
        Me.chkBoSung = New LrSystemCore.LrCheckBox()
        Me.chkThuongQuy = New LrSystemCore.LrCheckBox()
        Me.lblYThuc = New LrSystemCore.uc_DauNhac()
        Me.txtPhanCap = New LrSystemCore.LrTextBox()
        Me.txtbangiao = New System.Windows.Forms.TextBox()
        Me.txttuvangdsk = New System.Windows.Forms.TextBox()
        Me.Uc_DauNhac4 = New LrSystemCore.uc_DauNhac()
        Me.Uc_DauNhac5 = New LrSystemCore.uc_DauNhac()
        Me.txtthuchiencls = New System.Windows.Forms.TextBox()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.Uc_DauNhac3 = New LrSystemCore.uc_DauNhac()
        Me.lblGhiChu = New LrSystemCore.uc_DauNhac()
        Me.txtthuchienthuoc = New System.Windows.Forms.TextBox()
        Me.Uc_DauNhac2 = New LrSystemCore.uc_DauNhac()
        Me.txtxoaytro = New System.Windows.Forms.TextBox()
        Me.Uc_DauNhac1 = New LrSystemCore.uc_DauNhac()
        Me.txtchamsocdieuduong = New System.Windows.Forms.TextBox()
        Me.lblChamSocDD = New LrSystemCore.uc_DauNhac()
        Me.lblPhanCap = New LrSystemCore.uc_DauNhac()
        Me.tpGhiChu = New System.Windows.Forms.TabPage()
        Me.ptbXoaGC = New System.Windows.Forms.PictureBox()
        Me.dgvGC = New LrSystemCore.LrDataGridView()
        Me.tpHanhDong = New System.Windows.Forms.TabPage()
        Me.ptbXoaHD = New System.Windows.Forms.PictureBox()
        Me.dgvHD = New LrSystemCore.LrDataGridView()
        Me.tpKhaiBaoHD = New System.Windows.Forms.TabPage()
        Me.ptbXoaKBHD = New System.Windows.Forms.PictureBox()
        Me.dgvKhaiBaoHD = New LrSystemCore.LrDataGridView()
        Me.tpQuyUoc = New System.Windows.Forms.TabPage()
        Me.pnQuyUocRieng = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtnoidungquyuoc = New LrSystemCore.uc_NhapNhieuDong()
        Me.btnXoaQU = New System.Windows.Forms.Button()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.btnLuuQU = New System.Windows.Forms.Button()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.dtgQuyUoc = New LrSystemCore.LrDataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnLayChiSo = New System.Windows.Forms.Button()
        Me.txtMaNV = New LrSystemCore.LrTextBox()
        Me.lblMaNV = New LrSystemCore.uc_DauNhac()
        Me.lblKeNgang1 = New System.Windows.Forms.Label()
        Me.txtNgay = New LrSystemCore.uc_NgayGio()
        Me.ptbKySo = New System.Windows.Forms.PictureBox()
        Me.lblNgay = New LrSystemCore.uc_DauNhac()
        Me.pnNoiDung = New System.Windows.Forms.Panel()
        Me.pnHienThi = New System.Windows.Forms.Panel()
        Me.picView = New System.Windows.Forms.PictureBox()
        Me.pnTheoDoi = New System.Windows.Forms.Panel()
        Me.dgvDS = New LrSystemCore.LrDataGridView()
        Me.pnTieuDe = New System.Windows.Forms.Panel()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblAiLam = New LrSystemCore.LrLinkLabel()
        Me.lblKeDoc = New System.Windows.Forms.Label()
        Me.oToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ucHC = New LrHelperCore.uc_HanhChinh()
        Me.pnNutBam.SuspendLayout()
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnDiUng, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnSaoChep, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.dgvSCNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnThietLap, System.Windows.Forms.Control).SuspendLayout()
        Me.pnThietLap1.SuspendLayout()
        Me.pnNhapLieu.SuspendLayout()
        CType(Me.ptbThuongQuy, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNhapLieu.SuspendLayout()
        Me.tpChiSo.SuspendLayout()
        Me.tp3in1.SuspendLayout()
        Me.tpTheoDoi.SuspendLayout()
        CType(Me.ptbXoaTD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpChamSoc.SuspendLayout()
        Me.pnAnQY4.SuspendLayout()
        Me.tpGhiChu.SuspendLayout()
        CType(Me.ptbXoaGC, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvGC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpHanhDong.SuspendLayout()
        CType(Me.ptbXoaHD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvHD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpKhaiBaoHD.SuspendLayout()
        CType(Me.ptbXoaKBHD, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvKhaiBaoHD, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpQuyUoc.SuspendLayout()
        Me.pnQuyUocRieng.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dtgQuyUoc, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbKySo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnNoiDung.SuspendLayout()
        Me.pnHienThi.SuspendLayout()
        CType(Me.picView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTheoDoi.SuspendLayout()
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTieuDe.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnQuariMex)
        Me.pnNutBam.Controls.Add(Me.btnDiUng)
        Me.pnNutBam.Controls.Add(Me.btnChanDoanDD)
        Me.pnNutBam.Controls.Add(Me.btnChiSoVVRV)
        Me.pnNutBam.Controls.Add(Me.btnSaoChep)
        Me.pnNutBam.Controls.Add(Me.lblTieuDe)
        Me.pnNutBam.Controls.Add(Me.btnTaiLai)
        Me.pnNutBam.Controls.Add(Me.lblTrang)
        Me.pnNutBam.Controls.Add(Me.btnSau)
        Me.pnNutBam.Controls.Add(Me.btnTruoc)
        Me.pnNutBam.Controls.Add(Me.btnInPhieu)
        Me.pnNutBam.Controls.Add(Me.btnThietLap)
        Me.pnNutBam.Controls.Add(Me.lblKeNgang2)
        Me.pnNutBam.Controls.Add(Me.btnThem)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.btnSua)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 621)
        Me.pnNutBam.Margin = New System.Windows.Forms.Padding(4)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(1254, 40)
        Me.pnNutBam.TabIndex = 2
        '
        'btnQuariMex
        '
        Me.btnQuariMex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnQuariMex.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnQuariMex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnQuariMex.Image = Global.My.Resources.Resources.DanhMuc
        Me.btnQuariMex.Location = New System.Drawing.Point(338, 5)
        Me.btnQuariMex.Name = "btnQuariMex"
        Me.btnQuariMex.Size = New System.Drawing.Size(32, 30)
        Me.btnQuariMex.TabIndex = 30
        Me.btnQuariMex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQuariMex.UseVisualStyleBackColor = True
        Me.btnQuariMex.Visible = False
        '
        'btnDiUng
        '
        Me.btnDiUng.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.btnLayQU)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.btnTienIchQU)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtquyuoc)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.Label3)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.btnLuuDiUng)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtNoiDungDiUng)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkDiUng)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(374, 491)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(467, 135)
        CType(Me.btnDiUng.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        Me.btnDiUng.ExPanelSize = New System.Drawing.Size(467, 135)
        Me.btnDiUng.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        CType(Me.btnDiUng, System.Windows.Forms.Control).Location = New System.Drawing.Point(374, 5)
        CType(Me.btnDiUng, System.Windows.Forms.Control).Margin = New System.Windows.Forms.Padding(1)
        CType(Me.btnDiUng, System.Windows.Forms.Control).Name = "btnDiUng"
        Me.btnDiUng.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDiUng.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnDiUng, System.Windows.Forms.Control).Size = New System.Drawing.Size(34, 30)
        Me.btnDiUng.SplitButtonFill = True
        Me.btnDiUng.SplitImage = Global.My.Resources.Resources.BatThuong
        CType(Me.btnDiUng, System.Windows.Forms.Control).TabIndex = 29
        CType(Me.btnDiUng, System.Windows.Forms.ButtonBase).Text = "    "
        Me.btnDiUng.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnDiUng, "Khai báo dị ứng")
        '
        'btnLayQU
        '
        Me.btnLayQU.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLayQU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLayQU.Image = Global.My.Resources.Resources.magic1
        Me.btnLayQU.Location = New System.Drawing.Point(441, 80)
        Me.btnLayQU.Name = "btnLayQU"
        Me.btnLayQU.Size = New System.Drawing.Size(22, 22)
        Me.btnLayQU.TabIndex = 6
        Me.btnLayQU.TabStop = False
        Me.btnLayQU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnLayQU, "- Click để lấy nội dung quy ước mặc định" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Ctrl + Click để thiết lập")
        Me.btnLayQU.UseVisualStyleBackColor = True
        '
        'btnTienIchQU
        '
        Me.btnTienIchQU.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTienIchQU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTienIchQU.Image = Global.My.Resources.Resources.magic
        Me.btnTienIchQU.Location = New System.Drawing.Point(40, 80)
        Me.btnTienIchQU.Name = "btnTienIchQU"
        Me.btnTienIchQU.Size = New System.Drawing.Size(22, 22)
        Me.btnTienIchQU.TabIndex = 5
        Me.btnTienIchQU.TabStop = False
        Me.btnTienIchQU.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnTienIchQU, "- Click để lấy nội dung quy ước mặc định" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "- Ctrl + Click để thiết lập")
        Me.btnTienIchQU.UseVisualStyleBackColor = True
        '
        'txtquyuoc
        '
        Me.txtquyuoc.CodeColumnWidth = 60
        Me.txtquyuoc.CodeMember = "maquyuoc"
        Me.txtquyuoc.DisplayMember = "tenquyuoc"
        Me.txtquyuoc.ExCodeMember = "30"
        Me.txtquyuoc.GridSearchTargetColums = ""
        Me.txtquyuoc.Location = New System.Drawing.Point(76, 80)
        Me.txtquyuoc.Name = "txtquyuoc"
        Me.txtquyuoc.RowFilter = "jaldetro = 0"
        Me.txtquyuoc.Size = New System.Drawing.Size(364, 22)
        Me.txtquyuoc.TabIndex = 4
        Me.txtquyuoc.Text = "Không chọn"
        Me.txtquyuoc.ValueMember = "idmaquyuoc"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(111, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Nội dung quy ước"
        '
        'btnLuuDiUng
        '
        Me.btnLuuDiUng.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuuDiUng.Image = Global.My.Resources.Resources.Luu
        Me.btnLuuDiUng.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuuDiUng.Location = New System.Drawing.Point(383, 106)
        Me.btnLuuDiUng.Name = "btnLuuDiUng"
        Me.btnLuuDiUng.Size = New System.Drawing.Size(61, 25)
        Me.btnLuuDiUng.TabIndex = 2
        Me.btnLuuDiUng.Text = "Lưu"
        Me.btnLuuDiUng.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuuDiUng.UseVisualStyleBackColor = True
        '
        'txtNoiDungDiUng
        '
        Me.txtNoiDungDiUng.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNoiDungDiUng.Location = New System.Drawing.Point(76, 4)
        Me.txtNoiDungDiUng.LrCaoDau = 47
        Me.txtNoiDungDiUng.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNoiDungDiUng.Name = "txtNoiDungDiUng"
        Me.txtNoiDungDiUng.Size = New System.Drawing.Size(387, 47)
        Me.txtNoiDungDiUng.TabIndex = 1
        '
        'chkDiUng
        '
        Me.chkDiUng.AutoSize = True
        Me.chkDiUng.Location = New System.Drawing.Point(9, 5)
        Me.chkDiUng.Name = "chkDiUng"
        Me.chkDiUng.Size = New System.Drawing.Size(64, 20)
        Me.chkDiUng.TabIndex = 0
        Me.chkDiUng.Text = "Dị ứng"
        Me.chkDiUng.UseVisualStyleBackColor = True
        '
        'btnChanDoanDD
        '
        Me.btnChanDoanDD.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChanDoanDD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChanDoanDD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChanDoanDD.Image = Global.My.Resources.Resources.ChoDuyet
        Me.btnChanDoanDD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChanDoanDD.Location = New System.Drawing.Point(412, 5)
        Me.btnChanDoanDD.Name = "btnChanDoanDD"
        Me.btnChanDoanDD.Size = New System.Drawing.Size(77, 30)
        Me.btnChanDoanDD.TabIndex = 14
        Me.btnChanDoanDD.Text = "CĐ ĐD"
        Me.btnChanDoanDD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnChanDoanDD, "Chẩn đoán điều dưỡng")
        Me.btnChanDoanDD.UseVisualStyleBackColor = True
        '
        'btnChiSoVVRV
        '
        Me.btnChiSoVVRV.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChiSoVVRV.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChiSoVVRV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChiSoVVRV.Image = Global.My.Resources.Resources.TheoDoi
        Me.btnChiSoVVRV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChiSoVVRV.Location = New System.Drawing.Point(493, 5)
        Me.btnChiSoVVRV.Name = "btnChiSoVVRV"
        Me.btnChiSoVVRV.Size = New System.Drawing.Size(120, 30)
        Me.btnChiSoVVRV.TabIndex = 6
        Me.btnChiSoVVRV.Text = "Chỉ số VV-RV"
        Me.btnChiSoVVRV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnChiSoVVRV, "Chỉ số sinh tồn vào viện-ra viện")
        Me.btnChiSoVVRV.UseVisualStyleBackColor = True
        '
        'btnSaoChep
        '
        '
        '
        '
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblSCGio)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtSCGio)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblSCSoNgay)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtSCSoNgay)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.btnSCSaoChep)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.dgvSCNgay)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtSCDenNgay)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtSCTuNgay)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblSCDenNgay)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblSCTuNgay)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(100, 372)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(195, 254)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).TabIndex = 4
        Me.btnSaoChep.ExPanelSize = New System.Drawing.Size(195, 254)
        CType(Me.btnSaoChep, System.Windows.Forms.ButtonBase).FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaoChep.Image = Global.My.Resources.Resources.Copy
        Me.btnSaoChep.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        CType(Me.btnSaoChep, System.Windows.Forms.Control).Location = New System.Drawing.Point(100, 5)
        CType(Me.btnSaoChep, System.Windows.Forms.Control).Name = "btnSaoChep"
        Me.btnSaoChep.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.PopupAutoClose = False
        Me.btnSaoChep.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnSaoChep, System.Windows.Forms.Control).Size = New System.Drawing.Size(95, 30)
        Me.btnSaoChep.SplitButtonMouseThrough = True
        Me.btnSaoChep.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnSaoChep.SplitWidth = 0
        CType(Me.btnSaoChep, System.Windows.Forms.Control).TabIndex = 1
        CType(Me.btnSaoChep, System.Windows.Forms.Control).TabStop = False
        CType(Me.btnSaoChep, System.Windows.Forms.ButtonBase).Text = "Sao chép"
        Me.btnSaoChep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaoChep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        CType(Me.btnSaoChep, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        '
        'lblSCGio
        '
        Me.lblSCGio.AutoSize = True
        Me.lblSCGio.Location = New System.Drawing.Point(100, 9)
        Me.lblSCGio.Name = "lblSCGio"
        Me.lblSCGio.Size = New System.Drawing.Size(31, 16)
        Me.lblSCGio.TabIndex = 2
        Me.lblSCGio.Text = "Giờ:"
        '
        'txtSCGio
        '
        Me.txtSCGio.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCGio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCGio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCGio.Location = New System.Drawing.Point(149, 6)
        Me.txtSCGio.LrHienChon = False
        Me.txtSCGio.LrKieuNhap = LrSystemCore.KieuNhapNgay.Gio
        Me.txtSCGio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCGio.Name = "txtSCGio"
        Me.txtSCGio.Size = New System.Drawing.Size(38, 22)
        Me.txtSCGio.TabIndex = 3
        Me.txtSCGio.Value = New Date(CType(0, Long))
        '
        'lblSCSoNgay
        '
        Me.lblSCSoNgay.AutoSize = True
        Me.lblSCSoNgay.Location = New System.Drawing.Point(7, 9)
        Me.lblSCSoNgay.Name = "lblSCSoNgay"
        Me.lblSCSoNgay.Size = New System.Drawing.Size(60, 16)
        Me.lblSCSoNgay.TabIndex = 0
        Me.lblSCSoNgay.Text = "Số ngày:"
        Me.oToolTip.SetToolTip(Me.lblSCSoNgay, "Số ngày sao chép y lệnh")
        '
        'txtSCSoNgay
        '
        Me.txtSCSoNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCSoNgay.Location = New System.Drawing.Point(72, 6)
        Me.txtSCSoNgay.LrDinhDangNhap = "###"
        Me.txtSCSoNgay.LrGiaTri = 3R
        Me.txtSCSoNgay.LrPhanCachNhom = " "
        Me.txtSCSoNgay.Name = "txtSCSoNgay"
        Me.txtSCSoNgay.Size = New System.Drawing.Size(22, 22)
        Me.txtSCSoNgay.TabIndex = 1
        Me.txtSCSoNgay.Text = "3"
        Me.txtSCSoNgay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnSCSaoChep
        '
        Me.btnSCSaoChep.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSCSaoChep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSCSaoChep.Location = New System.Drawing.Point(7, 219)
        Me.btnSCSaoChep.Name = "btnSCSaoChep"
        Me.btnSCSaoChep.Size = New System.Drawing.Size(76, 30)
        Me.btnSCSaoChep.TabIndex = 9
        Me.btnSCSaoChep.TabStop = False
        Me.btnSCSaoChep.Text = "Thực hiện"
        Me.btnSCSaoChep.UseVisualStyleBackColor = True
        '
        'dgvSCNgay
        '
        Me.dgvSCNgay.AllowUserToAddRows = False
        Me.dgvSCNgay.AllowUserToDeleteRows = False
        Me.dgvSCNgay.AllowUserToResizeColumns = False
        Me.dgvSCNgay.AllowUserToResizeRows = False
        Me.dgvSCNgay.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvSCNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvSCNgay.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSCNgay.ColumnHeadersVisible = False
        Me.dgvSCNgay.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcSCChon, Me.dgvcSCThu, Me.dgvcSCNgay})
        Me.dgvSCNgay.Location = New System.Drawing.Point(7, 81)
        Me.dgvSCNgay.Name = "dgvSCNgay"
        Me.dgvSCNgay.RowHeadersVisible = False
        Me.dgvSCNgay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvSCNgay.Size = New System.Drawing.Size(180, 132)
        Me.dgvSCNgay.TabIndex = 8
        '
        'dgvcSCChon
        '
        Me.dgvcSCChon.DataPropertyName = "chon"
        Me.dgvcSCChon.HeaderText = "Chọn"
        Me.dgvcSCChon.Name = "dgvcSCChon"
        Me.dgvcSCChon.Width = 30
        '
        'dgvcSCThu
        '
        Me.dgvcSCThu.DataPropertyName = "thu"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvcSCThu.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvcSCThu.HeaderText = "Thứ"
        Me.dgvcSCThu.Name = "dgvcSCThu"
        Me.dgvcSCThu.ReadOnly = True
        Me.dgvcSCThu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvcSCThu.Width = 40
        '
        'dgvcSCNgay
        '
        Me.dgvcSCNgay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcSCNgay.DataPropertyName = "ngay"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "dd/MM/yyyy"
        Me.dgvcSCNgay.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvcSCNgay.HeaderText = "Ngày"
        Me.dgvcSCNgay.Name = "dgvcSCNgay"
        Me.dgvcSCNgay.ReadOnly = True
        Me.dgvcSCNgay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtSCDenNgay
        '
        Me.txtSCDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCDenNgay.Location = New System.Drawing.Point(100, 55)
        Me.txtSCDenNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.Tuy_Thuoc_CauHinh
        Me.txtSCDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCDenNgay.Name = "txtSCDenNgay"
        Me.txtSCDenNgay.Size = New System.Drawing.Size(87, 22)
        Me.txtSCDenNgay.TabIndex = 7
        Me.txtSCDenNgay.Value = New Date(CType(0, Long))
        '
        'txtSCTuNgay
        '
        Me.txtSCTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCTuNgay.Location = New System.Drawing.Point(7, 55)
        Me.txtSCTuNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.Tuy_Thuoc_CauHinh
        Me.txtSCTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCTuNgay.Name = "txtSCTuNgay"
        Me.txtSCTuNgay.Size = New System.Drawing.Size(87, 22)
        Me.txtSCTuNgay.TabIndex = 5
        Me.txtSCTuNgay.Value = New Date(CType(0, Long))
        '
        'lblSCDenNgay
        '
        Me.lblSCDenNgay.AutoSize = True
        Me.lblSCDenNgay.Location = New System.Drawing.Point(100, 35)
        Me.lblSCDenNgay.Name = "lblSCDenNgay"
        Me.lblSCDenNgay.Size = New System.Drawing.Size(67, 16)
        Me.lblSCDenNgay.TabIndex = 6
        Me.lblSCDenNgay.Text = "Đến ngày:"
        '
        'lblSCTuNgay
        '
        Me.lblSCTuNgay.AutoSize = True
        Me.lblSCTuNgay.Location = New System.Drawing.Point(7, 35)
        Me.lblSCTuNgay.Name = "lblSCTuNgay"
        Me.lblSCTuNgay.Size = New System.Drawing.Size(59, 16)
        Me.lblSCTuNgay.TabIndex = 4
        Me.lblSCTuNgay.Text = "Từ ngày:"
        '
        'lblTieuDe
        '
        Me.lblTieuDe.AutoSize = True
        Me.lblTieuDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblTieuDe.Location = New System.Drawing.Point(255, 12)
        Me.lblTieuDe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTieuDe.Name = "lblTieuDe"
        Me.lblTieuDe.Size = New System.Drawing.Size(46, 17)
        Me.lblTieuDe.TabIndex = 4
        Me.lblTieuDe.Text = "Trang"
        '
        'btnTaiLai
        '
        Me.btnTaiLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
        Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTaiLai.Location = New System.Drawing.Point(613, 5)
        Me.btnTaiLai.Name = "btnTaiLai"
        Me.btnTaiLai.Size = New System.Drawing.Size(70, 30)
        Me.btnTaiLai.TabIndex = 7
        Me.btnTaiLai.Text = "Tải lại"
        Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTaiLai.UseVisualStyleBackColor = True
        '
        'lblTrang
        '
        Me.lblTrang.AutoSize = True
        Me.lblTrang.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblTrang.Location = New System.Drawing.Point(301, 12)
        Me.lblTrang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTrang.Name = "lblTrang"
        Me.lblTrang.Size = New System.Drawing.Size(28, 17)
        Me.lblTrang.TabIndex = 5
        Me.lblTrang.Text = "1/1"
        '
        'btnSau
        '
        Me.btnSau.BackgroundImage = Global.My.Resources.Resources.BtnNext
        Me.btnSau.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnSau.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSau.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSau.Location = New System.Drawing.Point(225, 5)
        Me.btnSau.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSau.Name = "btnSau"
        Me.btnSau.Size = New System.Drawing.Size(30, 30)
        Me.btnSau.TabIndex = 3
        Me.btnSau.TabStop = False
        Me.btnSau.UseVisualStyleBackColor = True
        '
        'btnTruoc
        '
        Me.btnTruoc.BackgroundImage = Global.My.Resources.Resources.BtnPrevious
        Me.btnTruoc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTruoc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTruoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTruoc.Location = New System.Drawing.Point(195, 5)
        Me.btnTruoc.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTruoc.Name = "btnTruoc"
        Me.btnTruoc.Size = New System.Drawing.Size(30, 30)
        Me.btnTruoc.TabIndex = 2
        Me.btnTruoc.TabStop = False
        Me.btnTruoc.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
        Me.btnInPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.Label8)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtIPToSo)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkIPXuatBenhAn)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkIPInDienGiaiBenh)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkIPInMaBenh)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkIPInTatCaKhoa)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkIPInGopMau)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkIPInTatCaTrang)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(864, 524)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(280, 102)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        Me.btnInPhieu.ExPanelSize = New System.Drawing.Size(280, 102)
        Me.btnInPhieu.Image = Global.My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        CType(Me.btnInPhieu, System.Windows.Forms.Control).Location = New System.Drawing.Point(1028, 5)
        CType(Me.btnInPhieu, System.Windows.Forms.Control).Name = "btnInPhieu"
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupAutoClose = False
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.TopLeft
        CType(Me.btnInPhieu, System.Windows.Forms.Control).Size = New System.Drawing.Size(116, 30)
        Me.btnInPhieu.SplitImage = Global.My.Resources.Resources.ArrowDown
        CType(Me.btnInPhieu, System.Windows.Forms.Control).TabIndex = 12
        CType(Me.btnInPhieu, System.Windows.Forms.ButtonBase).Text = "In phiếu (F9)"
        Me.btnInPhieu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 78)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(42, 16)
        Me.Label8.TabIndex = 7
        Me.Label8.Text = "Tờ số"
        '
        'txtIPToSo
        '
        Me.txtIPToSo.Location = New System.Drawing.Point(64, 75)
        Me.txtIPToSo.Name = "txtIPToSo"
        Me.txtIPToSo.Size = New System.Drawing.Size(54, 22)
        Me.txtIPToSo.TabIndex = 6
        '
        'chkIPXuatBenhAn
        '
        Me.chkIPXuatBenhAn.AutoSize = True
        Me.chkIPXuatBenhAn.CheckedNumber = 0
        Me.chkIPXuatBenhAn.Location = New System.Drawing.Point(148, 56)
        Me.chkIPXuatBenhAn.Name = "chkIPXuatBenhAn"
        Me.chkIPXuatBenhAn.Size = New System.Drawing.Size(103, 20)
        Me.chkIPXuatBenhAn.TabIndex = 5
        Me.chkIPXuatBenhAn.Text = "Xuất bệnh án"
        Me.chkIPXuatBenhAn.UseVisualStyleBackColor = True
        '
        'chkIPInDienGiaiBenh
        '
        Me.chkIPInDienGiaiBenh.AutoSize = True
        Me.chkIPInDienGiaiBenh.CheckedNumber = 0
        Me.chkIPInDienGiaiBenh.Location = New System.Drawing.Point(148, 31)
        Me.chkIPInDienGiaiBenh.Name = "chkIPInDienGiaiBenh"
        Me.chkIPInDienGiaiBenh.Size = New System.Drawing.Size(123, 20)
        Me.chkIPInDienGiaiBenh.TabIndex = 4
        Me.chkIPInDienGiaiBenh.Text = "In diễn giải bệnh"
        Me.chkIPInDienGiaiBenh.UseVisualStyleBackColor = True
        '
        'chkIPInMaBenh
        '
        Me.chkIPInMaBenh.AutoSize = True
        Me.chkIPInMaBenh.CheckedNumber = 0
        Me.chkIPInMaBenh.Location = New System.Drawing.Point(148, 7)
        Me.chkIPInMaBenh.Name = "chkIPInMaBenh"
        Me.chkIPInMaBenh.Size = New System.Drawing.Size(91, 20)
        Me.chkIPInMaBenh.TabIndex = 3
        Me.chkIPInMaBenh.Text = "In mã bệnh"
        Me.chkIPInMaBenh.UseVisualStyleBackColor = True
        '
        'chkIPInTatCaKhoa
        '
        Me.chkIPInTatCaKhoa.AutoSize = True
        Me.chkIPInTatCaKhoa.CheckedNumber = 0
        Me.chkIPInTatCaKhoa.Location = New System.Drawing.Point(10, 56)
        Me.chkIPInTatCaKhoa.Name = "chkIPInTatCaKhoa"
        Me.chkIPInTatCaKhoa.Size = New System.Drawing.Size(129, 20)
        Me.chkIPInTatCaKhoa.TabIndex = 2
        Me.chkIPInTatCaKhoa.Text = "In tất cả các khoa"
        Me.chkIPInTatCaKhoa.UseVisualStyleBackColor = True
        '
        'chkIPInGopMau
        '
        Me.chkIPInGopMau.AutoSize = True
        Me.chkIPInGopMau.CheckedNumber = 0
        Me.chkIPInGopMau.Location = New System.Drawing.Point(10, 7)
        Me.chkIPInGopMau.Name = "chkIPInGopMau"
        Me.chkIPInGopMau.Size = New System.Drawing.Size(92, 20)
        Me.chkIPInGopMau.TabIndex = 0
        Me.chkIPInGopMau.Text = "In gộp mẫu"
        Me.chkIPInGopMau.UseVisualStyleBackColor = True
        '
        'chkIPInTatCaTrang
        '
        Me.chkIPInTatCaTrang.AutoSize = True
        Me.chkIPInTatCaTrang.CheckedNumber = 0
        Me.chkIPInTatCaTrang.Location = New System.Drawing.Point(10, 31)
        Me.chkIPInTatCaTrang.Name = "chkIPInTatCaTrang"
        Me.chkIPInTatCaTrang.Size = New System.Drawing.Size(129, 20)
        Me.chkIPInTatCaTrang.TabIndex = 1
        Call Me.InitializeComponentPart2()
        Call Me.InitializeComponentPart3()
        Call Me.InitializeComponentPart4()
        Call Me.InitializeComponentPart5()
    End Sub
End Class
