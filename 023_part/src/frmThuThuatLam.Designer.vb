Partial Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuThuatLam))
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnLoc = New System.Windows.Forms.Panel()
        Me.chkChuaHoanTatMo = New LrSystemCore.LrCheckBox()
        Me.chkDaHoanTatMo = New LrSystemCore.LrCheckBox()
        Me.cbomahh = New LrSystemCore.MultiSelect()
        Me.lblmahh = New System.Windows.Forms.Label()
        Me.cboMau = New LrSystemCore.LrComboBox()
        Me.cbomaphong = New LrSystemCore.MultiSelect()
        Me.cbodangdieutri = New LrSystemCore.MultiSelect()
        Me.cbomakk = New LrSystemCore.MultiSelect()
        Me.cbomadoituong = New LrSystemCore.MultiSelect()
        Me.txtTuoiDen = New LrSystemCore.LrTextNumeric()
        Me.lblTuoiDen = New System.Windows.Forms.Label()
        Me.txtTuoiTu = New LrSystemCore.LrTextNumeric()
        Me.lblTuoiTu = New System.Windows.Forms.Label()
        Me.chkDaLam = New System.Windows.Forms.RadioButton()
        Me.chkChuaLam = New System.Windows.Forms.RadioButton()
        Me.cboPhongLam = New LrSystemCore.LrComboBox()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.lblKeNgang1 = New System.Windows.Forms.Label()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.lblmaphong = New System.Windows.Forms.Label()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblmakk = New System.Windows.Forms.Label()
        Me.lbldangdieutri = New System.Windows.Forms.Label()
        Me.lblmadoituong = New System.Windows.Forms.Label()
        Me.lblPhongLam = New System.Windows.Forms.Label()
        Me.lblTrangThai = New LrSystemCore.uc_DenLed()
        Me.pnDanhSach = New System.Windows.Forms.Panel()
        Me.pnThuThuat = New System.Windows.Forms.Panel()
        Me.dgvTT = New LrSystemCore.LrDataGridView()
        Me.pnThucHien = New System.Windows.Forms.Panel()
        Me.tabThucHien = New System.Windows.Forms.TabControl()
        Me.tpCalralixPhap = New System.Windows.Forms.TabPage()
        Me.btnSaoChep = New LrSystemCore.ExPanelSplitButton()
        Me.panDVSC = New System.Windows.Forms.Panel()
        Me.dtgDVSC = New System.Windows.Forms.DataGridView()
        Me.txtgmathanhtoan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmathanhtoanct = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmahh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgsophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgngaythyl = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbogmaphauthuat = New LrSystemCore.DataGridViewExTextComboBoxColumn()
        Me.txtgtendichvu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panThucHien = New System.Windows.Forms.Panel()
        Me.btnThucHien = New System.Windows.Forms.Button()
        Me.txtmaphanloai = New LrSystemCore.LrTextBox()
        Me.cboInstrumentID = New LrSystemCore.ExTextComboBox()
        Me.txtNgayKetThucTH = New LrSystemCore.uc_NgayGio()
        Me.lblNgayKetThucTH = New LrSystemCore.uc_DauNhac()
        Me.ptbKySo = New System.Windows.Forms.PictureBox()
        Me.btnTraBenhNhan = New System.Windows.Forms.Button()
        Me.btnHoanTat = New System.Windows.Forms.Button()
        Me.cboKhongTinhPhuCap = New LrSystemCore.LrComboBox()
        Me.chkHoanTatMo = New LrSystemCore.LrCheckBox()
        Me.lblAiLam = New LrSystemCore.LrLinkLabel()
        Me.ptbXoaCDSM = New System.Windows.Forms.PictureBox()
        Me.dgvCDSauMo = New LrSystemCore.LrDataGridView()
        Me.lblChanDoanSauMo = New LrSystemCore.uc_DauNhac()
        Me.ptbXoaCDTM = New System.Windows.Forms.PictureBox()
        Me.dgvCDTruocMo = New LrSystemCore.LrDataGridView()
        Me.lblChanDoanTruocMo = New LrSystemCore.uc_DauNhac()
        Me.txtNgayKetThucMo = New LrSystemCore.uc_NgayGio()
        Me.lblNgayKetThucMo = New LrSystemCore.uc_DauNhac()
        Me.txtNgayBatDauMo = New LrSystemCore.uc_NgayGio()
        Me.lblNgayBatDauMo = New LrSystemCore.uc_DauNhac()
        Me.lblMaHinhThucPT = New LrSystemCore.uc_DauNhac()
        Me.txtMaCalralixPhapTD = New LrSystemCore.LrTextBox()
        Me.lblMaCalralixPhapPT = New LrSystemCore.uc_DauNhac()
        Me.txtMaCalralixPhapPT = New LrSystemCore.LrTextBox()
        Me.lblMaCalralixPhapTD = New LrSystemCore.uc_DauNhac()
        Me.txtMaHinhThucPT = New LrSystemCore.LrTextBox()
        Me.tpThucHien = New System.Windows.Forms.TabPage()
        Me.ptbXoaNTH = New System.Windows.Forms.PictureBox()
        Me.dgvThucHien = New LrSystemCore.LrDataGridView()
        Me.pnTrinhTu = New System.Windows.Forms.Panel()
        Me.txtNguoiKy = New LrSystemCore.LrTextBox()
        Me.lblNguoiKy = New LrSystemCore.uc_DauNhac()
        Me.txtMoTa = New LrSystemCore.uc_NhapNhieuDong()
        Me.ptbMoTa = New System.Windows.Forms.PictureBox()
        Me.txtDanLuu = New System.Windows.Forms.TextBox()
        Me.txtBac = New System.Windows.Forms.TextBox()
        Me.lblDanLuu = New LrSystemCore.uc_DauNhac()
        Me.lblNgayCatChi = New LrSystemCore.uc_DauNhac()
        Me.txtNgayCatChi = New LrSystemCore.uc_NgayGio()
        Me.lblBac = New LrSystemCore.uc_DauNhac()
        Me.cboMoTa = New LrSystemCore.LrComboBox()
        Me.txtNgayRutDanLuu = New LrSystemCore.uc_NgayGio()
        Me.lblNgayRutDanLuu = New LrSystemCore.uc_DauNhac()
        Me.tpKhac = New System.Windows.Forms.TabPage()
        Me.lblAnh = New System.Windows.Forms.Label()
        Me.hsbAnh = New System.Windows.Forms.HScrollBar()
        Me.btnChinhSuaLuocDo = New System.Windows.Forms.Button()
        Me.lblGhiChu = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.RichTextBox()
        Me.btnXoaLuocDo = New System.Windows.Forms.Button()
        Me.btnChonLuocDo = New System.Windows.Forms.Button()
        Me.lblLuocDo = New System.Windows.Forms.Label()
        Me.ptbLuocDo = New System.Windows.Forms.PictureBox()
        Me.tbQuariMex = New System.Windows.Forms.TabPage()
        Me.txtQuariMex = New System.Windows.Forms.RichTextBox()
        Me.tbHoiChan = New System.Windows.Forms.TabPage()
        Me.txtHoiChan = New System.Windows.Forms.RichTextBox()
        Me.lblKeNgang2 = New System.Windows.Forms.Label()
        Me.lblKeDoc1 = New System.Windows.Forms.Label()
        Me.pnBN = New System.Windows.Forms.Panel()
        Me.dgvBN = New LrSystemCore.LrDataGridView()
        Me.pnLocBN = New System.Windows.Forms.Panel()
        Me.cboLocTim = New LrSystemCore.LrComboBox()
        Me.txtLocTim = New LrSystemCore.LrTextBoxSearch()
        Me.chkLocTim = New LrSystemCore.LrCheckBox()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnThietLap = New LrSystemCore.ExPanelSplitButton()
        Me.btnMayThucHien = New System.Windows.Forms.Button()
        Me.chkTLChonDichVu = New LrSystemCore.LrCheckBox()
        Me.chkTLGiuEvrofenDKLoc = New LrSystemCore.LrCheckBox()
        Me.chkTLLayThoiGianKhaiBao = New LrSystemCore.LrCheckBox()
        Me.cboTLNhom = New System.Windows.Forms.ComboBox()
        Me.lblTLNhom = New System.Windows.Forms.Label()
        Me.btnThuPhong = New System.Windows.Forms.Button()
        Me.btnThuongQuy = New System.Windows.Forms.Button()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnYLenh = New System.Windows.Forms.Button()
        Me.btnTuTruc = New System.Windows.Forms.Button()
        Me.btnInDS = New LrHelperCore.BtnPrint()
        Me.btnTaiLai = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.lblKeNgang3 = New System.Windows.Forms.Label()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.chkIPInToTrinhSauKhiLam = New LrSystemCore.LrCheckBox()
        Me.ucPTTT = New LrHelperCore.uc_TLPhauThuatThuThuat()
        Me.oGridGrouper = New LrSystemCore.GridGrouper(Me.components)
        Me.oToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnLoc.SuspendLayout()
        Me.pnDanhSach.SuspendLayout()
        Me.pnThuThuat.SuspendLayout()
        CType(Me.dgvTT, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnThucHien.SuspendLayout()
        Me.tabThucHien.SuspendLayout()
        Me.tpCalralixPhap.SuspendLayout()
        Me.btnSaoChep.ExPanel.SuspendLayout()
        Me.btnSaoChep.SuspendLayout()
        Me.panDVSC.SuspendLayout()
        CType(Me.dtgDVSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panThucHien.SuspendLayout()
        CType(Me.ptbKySo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbXoaCDSM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCDSauMo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ptbXoaCDTM, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvCDTruocMo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpThucHien.SuspendLayout()
        CType(Me.ptbXoaNTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvThucHien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTrinhTu.SuspendLayout()
        CType(Me.ptbMoTa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tpKhac.SuspendLayout()
        CType(Me.ptbLuocDo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbQuariMex.SuspendLayout()
        Me.tbHoiChan.SuspendLayout()
        Me.pnBN.SuspendLayout()
        CType(Me.dgvBN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnLocBN.SuspendLayout()
        Me.pnNutBam.SuspendLayout()
        Me.btnThietLap.ExPanel.SuspendLayout()
        Me.btnThietLap.SuspendLayout()
        Me.btnInDS.ExPanel.SuspendLayout()
        Me.btnInDS.FlowPanelCheck.SuspendLayout()
        Me.btnInDS.FlowPanelSettings.SuspendLayout()
        Me.btnInDS.PanelFooter.SuspendLayout()
        Me.btnInDS.PanelOptions.SuspendLayout()
        Me.btnInDS.SuspendLayout()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnLoc
        '
        Me.pnLoc.Controls.Add(Me.chkChuaHoanTatMo)
        Me.pnLoc.Controls.Add(Me.chkDaHoanTatMo)
        Me.pnLoc.Controls.Add(Me.cbomahh)
        Me.pnLoc.Controls.Add(Me.lblmahh)
        Me.pnLoc.Controls.Add(Me.cboMau)
        Me.pnLoc.Controls.Add(Me.cbomaphong)
        Me.pnLoc.Controls.Add(Me.cbodangdieutri)
        Me.pnLoc.Controls.Add(Me.cbomakk)
        Me.pnLoc.Controls.Add(Me.cbomadoituong)
        Me.pnLoc.Controls.Add(Me.txtTuoiDen)
        Me.pnLoc.Controls.Add(Me.lblTuoiDen)
        Me.pnLoc.Controls.Add(Me.txtTuoiTu)
        Me.pnLoc.Controls.Add(Me.lblTuoiTu)
        Me.pnLoc.Controls.Add(Me.chkDaLam)
        Me.pnLoc.Controls.Add(Me.chkChuaLam)
        Me.pnLoc.Controls.Add(Me.cboPhongLam)
        Me.pnLoc.Controls.Add(Me.lblDenNgay)
        Me.pnLoc.Controls.Add(Me.lblKeNgang1)
        Me.pnLoc.Controls.Add(Me.txtDenNgay)
        Me.pnLoc.Controls.Add(Me.lblTuNgay)
        Me.pnLoc.Controls.Add(Me.lblmaphong)
        Me.pnLoc.Controls.Add(Me.txtTuNgay)
        Me.pnLoc.Controls.Add(Me.lblmakk)
        Me.pnLoc.Controls.Add(Me.lbldangdieutri)
        Me.pnLoc.Controls.Add(Me.lblmadoituong)
        Me.pnLoc.Controls.Add(Me.lblPhongLam)
        Me.pnLoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnLoc.Location = New System.Drawing.Point(0, 0)
        Me.pnLoc.Name = "pnLoc"
        Me.pnLoc.Size = New System.Drawing.Size(1264, 82)
        Me.pnLoc.TabIndex = 0
        '
        'chkChuaHoanTatMo
        '
        Me.chkChuaHoanTatMo.AutoSize = True
        Me.chkChuaHoanTatMo.Checked = True
        Me.chkChuaHoanTatMo.CheckedNumber = 1
        Me.chkChuaHoanTatMo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChuaHoanTatMo.Location = New System.Drawing.Point(898, 5)
        Me.chkChuaHoanTatMo.Name = "chkChuaHoanTatMo"
        Me.chkChuaHoanTatMo.Size = New System.Drawing.Size(129, 20)
        Me.chkChuaHoanTatMo.TabIndex = 38
        Me.chkChuaHoanTatMo.Text = "Chưa hoàn tất mổ"
        Me.chkChuaHoanTatMo.UseVisualStyleBackColor = True
        '
        'chkDaHoanTatMo
        '
        Me.chkDaHoanTatMo.AutoSize = True
        Me.chkDaHoanTatMo.Checked = True
        Me.chkDaHoanTatMo.CheckedNumber = 1
        Me.chkDaHoanTatMo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDaHoanTatMo.Location = New System.Drawing.Point(776, 5)
        Me.chkDaHoanTatMo.Name = "chkDaHoanTatMo"
        Me.chkDaHoanTatMo.Size = New System.Drawing.Size(115, 20)
        Me.chkDaHoanTatMo.TabIndex = 37
        Me.chkDaHoanTatMo.Text = "Đã hoàn tất mổ"
        Me.chkDaHoanTatMo.UseVisualStyleBackColor = True
        '
        'cbomahh
        '
        Me.cbomahh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbomahh.GridSearchTargetColums = ""
        Me.cbomahh.Location = New System.Drawing.Point(825, 56)
        Me.cbomahh.Name = "cbomahh"
        Me.cbomahh.Size = New System.Drawing.Size(435, 24)
        Me.cbomahh.TabIndex = 36
        Me.cbomahh.Text = "Không chọn"
        '
        'lblmahh
        '
        Me.lblmahh.AutoSize = True
        Me.lblmahh.Location = New System.Drawing.Point(772, 60)
        Me.lblmahh.Name = "lblmahh"
        Me.lblmahh.Size = New System.Drawing.Size(54, 16)
        Me.lblmahh.TabIndex = 35
        Me.lblmahh.Text = "Dịch vụ:"
        '
        'cboMau
        '
        Me.cboMau.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboMau.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMau.FormattingEnabled = True
        Me.cboMau.Location = New System.Drawing.Point(772, 29)
        Me.cboMau.LrDinhDangTieuDe = "tenmauinorg|W=FILL;"
        Me.cboMau.LrHienTimKiem = False
        Me.cboMau.LrKichThuocLuoi = New System.Drawing.Size(501, 133)
        Me.cboMau.Name = "cboMau"
        Me.cboMau.SelectedItem = Nothing
        Me.cboMau.Size = New System.Drawing.Size(488, 24)
        Me.cboMau.TabIndex = 34
        Me.cboMau.TabStop = False
        '
        'cbomaphong
        '
        Me.cbomaphong.GridSearchTargetColums = ""
        Me.cbomaphong.Location = New System.Drawing.Point(499, 56)
        Me.cbomaphong.Name = "cbomaphong"
        Me.cbomaphong.Size = New System.Drawing.Size(270, 24)
        Me.cbomaphong.TabIndex = 19
        Me.cbomaphong.Text = "Không chọn"
        '
        'cbodangdieutri
        '
        Me.cbodangdieutri.GridSearchTargetColums = ""
        Me.cbodangdieutri.Location = New System.Drawing.Point(589, 29)
        Me.cbodangdieutri.Name = "cbodangdieutri"
        Me.cbodangdieutri.Size = New System.Drawing.Size(180, 24)
        Me.cbodangdieutri.TabIndex = 15
        Me.cbodangdieutri.Text = "Không chọn"
        '
        'cbomakk
        '
        Me.cbomakk.GridSearchTargetColums = ""
        Me.cbomakk.Location = New System.Drawing.Point(77, 56)
        Me.cbomakk.Name = "cbomakk"
        Me.cbomakk.Size = New System.Drawing.Size(346, 24)
        Me.cbomakk.TabIndex = 17
        Me.cbomakk.Text = "Không chọn"
        '
        'cbomadoituong
        '
        Me.cbomadoituong.GridSearchTargetColums = ""
        Me.cbomadoituong.Location = New System.Drawing.Point(299, 29)
        Me.cbomadoituong.Name = "cbomadoituong"
        Me.cbomadoituong.Size = New System.Drawing.Size(199, 24)
        Me.cbomadoituong.TabIndex = 13
        Me.cbomadoituong.Text = "Không chọn"
        '
        'txtTuoiDen
        '
        Me.txtTuoiDen.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuoiDen.Location = New System.Drawing.Point(739, 4)
        Me.txtTuoiDen.LrDinhDangNhap = "###"
        Me.txtTuoiDen.LrGiaTri = 999
        Me.txtTuoiDen.LrKieuNhapSo = LrSystemCore.KieuNhapSo.So
        Me.txtTuoiDen.LrNhapSoAm = False
        Me.txtTuoiDen.LrPhanCachNhom = " "
        Me.txtTuoiDen.Name = "txtTuoiDen"
        Me.txtTuoiDen.Size = New System.Drawing.Size(30, 22)
        Me.txtTuoiDen.TabIndex = 9
        Me.txtTuoiDen.Text = "999"
        Me.txtTuoiDen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTuoiDen
        '
        Me.lblTuoiDen.AutoSize = True
        Me.lblTuoiDen.Location = New System.Drawing.Point(709, 7)
        Me.lblTuoiDen.Name = "lblTuoiDen"
        Me.lblTuoiDen.Size = New System.Drawing.Size(30, 16)
        Me.lblTuoiDen.TabIndex = 8
        Me.lblTuoiDen.Text = "đến"
        '
        'txtTuoiTu
        '
        Me.txtTuoiTu.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuoiTu.Location = New System.Drawing.Point(679, 4)
        Me.txtTuoiTu.LrDinhDangNhap = "###"
        Me.txtTuoiTu.LrKieuNhapSo = LrSystemCore.KieuNhapSo.So
        Me.txtTuoiTu.LrNhapSoAm = False
        Me.txtTuoiTu.LrPhanCachNhom = " "
        Me.txtTuoiTu.Name = "txtTuoiTu"
        Me.txtTuoiTu.Size = New System.Drawing.Size(30, 22)
        Me.txtTuoiTu.TabIndex = 7
        Me.txtTuoiTu.Text = "0"
        Me.txtTuoiTu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTuoiTu
        '
        Me.lblTuoiTu.AutoSize = True
        Me.lblTuoiTu.Location = New System.Drawing.Point(629, 7)
        Me.lblTuoiTu.Name = "lblTuoiTu"
        Me.lblTuoiTu.Size = New System.Drawing.Size(50, 16)
        Me.lblTuoiTu.TabIndex = 6
        Me.lblTuoiTu.Text = "Tuổi từ:"
        '
        'chkDaLam
        '
        Me.chkDaLam.AutoSize = True
        Me.chkDaLam.Location = New System.Drawing.Point(164, 5)
        Me.chkDaLam.Name = "chkDaLam"
        Me.chkDaLam.Size = New System.Drawing.Size(67, 20)
        Me.chkDaLam.TabIndex = 1
        Me.chkDaLam.Text = "Đã làm"
        Me.chkDaLam.UseVisualStyleBackColor = True
        '
        'chkChuaLam
        '
        Me.chkChuaLam.AutoSize = True
        Me.chkChuaLam.Checked = True
        Me.chkChuaLam.Location = New System.Drawing.Point(77, 5)
        Me.chkChuaLam.Name = "chkChuaLam"
        Me.chkChuaLam.Size = New System.Drawing.Size(81, 20)
        Me.chkChuaLam.TabIndex = 0
        Me.chkChuaLam.TabStop = True
        Me.chkChuaLam.Text = "Chưa làm"
        Me.chkChuaLam.UseVisualStyleBackColor = True
        '
        'cboPhongLam
        '
        Me.cboPhongLam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhongLam.FormattingEnabled = True
        Me.cboPhongLam.Location = New System.Drawing.Point(77, 29)
        Me.cboPhongLam.LrCotTimKiem = "maphong,tenphong"
        Me.cboPhongLam.LrCotTimKiemEn = "tenphong"
        Me.cboPhongLam.LrDinhDangTieuDe = "tenphong|H=Tên phòng|W=FILL|A=0;maphong|H=Mã|W=40|A=32|T=Mã phòng;tenkk|H=Tên khoa" & _
    "|W=150;"
        Me.cboPhongLam.LrKichThuocLuoi = New System.Drawing.Size(400, 133)
        Me.cboPhongLam.Name = "cboPhongLam"
        Me.cboPhongLam.SelectedItem = Nothing
        Me.cboPhongLam.Size = New System.Drawing.Size(150, 24)
        Me.cboPhongLam.TabIndex = 11
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Location = New System.Drawing.Point(432, 7)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(67, 16)
        Me.lblDenNgay.TabIndex = 4
        Me.lblDenNgay.Text = "Đến ngày:"
        '
        'lblKeNgang1
        '
        Me.lblKeNgang1.BackColor = System.Drawing.Color.LightGray
        Me.lblKeNgang1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblKeNgang1.Location = New System.Drawing.Point(0, 81)
        Me.lblKeNgang1.Name = "lblKeNgang1"
        Me.lblKeNgang1.Size = New System.Drawing.Size(1264, 1)
        Me.lblKeNgang1.TabIndex = 0
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(499, 4)
        Me.txtDenNgay.LrBatBuoc = True
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 5
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(240, 7)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(59, 16)
        Me.lblTuNgay.TabIndex = 2
        Me.lblTuNgay.Text = "Từ ngày:"
        '
        'lblmaphong
        '
        Me.lblmaphong.AutoSize = True
        Me.lblmaphong.Location = New System.Drawing.Point(432, 60)
        Me.lblmaphong.Name = "lblmaphong"
        Me.lblmaphong.Size = New System.Drawing.Size(67, 16)
        Me.lblmaphong.TabIndex = 18
        Me.lblmaphong.Text = "Phòng kê:"
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(299, 4)
        Me.txtTuNgay.LrBatBuoc = True
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 3
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'lblmakk
        '
        Me.lblmakk.AutoSize = True
        Me.lblmakk.Location = New System.Drawing.Point(18, 60)
        Me.lblmakk.Name = "lblmakk"
        Me.lblmakk.Size = New System.Drawing.Size(59, 16)
        Me.lblmakk.TabIndex = 16
        Me.lblmakk.Text = "Khoa kê:"
        '
        'lbldangdieutri
        '
        Me.lbldangdieutri.AutoSize = True
        Me.lbldangdieutri.Location = New System.Drawing.Point(504, 33)
        Me.lbldangdieutri.Name = "lbldangdieutri"
        Me.lbldangdieutri.Size = New System.Drawing.Size(85, 16)
        Me.lbldangdieutri.TabIndex = 14
        Me.lbldangdieutri.Text = "Dạng điều trị:"
        '
        'lblmadoituong
        '
        Me.lblmadoituong.AutoSize = True
        Me.lblmadoituong.Location = New System.Drawing.Point(233, 33)
        Me.lblmadoituong.Name = "lblmadoituong"
        Me.lblmadoituong.Size = New System.Drawing.Size(66, 16)
        Me.lblmadoituong.TabIndex = 12
        Me.lblmadoituong.Text = "Đối tượng:"
        '
        'lblPhongLam
        '
        Me.lblPhongLam.AutoSize = True
        Me.lblPhongLam.Location = New System.Drawing.Point(3, 33)
        Me.lblPhongLam.Name = "lblPhongLam"
        Me.lblPhongLam.Size = New System.Drawing.Size(74, 16)
        Me.lblPhongLam.TabIndex = 10
        Me.lblPhongLam.Text = "Phòng làm:"
        '
        'lblTrangThai
        '
        Me.lblTrangThai.BackColor = System.Drawing.Color.Transparent
        Me.lblTrangThai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrangThai.Location = New System.Drawing.Point(287, 92)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(119, 20)
        Me.lblTrangThai.TabIndex = 0
        Me.lblTrangThai.Visible = False
        '
        'pnDanhSach
        '
        Me.pnDanhSach.Controls.Add(Me.pnThuThuat)
        Me.pnDanhSach.Controls.Add(Me.pnBN)
        Me.pnDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDanhSach.Location = New System.Drawing.Point(0, 82)
        Me.pnDanhSach.Name = "pnDanhSach"
        Me.pnDanhSach.Size = New System.Drawing.Size(1264, 464)
        Me.pnDanhSach.TabIndex = 1
        '
        'pnThuThuat
        '
        Me.pnThuThuat.Controls.Add(Me.dgvTT)
        Me.pnThuThuat.Controls.Add(Me.pnThucHien)
        Me.pnThuThuat.Controls.Add(Me.lblKeDoc1)
        Me.pnThuThuat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnThuThuat.Location = New System.Drawing.Point(300, 0)
        Me.pnThuThuat.Name = "pnThuThuat"
        Me.pnThuThuat.Size = New System.Drawing.Size(964, 464)
        Me.pnThuThuat.TabIndex = 1
        '
        'dgvTT
        '
        Me.dgvTT.AllowUserToAddRows = False
        Me.dgvTT.AllowUserToDeleteRows = False
        Me.dgvTT.AllowUserToResizeColumns = False
        Me.dgvTT.AllowUserToResizeRows = False
        Me.dgvTT.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvTT.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTT.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle34.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle34.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle34.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle34.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle34.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle34.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle34
        Me.dgvTT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTT.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvTT.GridColor = System.Drawing.Color.LightGray
        Me.dgvTT.Location = New System.Drawing.Point(1, 0)
        Me.dgvTT.LrDangVaoDong = False
        Me.dgvTT.LrDangVaoO = False
        Me.dgvTT.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvTT.MultiSelect = False
        Me.dgvTT.Name = "dgvTT"
        Me.dgvTT.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTT.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvTT.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvTT.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvTT.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTT.Size = New System.Drawing.Size(963, 225)
        Me.dgvTT.TabIndex = 0
        '
        'pnThucHien
        '
        Me.pnThucHien.Controls.Add(Me.tabThucHien)
        Me.pnThucHien.Controls.Add(Me.lblKeNgang2)
        Me.pnThucHien.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnThucHien.Location = New System.Drawing.Point(1, 225)
        Me.pnThucHien.Name = "pnThucHien"
        Me.pnThucHien.Size = New System.Drawing.Size(963, 239)
        Me.pnThucHien.TabIndex = 3
        '
        'tabThucHien
        '
        Me.tabThucHien.Controls.Add(Me.tpCalralixPhap)
        Me.tabThucHien.Controls.Add(Me.tpThucHien)
        Me.tabThucHien.Controls.Add(Me.tpKhac)
        Me.tabThucHien.Controls.Add(Me.tbQuariMex)
        Me.tabThucHien.Controls.Add(Me.tbHoiChan)
        Me.tabThucHien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabThucHien.Location = New System.Drawing.Point(0, 1)
        Me.tabThucHien.Name = "tabThucHien"
        Me.tabThucHien.SelectedIndex = 0
        Me.tabThucHien.Size = New System.Drawing.Size(963, 238)
        Me.tabThucHien.TabIndex = 0
        '
        'tpCalralixPhap
        '
        Me.tpCalralixPhap.Controls.Add(Me.btnSaoChep)
        Me.tpCalralixPhap.Controls.Add(Me.txtmaphanloai)
        Me.tpCalralixPhap.Controls.Add(Me.cboInstrumentID)
        Me.tpCalralixPhap.Controls.Add(Me.txtNgayKetThucTH)
        Me.tpCalralixPhap.Controls.Add(Me.lblNgayKetThucTH)
        Me.tpCalralixPhap.Controls.Add(Me.ptbKySo)
        Me.tpCalralixPhap.Controls.Add(Me.btnTraBenhNhan)
        Me.tpCalralixPhap.Controls.Add(Me.btnHoanTat)
        Me.tpCalralixPhap.Controls.Add(Me.cboKhongTinhPhuCap)
        Me.tpCalralixPhap.Controls.Add(Me.chkHoanTatMo)
        Me.tpCalralixPhap.Controls.Add(Me.lblAiLam)
        Me.tpCalralixPhap.Controls.Add(Me.ptbXoaCDSM)
        Me.tpCalralixPhap.Controls.Add(Me.dgvCDSauMo)
        Me.tpCalralixPhap.Controls.Add(Me.lblChanDoanSauMo)
        Me.tpCalralixPhap.Controls.Add(Me.ptbXoaCDTM)
        Me.tpCalralixPhap.Controls.Add(Me.dgvCDTruocMo)
        Me.tpCalralixPhap.Controls.Add(Me.lblChanDoanTruocMo)
        Me.tpCalralixPhap.Controls.Add(Me.txtNgayKetThucMo)
        Me.tpCalralixPhap.Controls.Add(Me.lblNgayKetThucMo)
        Me.tpCalralixPhap.Controls.Add(Me.lblTrangThai)
        Me.tpCalralixPhap.Controls.Add(Me.txtNgayBatDauMo)
        Me.tpCalralixPhap.Controls.Add(Me.lblNgayBatDauMo)
        Me.tpCalralixPhap.Controls.Add(Me.lblMaHinhThucPT)
        Me.tpCalralixPhap.Controls.Add(Me.txtMaCalralixPhapTD)
        Me.tpCalralixPhap.Controls.Add(Me.lblMaCalralixPhapPT)
        Me.tpCalralixPhap.Controls.Add(Me.txtMaCalralixPhapPT)
        Me.tpCalralixPhap.Controls.Add(Me.lblMaCalralixPhapTD)
        Me.tpCalralixPhap.Controls.Add(Me.txtMaHinhThucPT)
        Me.tpCalralixPhap.Location = New System.Drawing.Point(4, 25)
        Me.tpCalralixPhap.Name = "tpCalralixPhap"
        Me.tpCalralixPhap.Padding = New System.Windows.Forms.Padding(3)
        Me.tpCalralixPhap.Size = New System.Drawing.Size(955, 209)
        Me.tpCalralixPhap.TabIndex = 0
        Me.tpCalralixPhap.Text = "Phương pháp thủ thuật"
        Me.tpCalralixPhap.UseVisualStyleBackColor = True
        '
        'btnSaoChep
        '
        Me.btnSaoChep.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaoChep.ExPanel.Controls.Add(Me.panDVSC)
        Me.btnSaoChep.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaoChep.ExPanel.Location = New System.Drawing.Point(0, 233)
        Me.btnSaoChep.ExPanel.Name = "ExPanel"
        Me.btnSaoChep.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnSaoChep.ExPanel.Size = New System.Drawing.Size(880, 277)
        Me.btnSaoChep.ExPanel.TabIndex = 0
        Me.btnSaoChep.ExPanelSize = New System.Drawing.Size(880, 277)
        Me.btnSaoChep.Image = Global.My.Resources.Resources.Copy
        Me.btnSaoChep.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaoChep.Location = New System.Drawing.Point(81, 177)
        Me.btnSaoChep.Name = "btnSaoChep"
        Me.btnSaoChep.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Lower_Left
        Me.btnSaoChep.Size = New System.Drawing.Size(94, 30)
        Me.btnSaoChep.SplitButtonMouseThrough = True
        Me.btnSaoChep.SplitImage = CType(resources.GetObject("btnSaoChep.SplitImage"), System.Drawing.Image)
        Me.btnSaoChep.SplitLineVisible = False
        Me.btnSaoChep.SplitWidth = 0
        Me.btnSaoChep.TabIndex = 41
        Me.btnSaoChep.Text = "Sao chép"
        Me.btnSaoChep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'panDVSC
        '
        Me.panDVSC.Controls.Add(Me.dtgDVSC)
        Me.panDVSC.Controls.Add(Me.panThucHien)
        Me.panDVSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDVSC.Location = New System.Drawing.Point(1, 1)
        Me.panDVSC.Name = "panDVSC"
        Me.panDVSC.Padding = New System.Windows.Forms.Padding(3)
        Me.panDVSC.Size = New System.Drawing.Size(878, 275)
        Me.panDVSC.TabIndex = 1
        '
        'dtgDVSC
        '
        Me.dtgDVSC.AllowUserToAddRows = False
        Me.dtgDVSC.AllowUserToDeleteRows = False
        Me.dtgDVSC.AllowUserToResizeColumns = False
        Me.dtgDVSC.AllowUserToResizeRows = False
        Me.dtgDVSC.BackgroundColor = System.Drawing.Color.White
        Me.dtgDVSC.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgDVSC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDVSC.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtgmathanhtoan, Me.txtgmathanhtoanct, Me.txtgmahh, Me.txtgsophieu, Me.txtgngay, Me.txtgngaythyl, Me.cbogmaphauthuat, Me.txtgtendichvu})
        Me.dtgDVSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDVSC.Location = New System.Drawing.Point(3, 3)
        Me.dtgDVSC.Name = "dtgDVSC"
        Me.dtgDVSC.RowHeadersVisible = False
        Me.dtgDVSC.Size = New System.Drawing.Size(872, 241)
        Me.dtgDVSC.TabIndex = 0
        '
        'txtgmathanhtoan
        '
        Me.txtgmathanhtoan.DataPropertyName = "mathanhtoan"
        Me.txtgmathanhtoan.HeaderText = "mathanhtoan"
        Me.txtgmathanhtoan.Name = "txtgmathanhtoan"
        Me.txtgmathanhtoan.ReadOnly = True
        Me.txtgmathanhtoan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgmathanhtoan.Visible = False
        '
        'txtgmathanhtoanct
        '
        Me.txtgmathanhtoanct.DataPropertyName = "mathanhtoanct"
        Me.txtgmathanhtoanct.HeaderText = "mathanhtoanct"
        Me.txtgmathanhtoanct.Name = "txtgmathanhtoanct"
        Me.txtgmathanhtoanct.ReadOnly = True
        Me.txtgmathanhtoanct.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgmathanhtoanct.Visible = False
        '
        'txtgmahh
        '
        Me.txtgmahh.DataPropertyName = "mahh"
        Me.txtgmahh.HeaderText = "mahh"
        Me.txtgmahh.Name = "txtgmahh"
        Me.txtgmahh.ReadOnly = True
        Me.txtgmahh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgmahh.Visible = False
        '
        'txtgsophieu
        '
        Me.txtgsophieu.DataPropertyName = "sophieu"
        Me.txtgsophieu.HeaderText = "Số phiếu"
        Me.txtgsophieu.Name = "txtgsophieu"
        Me.txtgsophieu.ReadOnly = True
        Me.txtgsophieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgsophieu.Width = 86
        '
        'txtgngay
        '
        Me.txtgngay.DataPropertyName = "ngay"
        DataGridViewCellStyle35.Format = "dd/MM/yyyy HH:mm"
        Me.txtgngay.DefaultCellStyle = DataGridViewCellStyle35
        Me.txtgngay.HeaderText = "Ngày YL"
        Me.txtgngay.Name = "txtgngay"
        Me.txtgngay.ReadOnly = True
        Me.txtgngay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgngay.Width = 107
        '
        'txtgngaythyl
        '
        Me.txtgngaythyl.DataPropertyName = "ngaythyl"
        DataGridViewCellStyle36.Format = "dd/MM/yyyy HH:mm"
        Me.txtgngaythyl.DefaultCellStyle = DataGridViewCellStyle36
        Me.txtgngaythyl.HeaderText = "Ngày CĐTH"
        Me.txtgngaythyl.Name = "txtgngaythyl"
        Me.txtgngaythyl.ReadOnly = True
        Me.txtgngaythyl.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgngaythyl.Width = 107
        '
        'cbogmaphauthuat
        '
        Me.cbogmaphauthuat.AutoFitDropDownWidth = False
        Me.cbogmaphauthuat.DataPropertyName = "maphauthuat"
        Me.cbogmaphauthuat.DisplayStyle = LrSystemCore.DataGridViewExTextComboBoxColumn.DisplayStyles.TextBoxOnly
        Me.cbogmaphauthuat.DropDownWidth = 600
        Me.cbogmaphauthuat.HeaderText = "Sao theo"
        Me.cbogmaphauthuat.Name = "cbogmaphauthuat"
        Me.cbogmaphauthuat.Width = 220
        '
        'txtgtendichvu
        '
        Me.txtgtendichvu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.txtgtendichvu.DataPropertyName = "tendichvu"
        Me.txtgtendichvu.HeaderText = "Tên phẫu thuật, thủ thuật"
        Me.txtgtendichvu.Name = "txtgtendichvu"
        Me.txtgtendichvu.ReadOnly = True
        Me.txtgtendichvu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'panThucHien
        '
        Me.panThucHien.Controls.Add(Me.btnThucHien)
        Me.panThucHien.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panThucHien.Location = New System.Drawing.Point(3, 244)
        Me.panThucHien.Name = "panThucHien"
        Me.panThucHien.Size = New System.Drawing.Size(872, 28)
        Me.panThucHien.TabIndex = 1
        '
        'btnThucHien
        '
        Me.btnThucHien.BackColor = System.Drawing.SystemColors.Control
        Me.btnThucHien.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThucHien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThucHien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThucHien.Image = Global.My.Resources.Resources.Copy
        Me.btnThucHien.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThucHien.Location = New System.Drawing.Point(775, 0)
        Me.btnThucHien.Name = "btnThucHien"
        Me.btnThucHien.Size = New System.Drawing.Size(97, 28)
        Me.btnThucHien.TabIndex = 1
        Me.btnThucHien.TabStop = False
        Me.btnThucHien.Text = "Thực hiện"
        Me.btnThucHien.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThucHien.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnThucHien.UseVisualStyleBackColor = False
        '
        'txtmaphanloai
        '
        Me.txtmaphanloai.BackColor = System.Drawing.Color.White
        Me.txtmaphanloai.Location = New System.Drawing.Point(284, 5)
        Me.txtmaphanloai.LrCauLenhNguon = "spgetdmptphanloaivt"
        Me.txtmaphanloai.LrCotGiaTri = "maphanloai"
        Me.txtmaphanloai.LrCotHienThi = "tenphanloai"
        Me.txtmaphanloai.LrCotJaldetro = "jaldetro"
        Me.txtmaphanloai.LrCotTimKiem = "maphanloai,tenphanloai"
        Me.txtmaphanloai.LrCotTimKiemEn = "tenphanloai"
        Me.txtmaphanloai.LrDinhDangTieuDe = "maphanloai|H=Mã|W=30;tenphanloai|H=Tên|W=FILL;"
        Me.txtmaphanloai.LrKichThuocLuoi = New System.Drawing.Size(310, 133)
        Me.txtmaphanloai.LrTenBang = "dmptphanloaivt"
        Me.txtmaphanloai.Name = "txtmaphanloai"
        Me.txtmaphanloai.ReadOnly = True
        Me.txtmaphanloai.Size = New System.Drawing.Size(123, 22)
        Me.txtmaphanloai.TabIndex = 40
        Me.txtmaphanloai.Tag = CType(resources.GetObject("txtmaphanloai.Tag"), Object)
        '
        'cboInstrumentID
        '
        Me.cboInstrumentID.AcceptPreFilterValue = True
        Me.cboInstrumentID.AutoFitDropDownWidth = False
        Me.cboInstrumentID.BackColor = System.Drawing.Color.White
        Me.cboInstrumentID.DropDownWidth = 600
        Me.cboInstrumentID.ExCodeColumnWidth = 150
        Me.cboInstrumentID.Image = CType(resources.GetObject("cboInstrumentID.Image"), System.Drawing.Image)
        Me.cboInstrumentID.Location = New System.Drawing.Point(31, 150)
        Me.cboInstrumentID.Name = "cboInstrumentID"
        Me.cboInstrumentID.Size = New System.Drawing.Size(186, 22)
        Me.cboInstrumentID.TabIndex = 39
        Me.oToolTip.SetToolTip(Me.cboInstrumentID, "Chọn máy thực hiện pttt")
        '
        'txtNgayKetThucTH
        '
        Me.txtNgayKetThucTH.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayKetThucTH.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayKetThucTH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayKetThucTH.Location = New System.Drawing.Point(159, 125)
        Me.txtNgayKetThucTH.LrBatBuoc = True
        Me.txtNgayKetThucTH.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayKetThucTH.Name = "txtNgayKetThucTH"
        Me.txtNgayKetThucTH.ReadOnly = True
        Me.txtNgayKetThucTH.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayKetThucTH.TabIndex = 38
        Me.txtNgayKetThucTH.Value = New Date(CType(0, Long))
        '
        'lblNgayKetThucTH
        '
        Me.lblNgayKetThucTH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayKetThucTH.Location = New System.Drawing.Point(7, 128)
        Me.lblNgayKetThucTH.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgayKetThucTH.Name = "lblNgayKetThucTH"
        Me.lblNgayKetThucTH.Size = New System.Drawing.Size(144, 16)
        Me.lblNgayKetThucTH.TabIndex = 37
        Me.lblNgayKetThucTH.Text = "Ngày giờ kết thúc TH:"
        Me.oToolTip.SetToolTip(Me.lblNgayKetThucTH, "Ngày giờ kết thúc thực hiện đối với kỹ thuật viên")
        '
        'ptbKySo
        '
        Me.ptbKySo.BackgroundImage = Global.My.Resources.Resources.KhoaSo
        Me.ptbKySo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbKySo.Location = New System.Drawing.Point(5, 182)
        Me.ptbKySo.Name = "ptbKySo"
        Me.ptbKySo.Size = New System.Drawing.Size(20, 20)
        Me.ptbKySo.TabIndex = 36
        Me.ptbKySo.TabStop = False
        Me.ptbKySo.Tag = "0"
        Me.oToolTip.SetToolTip(Me.ptbKySo, "Click: Ký/Huỷ ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+Click: Xem thông tin ký")
        Me.ptbKySo.Visible = False
        '
        'btnTraBenhNhan
        '
        Me.btnTraBenhNhan.BackColor = System.Drawing.SystemColors.Control
        Me.btnTraBenhNhan.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTraBenhNhan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTraBenhNhan.Image = Global.My.Resources.Resources.Ok
        Me.btnTraBenhNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTraBenhNhan.Location = New System.Drawing.Point(287, 177)
        Me.btnTraBenhNhan.Name = "btnTraBenhNhan"
        Me.btnTraBenhNhan.Size = New System.Drawing.Size(120, 30)
        Me.btnTraBenhNhan.TabIndex = 0
        Me.btnTraBenhNhan.TabStop = False
        Me.btnTraBenhNhan.Text = "Trả bệnh nhân"
        Me.btnTraBenhNhan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTraBenhNhan.UseVisualStyleBackColor = False
        '
        'btnHoanTat
        '
        Me.btnHoanTat.BackColor = System.Drawing.SystemColors.Control
        Me.btnHoanTat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnHoanTat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHoanTat.Image = Global.My.Resources.Resources.Ok
        Me.btnHoanTat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHoanTat.Location = New System.Drawing.Point(176, 177)
        Me.btnHoanTat.Name = "btnHoanTat"
        Me.btnHoanTat.Size = New System.Drawing.Size(110, 30)
        Me.btnHoanTat.TabIndex = 0
        Me.btnHoanTat.TabStop = False
        Me.btnHoanTat.Text = "Hoàn tất mổ"
        Me.btnHoanTat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnHoanTat, "Phím tắt: Ctrl+Q")
        Me.btnHoanTat.UseVisualStyleBackColor = False
        '
        'cboKhongTinhPhuCap
        '
        Me.cboKhongTinhPhuCap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKhongTinhPhuCap.FormattingEnabled = True
        Me.cboKhongTinhPhuCap.Location = New System.Drawing.Point(221, 150)
        Me.cboKhongTinhPhuCap.LrDinhDangTieuDe = "ten|H=Tên|W=FILL;ma|H=Mã|W=30|A=32;"
        Me.cboKhongTinhPhuCap.LrHienTimKiem = False
        Me.cboKhongTinhPhuCap.LrKichThuocLuoi = New System.Drawing.Size(280, 133)
        Me.cboKhongTinhPhuCap.Name = "cboKhongTinhPhuCap"
        Me.cboKhongTinhPhuCap.SelectedItem = Nothing
        Me.cboKhongTinhPhuCap.Size = New System.Drawing.Size(186, 24)
        Me.cboKhongTinhPhuCap.TabIndex = 11
        '
        'chkHoanTatMo
        '
        Me.chkHoanTatMo.AutoSize = True
        Me.chkHoanTatMo.CheckedNumber = 0
        Me.chkHoanTatMo.Location = New System.Drawing.Point(288, 126)
        Me.chkHoanTatMo.Name = "chkHoanTatMo"
        Me.chkHoanTatMo.ReadOnly = True
        Me.chkHoanTatMo.Size = New System.Drawing.Size(98, 20)
        Me.chkHoanTatMo.TabIndex = 12
        Me.chkHoanTatMo.Text = "Hoàn tất mổ"
        Me.chkHoanTatMo.UseVisualStyleBackColor = True
        '
        'lblAiLam
        '
        Me.lblAiLam.BackColor = System.Drawing.Color.Transparent
        Me.lblAiLam.LinkColor = System.Drawing.Color.Blue
        Me.lblAiLam.Location = New System.Drawing.Point(27, 182)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Size = New System.Drawing.Size(51, 20)
        Me.lblAiLam.TabIndex = 10
        Me.lblAiLam.Tag = ""
        Me.lblAiLam.Text = "Ai làm?"
        Me.lblAiLam.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblAiLam.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'ptbXoaCDSM
        '
        Me.ptbXoaCDSM.BackgroundImage = Global.My.Resources.Resources.Xoa
        Me.ptbXoaCDSM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbXoaCDSM.Location = New System.Drawing.Point(930, 110)
        Me.ptbXoaCDSM.Name = "ptbXoaCDSM"
        Me.ptbXoaCDSM.Size = New System.Drawing.Size(20, 20)
        Me.ptbXoaCDSM.TabIndex = 35
        Me.ptbXoaCDSM.TabStop = False
        '
        'dgvCDSauMo
        '
        Me.dgvCDSauMo.AllowUserToAddRows = False
        Me.dgvCDSauMo.AllowUserToDeleteRows = False
        Me.dgvCDSauMo.AllowUserToResizeColumns = False
        Me.dgvCDSauMo.AllowUserToResizeRows = False
        Me.dgvCDSauMo.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvCDSauMo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvCDSauMo.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle37.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle37.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle37.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle37.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle37.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle37.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCDSauMo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle37
        Me.dgvCDSauMo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCDSauMo.ColumnHeadersVisible = False
        Me.dgvCDSauMo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvCDSauMo.GridColor = System.Drawing.Color.LightGray
        Me.dgvCDSauMo.Location = New System.Drawing.Point(411, 131)
        Me.dgvCDSauMo.LrDangVaoDong = False
        Me.dgvCDSauMo.LrDangVaoO = False
        Me.dgvCDSauMo.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvCDSauMo.MultiSelect = False
        Me.dgvCDSauMo.Name = "dgvCDSauMo"
        Me.dgvCDSauMo.ReadOnly = True
        Me.dgvCDSauMo.RowHeadersVisible = False
        Me.dgvCDSauMo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCDSauMo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvCDSauMo.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvCDSauMo.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvCDSauMo.RowTemplate.Height = 23
        Me.dgvCDSauMo.Size = New System.Drawing.Size(540, 74)
        Me.dgvCDSauMo.TabIndex = 16
        '
        'lblChanDoanSauMo
        '
        Me.lblChanDoanSauMo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanDoanSauMo.Location = New System.Drawing.Point(411, 112)
        Me.lblChanDoanSauMo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblChanDoanSauMo.Name = "lblChanDoanSauMo"
        Me.lblChanDoanSauMo.Size = New System.Drawing.Size(160, 16)
        Me.lblChanDoanSauMo.TabIndex = 15
        Me.lblChanDoanSauMo.Text = "Chẩn đoán sau thủ thuật:"
        '
        'ptbXoaCDTM
        '
        Me.ptbXoaCDTM.BackgroundImage = Global.My.Resources.Resources.Xoa
        Me.ptbXoaCDTM.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbXoaCDTM.Location = New System.Drawing.Point(930, 10)
        Me.ptbXoaCDTM.Name = "ptbXoaCDTM"
        Me.ptbXoaCDTM.Size = New System.Drawing.Size(20, 20)
        Me.ptbXoaCDTM.TabIndex = 32
        Me.ptbXoaCDTM.TabStop = False
        '
        'dgvCDTruocMo
        '
        Me.dgvCDTruocMo.AllowUserToAddRows = False
        Me.dgvCDTruocMo.AllowUserToDeleteRows = False
        Me.dgvCDTruocMo.AllowUserToResizeColumns = False
        Me.dgvCDTruocMo.AllowUserToResizeRows = False
        Me.dgvCDTruocMo.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dgvCDTruocMo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvCDTruocMo.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle38.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle38.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle38.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle38.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle38.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle38.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCDTruocMo.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle38
        Me.dgvCDTruocMo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCDTruocMo.ColumnHeadersVisible = False
        Me.dgvCDTruocMo.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvCDTruocMo.GridColor = System.Drawing.Color.LightGray
        Me.dgvCDTruocMo.Location = New System.Drawing.Point(411, 30)
        Me.dgvCDTruocMo.LrDangVaoDong = False
        Me.dgvCDTruocMo.LrDangVaoO = False
        Me.dgvCDTruocMo.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvCDTruocMo.MultiSelect = False
        Me.dgvCDTruocMo.Name = "dgvCDTruocMo"
        Me.dgvCDTruocMo.ReadOnly = True
        Me.dgvCDTruocMo.RowHeadersVisible = False
        Me.dgvCDTruocMo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCDTruocMo.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvCDTruocMo.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvCDTruocMo.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvCDTruocMo.RowTemplate.Height = 23
        Me.dgvCDTruocMo.Size = New System.Drawing.Size(540, 74)
        Me.dgvCDTruocMo.TabIndex = 14
        '
        'lblChanDoanTruocMo
        '
        Me.lblChanDoanTruocMo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChanDoanTruocMo.Location = New System.Drawing.Point(411, 11)
        Me.lblChanDoanTruocMo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblChanDoanTruocMo.Name = "lblChanDoanTruocMo"
        Me.lblChanDoanTruocMo.Size = New System.Drawing.Size(167, 16)
        Me.lblChanDoanTruocMo.TabIndex = 13
        Me.lblChanDoanTruocMo.Text = "Chẩn đoán trước thủ thuật:"
        '
        'txtNgayKetThucMo
        '
        Me.txtNgayKetThucMo.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayKetThucMo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayKetThucMo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayKetThucMo.Location = New System.Drawing.Point(159, 101)
        Me.txtNgayKetThucMo.LrBatBuoc = True
        Me.txtNgayKetThucMo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayKetThucMo.Name = "txtNgayKetThucMo"
        Me.txtNgayKetThucMo.ReadOnly = True
        Me.txtNgayKetThucMo.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayKetThucMo.TabIndex = 9
        Me.txtNgayKetThucMo.Value = New Date(CType(0, Long))
        '
        'lblNgayKetThucMo
        '
        Me.lblNgayKetThucMo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayKetThucMo.Location = New System.Drawing.Point(7, 104)
        Me.lblNgayKetThucMo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgayKetThucMo.Name = "lblNgayKetThucMo"
        Me.lblNgayKetThucMo.Size = New System.Drawing.Size(122, 16)
        Me.lblNgayKetThucMo.TabIndex = 8
        Me.lblNgayKetThucMo.Text = "Ngày giờ kết thúc:"
        '
        'txtNgayBatDauMo
        '
        Me.txtNgayBatDauMo.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayBatDauMo.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayBatDauMo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayBatDauMo.Location = New System.Drawing.Point(159, 77)
        Me.txtNgayBatDauMo.LrBatBuoc = True
        Me.txtNgayBatDauMo.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayBatDauMo.Name = "txtNgayBatDauMo"
        Me.txtNgayBatDauMo.ReadOnly = True
        Me.txtNgayBatDauMo.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayBatDauMo.TabIndex = 7
        Me.txtNgayBatDauMo.Value = New Date(CType(0, Long))
        '
        'lblNgayBatDauMo
        '
        Me.lblNgayBatDauMo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayBatDauMo.Location = New System.Drawing.Point(7, 80)
        Me.lblNgayBatDauMo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgayBatDauMo.Name = "lblNgayBatDauMo"
        Me.lblNgayBatDauMo.Size = New System.Drawing.Size(122, 16)
        Me.lblNgayBatDauMo.TabIndex = 6
        Me.lblNgayBatDauMo.Text = "Ngày giờ bắt đầu:"
        '
        'lblMaHinhThucPT
        '
        Me.lblMaHinhThucPT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaHinhThucPT.Location = New System.Drawing.Point(7, 8)
        Me.lblMaHinhThucPT.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaHinhThucPT.Name = "lblMaHinhThucPT"
        Me.lblMaHinhThucPT.Size = New System.Drawing.Size(124, 16)
        Me.lblMaHinhThucPT.TabIndex = 0
        Me.lblMaHinhThucPT.Text = "Hình thức thủ thuật:"
        '
        'txtMaCalralixPhapTD
        '
        Me.txtMaCalralixPhapTD.BackColor = System.Drawing.Color.White
        Me.txtMaCalralixPhapTD.Location = New System.Drawing.Point(159, 53)
        Me.txtMaCalralixPhapTD.LrCauLenhNguon = "spgetdmptphuongphaptd"
        Me.txtMaCalralixPhapTD.LrCotGiaTri = "maphuongphaptd"
        Me.txtMaCalralixPhapTD.LrCotHienThi = "tenphuongphaptd"
        Me.txtMaCalralixPhapTD.LrCotJaldetro = "jaldetro"
        Me.txtMaCalralixPhapTD.LrCotTimKiem = "maphuongphaptd,tenphuongphaptd"
        Me.txtMaCalralixPhapTD.LrCotTimKiemEn = "tenphuongphaptd"
        Me.txtMaCalralixPhapTD.LrDinhDangTieuDe = "maphuongphaptd|H=Mã|W=30;tenphuongphaptd|H=Tên|W=FILL"
        Me.txtMaCalralixPhapTD.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtMaCalralixPhapTD.LrTenBang = "dmptphuongphaptd"
        Me.txtMaCalralixPhapTD.Name = "txtMaCalralixPhapTD"
        Me.txtMaCalralixPhapTD.ReadOnly = True
        Me.txtMaCalralixPhapTD.Size = New System.Drawing.Size(248, 22)
        Me.txtMaCalralixPhapTD.TabIndex = 5
        Me.txtMaCalralixPhapTD.Tag = CType(resources.GetObject("txtMaCalralixPhapTD.Tag"), Object)
        '
        'lblMaCalralixPhapPT
        '
        Me.lblMaCalralixPhapPT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaCalralixPhapPT.Location = New System.Drawing.Point(7, 32)
        Me.lblMaCalralixPhapPT.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaCalralixPhapPT.Name = "lblMaCalralixPhapPT"
        Me.lblMaCalralixPhapPT.Size = New System.Drawing.Size(150, 16)
        Me.lblMaCalralixPhapPT.TabIndex = 2
        Me.lblMaCalralixPhapPT.Text = "Phương pháp thủ thuật:"
        '
        'txtMaCalralixPhapPT
        '
        Me.txtMaCalralixPhapPT.BackColor = System.Drawing.Color.White
        Me.txtMaCalralixPhapPT.Location = New System.Drawing.Point(159, 29)
        Me.txtMaCalralixPhapPT.LrCauLenhNguon = "spgetdmptphuongphappt"
        Me.txtMaCalralixPhapPT.LrCotGiaTri = "maphuongphappt"
        Me.txtMaCalralixPhapPT.LrCotHienThi = "tenphuongphappt"
        Me.txtMaCalralixPhapPT.LrCotJaldetro = "jaldetro"
        Me.txtMaCalralixPhapPT.LrCotTimKiem = "maphuongphappt,tenphuongphappt"
        Me.txtMaCalralixPhapPT.LrCotTimKiemEn = "tenphuongphappt"
        Me.txtMaCalralixPhapPT.LrDinhDangTieuDe = "maphuongphappt|H=Mã|W=30;tenphuongphappt|H=Tên|W=FILL;"
        Me.txtMaCalralixPhapPT.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtMaCalralixPhapPT.LrTenBang = "dmptphuongphappt"
        Me.txtMaCalralixPhapPT.Name = "txtMaCalralixPhapPT"
        Me.txtMaCalralixPhapPT.ReadOnly = True
        Me.txtMaCalralixPhapPT.Size = New System.Drawing.Size(248, 22)
        Me.txtMaCalralixPhapPT.TabIndex = 3
        Me.txtMaCalralixPhapPT.Tag = CType(resources.GetObject("txtMaCalralixPhapPT.Tag"), Object)
        '
        'lblMaCalralixPhapTD
        '
        Me.lblMaCalralixPhapTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaCalralixPhapTD.Location = New System.Drawing.Point(7, 56)
        Me.lblMaCalralixPhapTD.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaCalralixPhapTD.Name = "lblMaCalralixPhapTD"
        Me.lblMaCalralixPhapTD.Size = New System.Drawing.Size(142, 16)
        Me.lblMaCalralixPhapTD.TabIndex = 4
        Me.lblMaCalralixPhapTD.Text = "Phương pháp trừ đau:"
        '
        'txtMaHinhThucPT
        '
        Me.txtMaHinhThucPT.BackColor = System.Drawing.Color.White
        Me.txtMaHinhThucPT.Location = New System.Drawing.Point(159, 5)
        Me.txtMaHinhThucPT.LrCauLenhNguon = "spgetdmpthinhthucpt"
        Me.txtMaHinhThucPT.LrCotGiaTri = "mahinhthucpt"
        Me.txtMaHinhThucPT.LrCotHienThi = "tenhinhthucpt"
        Me.txtMaHinhThucPT.LrCotJaldetro = "jaldetro"
        Me.txtMaHinhThucPT.LrCotTimKiem = "mahinhthucpt,tenhinhthucpt"
        Me.txtMaHinhThucPT.LrCotTimKiemEn = "tenhinhthucpt"
        Me.txtMaHinhThucPT.LrDinhDangTieuDe = "mahinhthucpt|H=Mã|W=30;tenhinhthucpt|H=Tên|W=FILL;"
        Me.txtMaHinhThucPT.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtMaHinhThucPT.LrTenBang = "dmpthinhthucpt"
        Me.txtMaHinhThucPT.Name = "txtMaHinhThucPT"
        Me.txtMaHinhThucPT.ReadOnly = True
        Me.txtMaHinhThucPT.Size = New System.Drawing.Size(124, 22)
        Me.txtMaHinhThucPT.TabIndex = 1
        Me.txtMaHinhThucPT.Tag = CType(resources.GetObject("txtMaHinhThucPT.Tag"), Object)
        '
        'tpThucHien
        '
        Me.tpThucHien.Controls.Add(Me.ptbXoaNTH)
        Me.tpThucHien.Controls.Add(Me.dgvThucHien)
        Me.tpThucHien.Controls.Add(Me.pnTrinhTu)
        Me.tpThucHien.Location = New System.Drawing.Point(4, 25)
        Me.tpThucHien.Name = "tpThucHien"
        Me.tpThucHien.Padding = New System.Windows.Forms.Padding(3)
        Me.tpThucHien.Size = New System.Drawing.Size(955, 209)
        Me.tpThucHien.TabIndex = 1
        Me.tpThucHien.Text = "Thực hiện thủ thuật"
        Me.tpThucHien.UseVisualStyleBackColor = True
        '
        'ptbXoaNTH
        '
        Me.ptbXoaNTH.BackgroundImage = Global.My.Resources.Resources.Xoa
        Me.ptbXoaNTH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbXoaNTH.Location = New System.Drawing.Point(303, 9)
        Me.ptbXoaNTH.Name = "ptbXoaNTH"
        Me.ptbXoaNTH.Size = New System.Drawing.Size(20, 20)
        Me.ptbXoaNTH.TabIndex = 30
        Me.ptbXoaNTH.TabStop = False
        '
        'dgvThucHien
        '
        Me.dgvThucHien.AllowUserToAddRows = False
        Me.dgvThucHien.AllowUserToDeleteRows = False
        Me.dgvThucHien.AllowUserToResizeColumns = False
        Me.dgvThucHien.AllowUserToResizeRows = False
        Me.dgvThucHien.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvThucHien.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvThucHien.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle39.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle39.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle39.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle39.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle39.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle39.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvThucHien.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle39
        Me.dgvThucHien.ColumnHeadersHeight = 26
        Me.dgvThucHien.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvThucHien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvThucHien.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvThucHien.EnableHeadersVisualStyles = False
        Me.dgvThucHien.GridColor = System.Drawing.Color.LightGray
        Me.dgvThucHien.Location = New System.Drawing.Point(3, 3)
        Me.dgvThucHien.LrDangVaoDong = True
        Me.dgvThucHien.LrDangVaoO = True
        Me.dgvThucHien.LrDanhSoDong = False
        Me.dgvThucHien.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvThucHien.MultiSelect = False
        Me.dgvThucHien.Name = "dgvThucHien"
        Me.dgvThucHien.ReadOnly = True
        Me.dgvThucHien.RowHeadersWidth = 24
        Me.dgvThucHien.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvThucHien.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvThucHien.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvThucHien.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvThucHien.Size = New System.Drawing.Size(385, 203)
        Me.dgvThucHien.TabIndex = 0
        '
        'pnTrinhTu
        '
        Me.pnTrinhTu.Controls.Add(Me.txtNguoiKy)
        Me.pnTrinhTu.Controls.Add(Me.lblNguoiKy)
        Me.pnTrinhTu.Controls.Add(Me.txtMoTa)
        Me.pnTrinhTu.Controls.Add(Me.ptbMoTa)
        Me.pnTrinhTu.Controls.Add(Me.txtDanLuu)
        Me.pnTrinhTu.Controls.Add(Me.txtBac)
        Me.pnTrinhTu.Controls.Add(Me.lblDanLuu)
        Me.pnTrinhTu.Controls.Add(Me.lblNgayCatChi)
        Me.pnTrinhTu.Controls.Add(Me.txtNgayCatChi)
        Me.pnTrinhTu.Controls.Add(Me.lblBac)
        Me.pnTrinhTu.Controls.Add(Me.cboMoTa)
        Me.pnTrinhTu.Controls.Add(Me.txtNgayRutDanLuu)
        Me.pnTrinhTu.Controls.Add(Me.lblNgayRutDanLuu)
        Me.pnTrinhTu.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnTrinhTu.Location = New System.Drawing.Point(388, 3)
        Me.pnTrinhTu.Name = "pnTrinhTu"
        Me.pnTrinhTu.Size = New System.Drawing.Size(564, 203)
        Me.pnTrinhTu.TabIndex = 0
        '
        'txtNguoiKy
        '
        Me.txtNguoiKy.BackColor = System.Drawing.SystemColors.Window
        Me.txtNguoiKy.Location = New System.Drawing.Point(87, 57)
        Me.txtNguoiKy.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtNguoiKy.LrCotGiaTri = "manv"
        Me.txtNguoiKy.LrCotHienThi = "tennv"
        Me.txtNguoiKy.LrCotJaldetro = "nghiviec"
        Me.txtNguoiKy.LrCotTimKiem = "manv,tennv"
        Me.txtNguoiKy.LrCotTimKiemEn = "tennv"
        Me.txtNguoiKy.LrCuonChuot = True
        Me.txtNguoiKy.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40;"
        Me.txtNguoiKy.LrKichThuocLuoi = New System.Drawing.Size(240, 221)
        Me.txtNguoiKy.LrSoDongHienThi = 10
        Me.txtNguoiKy.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtNguoiKy.LrTimDungTruoc = True
        Me.txtNguoiKy.Name = "txtNguoiKy"
        Me.txtNguoiKy.Size = New System.Drawing.Size(200, 22)
        Me.txtNguoiKy.TabIndex = 9
        Me.txtNguoiKy.Tag = CType(resources.GetObject("txtNguoiKy.Tag"), Object)
        '
        'lblNguoiKy
        '
        Me.lblNguoiKy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNguoiKy.Location = New System.Drawing.Point(7, 60)
        Me.lblNguoiKy.LrHienDauNhac = False
        Me.lblNguoiKy.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNguoiKy.Name = "lblNguoiKy"
        Me.lblNguoiKy.Size = New System.Drawing.Size(63, 16)
        Me.lblNguoiKy.TabIndex = 8
        Me.lblNguoiKy.Text = "Người ký:"
        '
        'txtMoTa
        '
        Me.txtMoTa.BackColor = System.Drawing.SystemColors.Control
        Me.txtMoTa.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtMoTa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoTa.Location = New System.Drawing.Point(0, 83)
        Me.txtMoTa.LrCaoDau = 142
        Me.txtMoTa.LrDuoi = False
        Me.txtMoTa.LrLan = 20
        Me.txtMoTa.Margin = New System.Windows.Forms.Padding(0)
        Me.txtMoTa.Name = "txtMoTa"
        Me.txtMoTa.ReadOnly = True
        Me.txtMoTa.Size = New System.Drawing.Size(564, 120)
        Me.txtMoTa.TabIndex = 11
        '
        'ptbMoTa
        '
        Me.ptbMoTa.BackgroundImage = Global.My.Resources.Resources.Execute
        Me.ptbMoTa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbMoTa.Location = New System.Drawing.Point(530, 56)
        Me.ptbMoTa.Name = "ptbMoTa"
        Me.ptbMoTa.Size = New System.Drawing.Size(24, 24)
        Me.ptbMoTa.TabIndex = 26
        Me.ptbMoTa.TabStop = False
        '
        'txtDanLuu
        '
        Me.txtDanLuu.BackColor = System.Drawing.SystemColors.Window
        Me.txtDanLuu.Location = New System.Drawing.Point(87, 5)
        Me.txtDanLuu.Name = "txtDanLuu"
        Me.txtDanLuu.ReadOnly = True
        Me.txtDanLuu.Size = New System.Drawing.Size(200, 22)
        Me.txtDanLuu.TabIndex = 1
        '
        'txtBac
        '
        Me.txtBac.BackColor = System.Drawing.SystemColors.Window
        Me.txtBac.Location = New System.Drawing.Point(87, 31)
        Me.txtBac.Name = "txtBac"
        Me.txtBac.ReadOnly = True
        Me.txtBac.Size = New System.Drawing.Size(200, 22)
        Me.txtBac.TabIndex = 3
        '
        'lblDanLuu
        '
        Me.lblDanLuu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDanLuu.Location = New System.Drawing.Point(7, 8)
        Me.lblDanLuu.LrHienDauNhac = False
        Me.lblDanLuu.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDanLuu.Name = "lblDanLuu"
        Me.lblDanLuu.Size = New System.Drawing.Size(55, 16)
        Me.lblDanLuu.TabIndex = 0
        Me.lblDanLuu.Text = "Dẫn lưu:"
        '
        'lblNgayCatChi
        '
        Me.lblNgayCatChi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayCatChi.Location = New System.Drawing.Point(312, 34)
        Me.lblNgayCatChi.LrHienDauNhac = False
        Me.lblNgayCatChi.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgayCatChi.Name = "lblNgayCatChi"
        Me.lblNgayCatChi.Size = New System.Drawing.Size(84, 16)
        Me.lblNgayCatChi.TabIndex = 6
        Me.lblNgayCatChi.Text = "Ngày cắt chỉ:"
        '
        'txtNgayCatChi
        '
        Me.txtNgayCatChi.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayCatChi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayCatChi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayCatChi.Location = New System.Drawing.Point(435, 31)
        Me.txtNgayCatChi.LrKieuNhap = LrSystemCore.KieuNhapNgay.NgayThangNam
        Me.txtNgayCatChi.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayCatChi.Name = "txtNgayCatChi"
        Me.txtNgayCatChi.ReadOnly = True
        Me.txtNgayCatChi.Size = New System.Drawing.Size(87, 22)
        Me.txtNgayCatChi.TabIndex = 7
        Me.txtNgayCatChi.Value = New Date(CType(0, Long))
        '
        'lblBac
        '
        Me.lblBac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBac.Location = New System.Drawing.Point(7, 34)
        Me.lblBac.LrHienDauNhac = False
        Me.lblBac.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBac.Name = "lblBac"
        Me.lblBac.Size = New System.Drawing.Size(34, 16)
        Me.lblBac.TabIndex = 2
        Me.lblBac.Text = "Bấc:"
        '
        'cboMoTa
        '
        Me.cboMoTa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMoTa.FormattingEnabled = True
        Me.cboMoTa.Location = New System.Drawing.Point(312, 56)
        Me.cboMoTa.LrCotTimKiem = "mamota,viettat,tenmota,mota"
        Me.cboMoTa.LrCotTimKiemEn = "viettat,tenmota,mota"
        Me.cboMoTa.LrDinhDangTieuDe = "mamota|H=Mã|W=50|A=32;viettat|H=Viết tắt|W=100;tenmota|H=Tên mô tả|W=200;mota|H=N" & _
    "ội dung|W=FILL"
        Me.cboMoTa.LrKichThuocLuoi = New System.Drawing.Size(700, 133)
        Me.cboMoTa.LrTimKhongDau = True
        Me.cboMoTa.Name = "cboMoTa"
        Me.cboMoTa.ReadOnly = True
        Me.cboMoTa.SelectedItem = Nothing
        Me.cboMoTa.Size = New System.Drawing.Size(210, 24)
        Me.cboMoTa.TabIndex = 10
        '
        'txtNgayRutDanLuu
        '
        Me.txtNgayRutDanLuu.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayRutDanLuu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayRutDanLuu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayRutDanLuu.Location = New System.Drawing.Point(435, 5)
        Me.txtNgayRutDanLuu.LrKieuNhap = LrSystemCore.KieuNhapNgay.NgayThangNam
        Me.txtNgayRutDanLuu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayRutDanLuu.Name = "txtNgayRutDanLuu"
        Me.txtNgayRutDanLuu.ReadOnly = True
        Me.txtNgayRutDanLuu.Size = New System.Drawing.Size(87, 22)
        Me.txtNgayRutDanLuu.TabIndex = 5
        Me.txtNgayRutDanLuu.Value = New Date(CType(0, Long))
        '
        'lblNgayRutDanLuu
        '
        Me.lblNgayRutDanLuu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayRutDanLuu.Location = New System.Drawing.Point(312, 8)
        Me.lblNgayRutDanLuu.LrHienDauNhac = False
        Me.lblNgayRutDanLuu.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgayRutDanLuu.Name = "lblNgayRutDanLuu"
        Me.lblNgayRutDanLuu.Size = New System.Drawing.Size(106, 16)
        Me.lblNgayRutDanLuu.TabIndex = 4
        Me.lblNgayRutDanLuu.Text = "Ngày rút dẫn lưu:"
        '
        'tpKhac
        '
        Me.tpKhac.Controls.Add(Me.lblAnh)
        Me.tpKhac.Controls.Add(Me.hsbAnh)
        Me.tpKhac.Controls.Add(Me.btnChinhSuaLuocDo)
        Me.tpKhac.Controls.Add(Me.lblGhiChu)
        Me.tpKhac.Controls.Add(Me.txtGhiChu)
        Me.tpKhac.Controls.Add(Me.btnXoaLuocDo)
        Me.tpKhac.Controls.Add(Me.btnChonLuocDo)
        Me.tpKhac.Controls.Add(Me.lblLuocDo)
        Me.tpKhac.Controls.Add(Me.ptbLuocDo)
        Me.tpKhac.Location = New System.Drawing.Point(4, 25)
        Me.tpKhac.Name = "tpKhac"
        Me.tpKhac.Size = New System.Drawing.Size(955, 209)
        Me.tpKhac.TabIndex = 2
        Me.tpKhac.Text = "Thông tin khác"
        Me.tpKhac.UseVisualStyleBackColor = True
        '
        'lblAnh
        '
        Me.lblAnh.AutoSize = True
        Me.lblAnh.Location = New System.Drawing.Point(142, 6)
        Me.lblAnh.Name = "lblAnh"
        Me.lblAnh.Size = New System.Drawing.Size(25, 16)
        Me.lblAnh.TabIndex = 9
        Me.lblAnh.Text = "0/0"
        Me.oToolTip.SetToolTip(Me.lblAnh, "0/0")
        '
        'hsbAnh
        '
        Me.hsbAnh.LargeChange = 1
        Me.hsbAnh.Location = New System.Drawing.Point(62, 3)
        Me.hsbAnh.Maximum = 0
        Me.hsbAnh.Name = "hsbAnh"
        Me.hsbAnh.Size = New System.Drawing.Size(80, 23)
        Me.hsbAnh.TabIndex = 8
        '
        'btnChinhSuaLuocDo
        '
        Me.btnChinhSuaLuocDo.Image = Global.My.Resources.Resources.image_16px
        Me.btnChinhSuaLuocDo.Location = New System.Drawing.Point(306, 3)
        Me.btnChinhSuaLuocDo.MaximumSize = New System.Drawing.Size(33, 23)
        Me.btnChinhSuaLuocDo.MinimumSize = New System.Drawing.Size(33, 23)
        Me.btnChinhSuaLuocDo.Name = "btnChinhSuaLuocDo"
        Me.btnChinhSuaLuocDo.Size = New System.Drawing.Size(33, 23)
        Me.btnChinhSuaLuocDo.TabIndex = 7
        Me.btnChinhSuaLuocDo.TabStop = False
        Me.oToolTip.SetToolTip(Me.btnChinhSuaLuocDo, "Chọn và chỉnh sửa ảnh lược đồ, dữ Ctrl khi bấm nút này để thêm được ảnh lược đồ")
        Me.btnChinhSuaLuocDo.UseVisualStyleBackColor = True
        '
        'lblGhiChu
        '
        Me.lblGhiChu.AutoSize = True
        Me.lblGhiChu.Location = New System.Drawing.Point(415, 9)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(54, 16)
        Me.lblGhiChu.TabIndex = 6
        Me.lblGhiChu.Text = "Ghi chú:"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtGhiChu.BackColor = System.Drawing.Color.White
        Me.txtGhiChu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtGhiChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGhiChu.Location = New System.Drawing.Point(412, 29)
        Me.txtGhiChu.MaxLength = 1024
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.ReadOnly = True
        Me.txtGhiChu.Size = New System.Drawing.Size(539, 176)
        Me.txtGhiChu.TabIndex = 5
        Me.txtGhiChu.Text = ""
        '
        'btnXoaLuocDo
        '
        Me.btnXoaLuocDo.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoaLuocDo.Location = New System.Drawing.Point(341, 3)
        Me.btnXoaLuocDo.MaximumSize = New System.Drawing.Size(33, 23)
        Me.btnXoaLuocDo.MinimumSize = New System.Drawing.Size(33, 23)
        Me.btnXoaLuocDo.Name = "btnXoaLuocDo"
        Me.btnXoaLuocDo.Size = New System.Drawing.Size(33, 23)
        Me.btnXoaLuocDo.TabIndex = 1
        Me.btnXoaLuocDo.TabStop = False
        Me.oToolTip.SetToolTip(Me.btnXoaLuocDo, "Xoá ảnh lược đồ")
        Me.btnXoaLuocDo.UseVisualStyleBackColor = True
        '
        'btnChonLuocDo
        '
        Me.btnChonLuocDo.Location = New System.Drawing.Point(376, 3)
        Me.btnChonLuocDo.MaximumSize = New System.Drawing.Size(33, 23)
        Me.btnChonLuocDo.MinimumSize = New System.Drawing.Size(33, 23)
        Me.btnChonLuocDo.Name = "btnChonLuocDo"
        Me.btnChonLuocDo.Size = New System.Drawing.Size(33, 23)
        Me.btnChonLuocDo.TabIndex = 2
        Me.btnChonLuocDo.TabStop = False
        Me.btnChonLuocDo.Text = "..."
        Me.oToolTip.SetToolTip(Me.btnChonLuocDo, "Chọn ảnh lược đồ, dữ Ctrl khi bấm nút này để thêm được ảnh lược đồ")
        Me.btnChonLuocDo.UseVisualStyleBackColor = True
        '
        'lblLuocDo
        '
        Me.lblLuocDo.AutoSize = True
        Me.lblLuocDo.Location = New System.Drawing.Point(4, 6)
        Me.lblLuocDo.Name = "lblLuocDo"
        Me.lblLuocDo.Size = New System.Drawing.Size(58, 16)
        Me.lblLuocDo.TabIndex = 0
        Me.lblLuocDo.Text = "Lược đồ:"
        '
        'ptbLuocDo
        '
        Me.ptbLuocDo.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.ptbLuocDo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ptbLuocDo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ptbLuocDo.Location = New System.Drawing.Point(4, 29)
        Me.ptbLuocDo.Name = "ptbLuocDo"
        Me.ptbLuocDo.Size = New System.Drawing.Size(405, 176)
        Me.ptbLuocDo.TabIndex = 4
        Me.ptbLuocDo.TabStop = False
        '
        'tbQuariMex
        '
        Me.tbQuariMex.Controls.Add(Me.txtQuariMex)
        Me.tbQuariMex.Location = New System.Drawing.Point(4, 25)
        Me.tbQuariMex.Name = "tbQuariMex"
        Me.tbQuariMex.Padding = New System.Windows.Forms.Padding(3)
        Me.tbQuariMex.Size = New System.Drawing.Size(955, 209)
        Me.tbQuariMex.TabIndex = 3
        Me.tbQuariMex.Text = "Diễn biến"
        Me.tbQuariMex.UseVisualStyleBackColor = True
        '
        'txtQuariMex
        '
        Me.txtQuariMex.BackColor = System.Drawing.Color.White
        Me.txtQuariMex.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtQuariMex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtQuariMex.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQuariMex.Location = New System.Drawing.Point(3, 3)
        Me.txtQuariMex.MaxLength = 1024
        Me.txtQuariMex.Name = "txtQuariMex"
        Me.txtQuariMex.ReadOnly = True
        Me.txtQuariMex.Size = New System.Drawing.Size(949, 203)
        Me.txtQuariMex.TabIndex = 1
        Me.txtQuariMex.Text = ""
        '
        'tbHoiChan
        '
        Me.tbHoiChan.Controls.Add(Me.txtHoiChan)
        Me.tbHoiChan.Location = New System.Drawing.Point(4, 25)
        Me.tbHoiChan.Name = "tbHoiChan"
        Me.tbHoiChan.Padding = New System.Windows.Forms.Padding(3)
        Me.tbHoiChan.Size = New System.Drawing.Size(955, 209)
        Me.tbHoiChan.TabIndex = 4
        Me.tbHoiChan.Text = "Hội chẩn"
        Me.tbHoiChan.UseVisualStyleBackColor = True
        '
        'txtHoiChan
        '
        Me.txtHoiChan.BackColor = System.Drawing.Color.White
        Me.txtHoiChan.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtHoiChan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtHoiChan.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoiChan.Location = New System.Drawing.Point(3, 3)
        Me.txtHoiChan.MaxLength = 1024
        Me.txtHoiChan.Name = "txtHoiChan"
        Me.txtHoiChan.ReadOnly = True
        Me.txtHoiChan.Size = New System.Drawing.Size(949, 203)
        Me.txtHoiChan.TabIndex = 1
        Me.txtHoiChan.Text = ""
        '
        'lblKeNgang2
        '
        Me.lblKeNgang2.BackColor = System.Drawing.Color.LightGray
        Me.lblKeNgang2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang2.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang2.Name = "lblKeNgang2"
        Me.lblKeNgang2.Size = New System.Drawing.Size(963, 1)
        Me.lblKeNgang2.TabIndex = 7
        '
        'lblKeDoc1
        '
        Me.lblKeDoc1.BackColor = System.Drawing.Color.LightGray
        Me.lblKeDoc1.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblKeDoc1.Location = New System.Drawing.Point(0, 0)
        Me.lblKeDoc1.Name = "lblKeDoc1"
        Me.lblKeDoc1.Size = New System.Drawing.Size(1, 464)
        Me.lblKeDoc1.TabIndex = 8
        '
        'pnBN
        '
        Me.pnBN.Controls.Add(Me.dgvBN)
        Me.pnBN.Controls.Add(Me.pnLocBN)
        Me.pnBN.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnBN.Location = New System.Drawing.Point(0, 0)
        Me.pnBN.Name = "pnBN"
        Me.pnBN.Size = New System.Drawing.Size(300, 464)
        Me.pnBN.TabIndex = 0
        '
        'dgvBN
        '
        Me.dgvBN.AllowUserToAddRows = False
        Me.dgvBN.AllowUserToDeleteRows = False
        Me.dgvBN.AllowUserToResizeColumns = False
        Me.dgvBN.AllowUserToResizeRows = False
        Me.dgvBN.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvBN.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvBN.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvBN.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle40
        Me.dgvBN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvBN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvBN.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvBN.GridColor = System.Drawing.Color.LightGray
        Me.dgvBN.Location = New System.Drawing.Point(0, 0)
        Me.dgvBN.LrDangVaoDong = False
        Me.dgvBN.LrDangVaoO = False
        Me.dgvBN.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvBN.MultiSelect = False
        Me.dgvBN.Name = "dgvBN"
        Me.dgvBN.ReadOnly = True
        Me.dgvBN.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvBN.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvBN.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvBN.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvBN.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvBN.Size = New System.Drawing.Size(300, 430)
        Me.dgvBN.TabIndex = 0
        '
        'pnLocBN
        '
        Me.pnLocBN.Controls.Add(Me.cboLocTim)
        Me.pnLocBN.Controls.Add(Me.txtLocTim)
        Me.pnLocBN.Controls.Add(Me.chkLocTim)
        Me.pnLocBN.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnLocBN.Location = New System.Drawing.Point(0, 430)
        Me.pnLocBN.Name = "pnLocBN"
        Me.pnLocBN.Size = New System.Drawing.Size(300, 34)
        Me.pnLocBN.TabIndex = 1
        '
        'cboLocTim
        '
        Me.cboLocTim.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cboLocTim.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocTim.FormattingEnabled = True
        Me.cboLocTim.Location = New System.Drawing.Point(28, 5)
        Me.cboLocTim.LrDinhDangTieuDe = "ten|H=Tên|W=FILL;"
        Me.cboLocTim.LrKichThuocLuoi = New System.Drawing.Size(200, 331)
        Me.cboLocTim.LrSoDongHienThi = 15
        Me.cboLocTim.Name = "cboLocTim"
        Me.cboLocTim.SelectedItem = Nothing
        Me.cboLocTim.Size = New System.Drawing.Size(140, 24)
        Me.cboLocTim.TabIndex = 1
        '
        'txtLocTim
        '
        Me.txtLocTim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtLocTim.Location = New System.Drawing.Point(174, 6)
        Me.txtLocTim.LrHienInMo = "Tìm kiếm"
        Me.txtLocTim.Name = "txtLocTim"
        Me.txtLocTim.Size = New System.Drawing.Size(120, 22)
        Me.txtLocTim.TabIndex = 2
        '
        'chkLocTim
        '
        Me.chkLocTim.AutoSize = True
        Me.chkLocTim.CheckedNumber = 0
        Me.chkLocTim.Location = New System.Drawing.Point(8, 10)
        Me.chkLocTim.Name = "chkLocTim"
        Me.chkLocTim.Size = New System.Drawing.Size(15, 14)
        Me.chkLocTim.TabIndex = 0
        Me.oToolTip.SetToolTip(Me.chkLocTim, "Lọc (chọn) danh sách?")
        Me.chkLocTim.UseVisualStyleBackColor = True
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnThietLap)
        Me.pnNutBam.Controls.Add(Me.btnThuPhong)
        Me.pnNutBam.Controls.Add(Me.btnThuongQuy)
        Me.pnNutBam.Controls.Add(Me.btnThem)
        Me.pnNutBam.Controls.Add(Me.btnYLenh)
        Me.pnNutBam.Controls.Add(Me.btnTuTruc)
        Me.pnNutBam.Controls.Add(Me.btnInDS)
        Me.pnNutBam.Controls.Add(Me.btnTaiLai)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.btnSua)
        Me.pnNutBam.Controls.Add(Me.lblKeNgang3)
        Me.pnNutBam.Controls.Add(Me.btnInPhieu)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 546)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(1264, 40)
        Me.pnNutBam.TabIndex = 2
        '
        'btnThietLap
        '
        Me.btnThietLap.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnThietLap.ExPanel.Controls.Add(Me.btnMayThucHien)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLChonDichVu)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLGiuEvrofenDKLoc)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLLayThoiGianKhaiBao)
        Me.btnThietLap.ExPanel.Controls.Add(Me.cboTLNhom)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLNhom)
        Me.btnThietLap.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThietLap.ExPanel.Location = New System.Drawing.Point(36, 466)
        Me.btnThietLap.ExPanel.Name = "ExPanel"
        Me.btnThietLap.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThietLap.ExPanel.Size = New System.Drawing.Size(284, 85)
        Me.btnThietLap.ExPanel.TabIndex = 0
        Me.btnThietLap.ExPanelSize = New System.Drawing.Size(284, 85)
        Me.btnThietLap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThietLap.Image = Global.My.Resources.Resources.Execute
        Me.btnThietLap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThietLap.Location = New System.Drawing.Point(36, 5)
        Me.btnThietLap.MaximumSize = New System.Drawing.Size(40, 30)
        Me.btnThietLap.MinimumSize = New System.Drawing.Size(40, 30)
        Me.btnThietLap.Name = "btnThietLap"
        Me.btnThietLap.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Upper_Right
        Me.btnThietLap.Size = New System.Drawing.Size(40, 30)
        Me.btnThietLap.SplitButtonMouseThrough = True
        Me.btnThietLap.SplitImage = CType(resources.GetObject("btnThietLap.SplitImage"), System.Drawing.Image)
        Me.btnThietLap.SplitLineVisible = False
        Me.btnThietLap.TabIndex = 12
        Me.btnThietLap.TabStop = False
        Me.btnThietLap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnThietLap, "Thiết lập cửa sổ")
        Me.btnThietLap.UseVisualStyleBackColor = True
        '
        'btnMayThucHien
        '
        Me.btnMayThucHien.Location = New System.Drawing.Point(5, 32)
        Me.btnMayThucHien.MaximumSize = New System.Drawing.Size(67, 49)
        Me.btnMayThucHien.MinimumSize = New System.Drawing.Size(67, 49)
        Me.btnMayThucHien.Name = "btnMayThucHien"
        Me.btnMayThucHien.Size = New System.Drawing.Size(67, 49)
        Me.btnMayThucHien.TabIndex = 5
        Me.btnMayThucHien.Text = "Máy thực hiện"
        Me.btnMayThucHien.UseVisualStyleBackColor = True
        '
        'chkTLChonDichVu
        '
        Me.chkTLChonDichVu.AutoSize = True
        Me.chkTLChonDichVu.CheckedNumber = 0
        Me.chkTLChonDichVu.Location = New System.Drawing.Point(76, 47)
        Me.chkTLChonDichVu.Name = "chkTLChonDichVu"
        Me.chkTLChonDichVu.Size = New System.Drawing.Size(191, 20)
        Me.chkTLChonDichVu.TabIndex = 4
        Me.chkTLChonDichVu.Text = "Chọn/Bỏ chọn theo dịch vụ?"
        Me.oToolTip.SetToolTip(Me.chkTLChonDichVu, "Chọn/Bỏ chọn theo dịch vụ khi xác định dịch vụ thao tác?")
        Me.chkTLChonDichVu.UseVisualStyleBackColor = True
        '
        'chkTLGiuEvrofenDKLoc
        '
        Me.chkTLGiuEvrofenDKLoc.AutoSize = True
        Me.chkTLGiuEvrofenDKLoc.CheckedNumber = 0
        Me.chkTLGiuEvrofenDKLoc.Location = New System.Drawing.Point(76, 64)
        Me.chkTLGiuEvrofenDKLoc.Name = "chkTLGiuEvrofenDKLoc"
        Me.chkTLGiuEvrofenDKLoc.Size = New System.Drawing.Size(178, 20)
        Me.chkTLGiuEvrofenDKLoc.TabIndex = 3
        Me.chkTLGiuEvrofenDKLoc.Text = "Giữ nguyên điều kiện lọc?"
        Me.oToolTip.SetToolTip(Me.chkTLGiuEvrofenDKLoc, "Giữ nguyên điều kiện lọc khi nạp lại dữ liệu?")
        Me.chkTLGiuEvrofenDKLoc.UseVisualStyleBackColor = True
        '
        'chkTLLayThoiGianKhaiBao
        '
        Me.chkTLLayThoiGianKhaiBao.AutoSize = True
        Me.chkTLLayThoiGianKhaiBao.CheckedNumber = 0
        Me.chkTLLayThoiGianKhaiBao.Location = New System.Drawing.Point(76, 30)
        Me.chkTLLayThoiGianKhaiBao.Name = "chkTLLayThoiGianKhaiBao"
        Me.chkTLLayThoiGianKhaiBao.Size = New System.Drawing.Size(207, 20)
        Me.chkTLLayThoiGianKhaiBao.TabIndex = 2
        Me.chkTLLayThoiGianKhaiBao.Text = "Lấy thời gian làm đã khai báo?"
        Me.oToolTip.SetToolTip(Me.chkTLLayThoiGianKhaiBao, resources.GetString("chkTLLayThoiGianKhaiBao.ToolTip"))
        Me.chkTLLayThoiGianKhaiBao.UseVisualStyleBackColor = True
        '
        'cboTLNhom
        '
        Me.cboTLNhom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTLNhom.FormattingEnabled = True
        Me.cboTLNhom.Location = New System.Drawing.Point(76, 4)
        Me.cboTLNhom.Name = "cboTLNhom"
        Me.cboTLNhom.Size = New System.Drawing.Size(204, 24)
        Me.cboTLNhom.TabIndex = 1
        '
        'lblTLNhom
        '
        Me.lblTLNhom.AutoSize = True
        Me.lblTLNhom.Location = New System.Drawing.Point(8, 8)
        Me.lblTLNhom.Name = "lblTLNhom"
        Me.lblTLNhom.Size = New System.Drawing.Size(66, 16)
        Me.lblTLNhom.TabIndex = 0
        Me.lblTLNhom.Text = "Cột nhóm:"
        '
        'btnThuPhong
        '
        Me.btnThuPhong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThuPhong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThuPhong.Image = Global.My.Resources.Resources.r5
        Me.btnThuPhong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThuPhong.Location = New System.Drawing.Point(6, 5)
        Me.btnThuPhong.Name = "btnThuPhong"
        Me.btnThuPhong.Size = New System.Drawing.Size(30, 30)
        Me.btnThuPhong.TabIndex = 0
        Me.btnThuPhong.TabStop = False
        Me.btnThuPhong.Tag = "0"
        Me.btnThuPhong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnThuPhong, "Đóng/Mở danh sách bệnh nhân")
        Me.btnThuPhong.UseVisualStyleBackColor = True
        '
        'btnThuongQuy
        '
        Me.btnThuongQuy.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThuongQuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThuongQuy.Image = Global.My.Resources.Resources.ToTrinh
        Me.btnThuongQuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThuongQuy.Location = New System.Drawing.Point(76, 5)
        Me.btnThuongQuy.Name = "btnThuongQuy"
        Me.btnThuongQuy.Size = New System.Drawing.Size(130, 30)
        Me.btnThuongQuy.TabIndex = 1
        Me.btnThuongQuy.TabStop = False
        Me.btnThuongQuy.Text = "Thường quy (F6)"
        Me.btnThuongQuy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThuongQuy.UseVisualStyleBackColor = True
        '
        'btnThem
        '
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(525, 5)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(95, 30)
        Me.btnThem.TabIndex = 5
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'btnYLenh
        '
        Me.btnYLenh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnYLenh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnYLenh.Image = Global.My.Resources.Resources.DieuTri
        Me.btnYLenh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnYLenh.Location = New System.Drawing.Point(316, 5)
        Me.btnYLenh.Name = "btnYLenh"
        Me.btnYLenh.Size = New System.Drawing.Size(75, 30)
        Me.btnYLenh.TabIndex = 3
        Me.btnYLenh.TabStop = False
        Me.btnYLenh.Text = "Y lệnh"
        Me.btnYLenh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnYLenh.UseVisualStyleBackColor = True
        '
        'btnTuTruc
        '
        Me.btnTuTruc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTuTruc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTuTruc.Image = Global.My.Resources.Resources.TuTruc
        Me.btnTuTruc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTuTruc.Location = New System.Drawing.Point(206, 5)
        Me.btnTuTruc.Name = "btnTuTruc"
        Me.btnTuTruc.Size = New System.Drawing.Size(110, 30)
        Me.btnTuTruc.TabIndex = 2
        Me.btnTuTruc.TabStop = False
        Me.btnTuTruc.Text = "Thuốc tủ trực"
        Me.btnTuTruc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTuTruc.UseVisualStyleBackColor = True
        '
        'btnInDS
        '
        Me.btnInDS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInDS.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInDS.CheckInLuon.AutoSize = True
        Me.btnInDS.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnInDS.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInDS.CheckInLuon.Name = "ChkInLuon"
        Me.btnInDS.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInDS.CheckInLuon.TabIndex = 0
        Me.btnInDS.CheckInLuon.Text = "In &luôn"
        Me.btnInDS.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInDS.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInDS.CheckMacDinh.AutoSize = True
        Me.btnInDS.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnInDS.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInDS.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInDS.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInDS.CheckMacDinh.TabIndex = 0
        Me.btnInDS.CheckMacDinh.Text = "&Mặc định"
        Me.btnInDS.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInDS.chkInLuon = Me.btnInDS.CheckInLuon
        '
        'btnInDS.ExPanel
        '
        Me.btnInDS.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInDS.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInDS.ExPanel.Location = New System.Drawing.Point(883, 301)
        Me.btnInDS.ExPanel.Name = "ExPanel"
        Me.btnInDS.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInDS.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInDS.ExPanel.TabIndex = 0
        Me.btnInDS.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInDS.FlowPanelCheck
        '
        Me.btnInDS.FlowPanelCheck.AutoSize = True
        Me.btnInDS.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInDS.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInDS.FlowPanelCheck.Location = New System.Drawing.Point(150, 0)
        Me.btnInDS.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInDS.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
        Me.btnInDS.FlowPanelCheck.TabIndex = 0
        Me.btnInDS.FlowPanelCheck.WrapContents = False
        '
        'btnInDS.FlowPanelSettings
        '
        Me.btnInDS.FlowPanelSettings.AutoSize = True
        Me.btnInDS.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInDS.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInDS.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInDS.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInDS.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnInDS.FlowPanelSettings.TabIndex = 0
        Me.btnInDS.FlowPanelSettings.WrapContents = False
        Me.btnInDS.Image = Global.My.Resources.Resources.Print
        Me.btnInDS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInDS.KeyMauIn = "InDanhSachThuThuatLam"
        Me.btnInDS.KeyMIni = ""
        Me.btnInDS.LinkLeGiay.AutoSize = True
        Me.btnInDS.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInDS.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInDS.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInDS.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInDS.LinkLeGiay.TabIndex = 0
        Me.btnInDS.LinkLeGiay.TabStop = True
        Me.btnInDS.LinkLeGiay.Text = "LG"
        Me.btnInDS.LinkLichSu.AutoSize = True
        Me.btnInDS.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInDS.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInDS.LinkLichSu.Name = "LblLichSu"
        Me.btnInDS.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInDS.LinkLichSu.TabIndex = 0
        Me.btnInDS.LinkLichSu.TabStop = True
        Me.btnInDS.LinkLichSu.Text = "LS"
        Me.btnInDS.LinkThietLap.AutoSize = True
        Me.btnInDS.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInDS.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInDS.LinkThietLap.Name = "LblThietLap"
        Me.btnInDS.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInDS.LinkThietLap.TabIndex = 0
        Me.btnInDS.LinkThietLap.TabStop = True
        Me.btnInDS.LinkThietLap.Text = "TL"
        Me.btnInDS.Location = New System.Drawing.Point(883, 5)
        Me.btnInDS.Name = "btnInDS"
        '
        'btnInDS.PanelFooter
        '
        Me.btnInDS.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInDS.PanelFooter.Name = "PnlFooter"
        Me.btnInDS.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInDS.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInDS.PanelFooter.TabIndex = 0
        '
        'btnInDS.PanelHeader
        '
        Me.btnInDS.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInDS.PanelHeader.Name = "PnlHeader"
        Me.btnInDS.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInDS.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInDS.PanelHeader.TabIndex = 0
        '
        'btnInDS.PanelLeft
        '
        Me.btnInDS.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInDS.PanelLeft.Name = "PnlLeft"
        Me.btnInDS.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInDS.PanelLeft.TabIndex = 0
        '
        'btnInDS.PanelOptions
        '
        Me.btnInDS.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInDS.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInDS.PanelOptions.Name = "PnlOptions"
        Me.btnInDS.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInDS.PanelOptions.TabIndex = 0
        '
        'btnInDS.PanelRight
        '
        Me.btnInDS.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInDS.PanelRight.Name = "PnlRight"
        Me.btnInDS.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInDS.PanelRight.TabIndex = 1
        Me.btnInDS.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInDS.PopupAutoHide = LrSystemCore.PopupAutoHides.Auto
        Me.btnInDS.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInDS.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Upper_Right
        Me.btnInDS.Size = New System.Drawing.Size(145, 30)
        Me.btnInDS.SplitImage = CType(resources.GetObject("btnInDS.SplitImage"), System.Drawing.Image)
        Me.btnInDS.TabIndex = 9
        Me.btnInDS.Text = "In danh sách (F9)"
        Me.btnInDS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInDS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInDS.UseVisualStyleBackColor = True
        '
        'btnTaiLai
        '
        Me.btnTaiLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
        Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTaiLai.Location = New System.Drawing.Point(430, 5)
        Me.btnTaiLai.Name = "btnTaiLai"
        Me.btnTaiLai.Size = New System.Drawing.Size(95, 30)
        Me.btnTaiLai.TabIndex = 4
        Me.btnTaiLai.Text = "Tải lại (F5)"
        Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTaiLai.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(710, 5)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(85, 30)
        Me.btnLuu.TabIndex = 7
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1153, 5)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 11
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(795, 5)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(88, 30)
        Me.btnXoa.TabIndex = 8
        Me.btnXoa.Text = "Xoá (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(620, 5)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(90, 30)
        Me.btnSua.TabIndex = 6
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'lblKeNgang3
        '
        Me.lblKeNgang3.BackColor = System.Drawing.Color.LightGray
        Me.lblKeNgang3.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang3.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang3.Name = "lblKeNgang3"
        Me.lblKeNgang3.Size = New System.Drawing.Size(1264, 1)
        Me.lblKeNgang3.TabIndex = 0
        '
        'btnInPhieu
        '
        Me.btnInPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(179, 6)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 6, 0, 3)
        Me.btnInPhieu.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieu.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieu.CheckInLuon.TabIndex = 0
        Me.btnInPhieu.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieu.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInPhieu.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckMacDinh.AutoSize = True
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(246, 6)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 6, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        Me.btnInPhieu.ChoPhepInMauCung = True
        '
        'btnInPhieu.ExPanel
        '
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(864, 245)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(400, 306)
        Me.btnInPhieu.ExPanel.TabIndex = 0
        Me.btnInPhieu.ExPanelSize = New System.Drawing.Size(400, 306)
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInPhieu.FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(72, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(326, 30)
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
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(54, 30)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = False
        Me.btnInPhieu.Image = Global.My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InThuThuatLam"
        Me.btnInPhieu.KeyMIni = ""
        Me.btnInPhieu.LinkLeGiay.AutoSize = True
        Me.btnInPhieu.LinkLeGiay.Location = New System.Drawing.Point(3, 8)
        Me.btnInPhieu.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 8, 0, 0)
        Me.btnInPhieu.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieu.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkLeGiay.TabIndex = 0
        Me.btnInPhieu.LinkLeGiay.TabStop = True
        Me.btnInPhieu.LinkLeGiay.Text = "LG"
        Me.btnInPhieu.LinkLichSu.AutoSize = True
        Me.btnInPhieu.LinkLichSu.Location = New System.Drawing.Point(50, 8)
        Me.btnInPhieu.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 8, 0, 0)
        Me.btnInPhieu.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieu.LinkLichSu.Size = New System.Drawing.Size(20, 13)
        Me.btnInPhieu.LinkLichSu.TabIndex = 0
        Me.btnInPhieu.LinkLichSu.TabStop = True
        Me.btnInPhieu.LinkLichSu.Text = "LS"
        Me.btnInPhieu.LinkThietLap.AutoSize = True
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(30, 8)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 8, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = True
        Me.btnInPhieu.LinkThietLap.Text = "TL"
        Me.btnInPhieu.Location = New System.Drawing.Point(1028, 5)
        Me.btnInPhieu.Name = "btnInPhieu"
        '
        'btnInPhieu.PanelFooter
        '
        Me.btnInPhieu.PanelFooter.Controls.Add(Me.chkIPInToTrinhSauKhiLam)
        Me.btnInPhieu.PanelFooter.Controls.Add(Me.ucPTTT)
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(1, 135)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(398, 170)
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
        Me.btnInPhieu.PanelOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnInPhieu.PanelOptions.Location = New System.Drawing.Point(0, 139)
        Me.btnInPhieu.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(398, 30)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'btnInPhieu.PanelRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupAutoHide = LrSystemCore.PopupAutoHides.Auto
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Upper_Right
        Me.btnInPhieu.Size = New System.Drawing.Size(125, 30)
        Me.btnInPhieu.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnInPhieu.TabIndex = 10
        Me.btnInPhieu.Text = "In phiếu (F10)"
        Me.btnInPhieu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInPhieu.UseVisualStyleBackColor = True
        '
        'chkIPInToTrinhSauKhiLam
        '
        Me.chkIPInToTrinhSauKhiLam.AutoSize = True
        Me.chkIPInToTrinhSauKhiLam.CheckedNumber = 0
        Me.chkIPInToTrinhSauKhiLam.Location = New System.Drawing.Point(8, 117)
        Me.chkIPInToTrinhSauKhiLam.Name = "chkIPInToTrinhSauKhiLam"
        Me.chkIPInToTrinhSauKhiLam.Size = New System.Drawing.Size(154, 20)
        Me.chkIPInToTrinhSauKhiLam.TabIndex = 2
        Me.chkIPInToTrinhSauKhiLam.Text = "In tờ trình sau khi làm?"
        Me.chkIPInToTrinhSauKhiLam.UseVisualStyleBackColor = True
        '
        'ucPTTT
        '
        Me.ucPTTT.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucPTTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucPTTT.Location = New System.Drawing.Point(0, 1)
        Me.ucPTTT.LrHienVien = "0001"
        Me.ucPTTT.Margin = New System.Windows.Forms.Padding(4)
        Me.ucPTTT.Name = "ucPTTT"
        Me.ucPTTT.Size = New System.Drawing.Size(398, 137)
        Me.ucPTTT.TabIndex = 1
        '
        'oGridGrouper
        '
        Me.oGridGrouper.DataGridView = Me.dgvThucHien
        Me.oGridGrouper.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.oGridGrouper.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.oGridGrouper.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.oGridGrouper.GroupOn = "GroupOn"
        Me.oGridGrouper.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.oGridGrouper.HideGroupHeaderOnFiltering = False
        Me.oGridGrouper.Sort = "sapxepthuchien, sapxep"
        '
        'frmThuThuatLam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 586)
        Me.Controls.Add(Me.pnDanhSach)
        Me.Controls.Add(Me.pnNutBam)
        Me.Controls.Add(Me.pnLoc)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThuThuatLam"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Làm thủ thuật"
        Me.pnLoc.ResumeLayout(False)
        Me.pnLoc.PerformLayout()
        Me.pnDanhSach.ResumeLayout(False)
        Me.pnThuThuat.ResumeLayout(False)
        CType(Me.dgvTT, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnThucHien.ResumeLayout(False)
        Me.tabThucHien.ResumeLayout(False)
        Me.tpCalralixPhap.ResumeLayout(False)
        Me.tpCalralixPhap.PerformLayout()
        Me.btnSaoChep.ExPanel.ResumeLayout(False)
        Me.btnSaoChep.ResumeLayout(False)
        Me.panDVSC.ResumeLayout(False)
        CType(Me.dtgDVSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panThucHien.ResumeLayout(False)
        CType(Me.ptbKySo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbXoaCDSM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCDSauMo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbXoaCDTM, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvCDTruocMo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpThucHien.ResumeLayout(False)
        CType(Me.ptbXoaNTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvThucHien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTrinhTu.ResumeLayout(False)
        Me.pnTrinhTu.PerformLayout()
        CType(Me.ptbMoTa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpKhac.ResumeLayout(False)
        Me.tpKhac.PerformLayout()
        CType(Me.ptbLuocDo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbQuariMex.ResumeLayout(False)
        Me.tbHoiChan.ResumeLayout(False)
        Me.pnBN.ResumeLayout(False)
        CType(Me.dgvBN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnLocBN.ResumeLayout(False)
        Me.pnLocBN.PerformLayout()
        Me.pnNutBam.ResumeLayout(False)
        Me.btnThietLap.ExPanel.ResumeLayout(False)
        Me.btnThietLap.ExPanel.PerformLayout()
        Me.btnThietLap.ResumeLayout(False)
        Me.btnInDS.ExPanel.ResumeLayout(False)
        Me.btnInDS.FlowPanelCheck.ResumeLayout(False)
        Me.btnInDS.FlowPanelCheck.PerformLayout()
        Me.btnInDS.FlowPanelSettings.ResumeLayout(False)
        Me.btnInDS.FlowPanelSettings.PerformLayout()
        Me.btnInDS.PanelFooter.ResumeLayout(False)
        Me.btnInDS.PanelOptions.ResumeLayout(False)
        Me.btnInDS.PanelOptions.PerformLayout()
        Me.btnInDS.ResumeLayout(False)
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelFooter.PerformLayout()
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
