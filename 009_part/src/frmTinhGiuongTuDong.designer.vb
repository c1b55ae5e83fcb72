Partial Class frmTinhGiuongTuDong
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
      Me.components = New System.ComponentModel.Container()
      Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTinhGiuongTuDong))
      Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
      Me.pnThongTin = New System.Windows.Forms.Panel()
      Me.txtMaKCB = New LrSystemCore.LrTextBox()
      Me.txtTenPhai = New System.Windows.Forms.TextBox()
      Me.lblTenPhai = New System.Windows.Forms.Label()
      Me.txtHoTen = New System.Windows.Forms.TextBox()
      Me.lblHoTen = New System.Windows.Forms.Label()
      Me.lblMaKcb = New System.Windows.Forms.Label()
      Me.pnTinhToan = New System.Windows.Forms.Panel()
      Me.txtMaNV = New LrSystemCore.LrTextBox()
      Me.lblMaNv = New System.Windows.Forms.Label()
      Me.dgvXP = New LrSystemCore.LrDataGridView()
      Me.txtSoNgayTN = New LrSystemCore.LrTextNumeric()
      Me.txtSoNgayBN = New LrSystemCore.LrTextNumeric()
      Me.txtNgayRaVien = New LrSystemCore.uc_NgayGio()
      Me.pnTieuDe1 = New System.Windows.Forms.Panel()
      Me.lblTieuDe1 = New System.Windows.Forms.Label()
      Me.lblNgayRaVien = New System.Windows.Forms.Label()
      Me.lblSoNgayBN = New System.Windows.Forms.Label()
      Me.lblSoNgayTN = New System.Windows.Forms.Label()
      Me.pnNutBam = New System.Windows.Forms.Panel()
      Me.btnTinhToan = New System.Windows.Forms.Button()
      Me.btnThietLap = New System.Windows.Forms.Button()
      Me.btnLuu = New System.Windows.Forms.Button()
      Me.lblKeNgang = New System.Windows.Forms.Label()
      Me.btnThoat = New System.Windows.Forms.Button()
      Me.btnTaiLai = New System.Windows.Forms.Button()
      Me.pnChiPhi = New System.Windows.Forms.Panel()
      Me.dgvCP = New LrSystemCore.LrDataGridView()
      Me.pnTieuDe3 = New System.Windows.Forms.Panel()
      Me.pnKhoa = New System.Windows.Forms.Panel()
      Me.dgvKhoa = New LrSystemCore.LrDataGridView()
      Me.lblKVienHsTrai = New System.Windows.Forms.Label()
      Me.hsKhoa = New System.Windows.Forms.HScrollBar()
      Me.lblKVienHsPhai = New System.Windows.Forms.Label()
      Me.lblKVienTren = New System.Windows.Forms.Label()
      Me.pnCongPhieu = New System.Windows.Forms.Panel()
      Me.cboNgayLapPhieu = New LrSystemCore.LrComboBox()
      Me.txtCongPhieu = New System.Windows.Forms.TextBox()
      Me.pnTieuDe2 = New System.Windows.Forms.Panel()
      Me.lblTieuDe2 = New System.Windows.Forms.Label()
      Me.btnLuuThietLap = New System.Windows.Forms.Button()
      Me.lblBuoiChieu = New System.Windows.Forms.Label()
      Me.lblBuoiSang = New System.Windows.Forms.Label()
      Me.pnThietLap = New System.Windows.Forms.Panel()
      Me.chkKhongThemChiPhi = New LrSystemCore.LrCheckBox()
      Me.chkTatCa = New LrSystemCore.LrCheckBox()
      Me.chkTachTheoNgay = New LrSystemCore.LrCheckBox()
      Me.lblGiuongSytaNix = New System.Windows.Forms.Label()
      Me.dgvTL = New LrSystemCore.LrDataGridView()
      Me.lblTrai = New System.Windows.Forms.Label()
      Me.lblDuoi = New System.Windows.Forms.Label()
      Me.txtBuoiChieuDen = New LrSystemCore.uc_NgayGio()
      Me.lblTren = New System.Windows.Forms.Label()
      Me.lblPhai = New System.Windows.Forms.Label()
      Me.txtBuoiChieuTu = New LrSystemCore.uc_NgayGio()
      Me.txtBuoiSangDen = New LrSystemCore.uc_NgayGio()
      Me.txtBuoiSangTu = New LrSystemCore.uc_NgayGio()
      Me.oGridGrouper = New LrSystemCore.GridGrouper(Me.components)
      Me.pnThongTin.SuspendLayout()
      Me.pnTinhToan.SuspendLayout()
      CType(Me.dgvXP, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.pnTieuDe1.SuspendLayout()
      Me.pnNutBam.SuspendLayout()
      Me.pnChiPhi.SuspendLayout()
      CType(Me.dgvCP, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.pnTieuDe3.SuspendLayout()
      Me.pnKhoa.SuspendLayout()
      CType(Me.dgvKhoa, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.pnCongPhieu.SuspendLayout()
      Me.pnTieuDe2.SuspendLayout()
      Me.pnThietLap.SuspendLayout()
      CType(Me.dgvTL, System.ComponentModel.ISupportInitialize).BeginInit()
      Me.SuspendLayout()
      '
      'pnThongTin
      '
      Me.pnThongTin.Controls.Add(Me.txtMaKCB)
      Me.pnThongTin.Controls.Add(Me.txtTenPhai)
      Me.pnThongTin.Controls.Add(Me.lblTenPhai)
      Me.pnThongTin.Controls.Add(Me.txtHoTen)
      Me.pnThongTin.Controls.Add(Me.lblHoTen)
      Me.pnThongTin.Controls.Add(Me.lblMaKcb)
      Me.pnThongTin.Dock = System.Windows.Forms.DockStyle.Top
      Me.pnThongTin.Location = New System.Drawing.Point(0, 0)
      Me.pnThongTin.Name = "pnThongTin"
      Me.pnThongTin.Size = New System.Drawing.Size(1034, 28)
      Me.pnThongTin.TabIndex = 0
      '
      'txtMaKCB
      '
      Me.txtMaKCB.BackColor = System.Drawing.SystemColors.Window
      Me.txtMaKCB.Location = New System.Drawing.Point(79, 3)
      Me.txtMaKCB.LrCotGiaTri = "makcb"
      Me.txtMaKCB.LrCotHienThi = "makcb"
      Me.txtMaKCB.LrCotTimKiem = "makcb"
      Me.txtMaKCB.LrDinhDangTieuDe = "makcb|H=Mã KCB|W=80;hoten|H=Tên bệnh nhân|W=FILL;tuoi|H=Tuổi|W=80"
      Me.txtMaKCB.LrKichThuocLuoi = New System.Drawing.Size(400, 133)
      Me.txtMaKCB.LrThongBao = ""
      Me.txtMaKCB.LrTimKhongDau = False
      Me.txtMaKCB.LrTuDongLaynguon = False
      Me.txtMaKCB.LrXoDeChon = False
      Me.txtMaKCB.MaxLength = 10
      Me.txtMaKCB.Name = "txtMaKCB"
      Me.txtMaKCB.Size = New System.Drawing.Size(87, 22)
      Me.txtMaKCB.TabIndex = 1
      Me.txtMaKCB.Tag = resources.GetObject("txtMaKCB.Tag")
      Me.txtMaKCB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
      '
      'txtTenPhai
      '
      Me.txtTenPhai.BackColor = System.Drawing.SystemColors.Window
      Me.txtTenPhai.Location = New System.Drawing.Point(663, 3)
      Me.txtTenPhai.Name = "txtTenPhai"
      Me.txtTenPhai.ReadOnly = True
      Me.txtTenPhai.Size = New System.Drawing.Size(124, 22)
      Me.txtTenPhai.TabIndex = 5
      Me.txtTenPhai.TabStop = False
      '
      'lblTenPhai
      '
      Me.lblTenPhai.AutoSize = True
      Me.lblTenPhai.Location = New System.Drawing.Point(587, 6)
      Me.lblTenPhai.Name = "lblTenPhai"
      Me.lblTenPhai.Size = New System.Drawing.Size(58, 16)
      Me.lblTenPhai.TabIndex = 4
      Me.lblTenPhai.Text = "Giới tính:"
      '
      'txtHoTen
      '
      Me.txtHoTen.BackColor = System.Drawing.SystemColors.Window
      Me.txtHoTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtHoTen.Location = New System.Drawing.Point(299, 3)
      Me.txtHoTen.Name = "txtHoTen"
      Me.txtHoTen.ReadOnly = True
      Me.txtHoTen.Size = New System.Drawing.Size(280, 22)
      Me.txtHoTen.TabIndex = 3
      Me.txtHoTen.TabStop = False
      '
      'lblHoTen
      '
      Me.lblHoTen.AutoSize = True
      Me.lblHoTen.Location = New System.Drawing.Point(174, 6)
      Me.lblHoTen.Name = "lblHoTen"
      Me.lblHoTen.Size = New System.Drawing.Size(100, 16)
      Me.lblHoTen.TabIndex = 2
      Me.lblHoTen.Text = "Tên bệnh nhân:"
      '
      'lblMaKcb
      '
      Me.lblMaKcb.AutoSize = True
      Me.lblMaKcb.Location = New System.Drawing.Point(6, 6)
      Me.lblMaKcb.Name = "lblMaKcb"
      Me.lblMaKcb.Size = New System.Drawing.Size(59, 16)
      Me.lblMaKcb.TabIndex = 0
      Me.lblMaKcb.Text = "Mã KCB:"
      '
      'pnTinhToan
      '
      Me.pnTinhToan.Controls.Add(Me.txtMaNV)
      Me.pnTinhToan.Controls.Add(Me.lblMaNv)
      Me.pnTinhToan.Controls.Add(Me.dgvXP)
      Me.pnTinhToan.Controls.Add(Me.txtSoNgayTN)
      Me.pnTinhToan.Controls.Add(Me.txtSoNgayBN)
      Me.pnTinhToan.Controls.Add(Me.txtNgayRaVien)
      Me.pnTinhToan.Controls.Add(Me.pnTieuDe1)
      Me.pnTinhToan.Controls.Add(Me.lblNgayRaVien)
      Me.pnTinhToan.Controls.Add(Me.lblSoNgayBN)
      Me.pnTinhToan.Controls.Add(Me.lblSoNgayTN)
      Me.pnTinhToan.Dock = System.Windows.Forms.DockStyle.Top
      Me.pnTinhToan.Location = New System.Drawing.Point(0, 28)
      Me.pnTinhToan.Name = "pnTinhToan"
      Me.pnTinhToan.Size = New System.Drawing.Size(1034, 165)
      Me.pnTinhToan.TabIndex = 1
      '
      'txtMaNV
      '
      Me.txtMaNV.BackColor = System.Drawing.SystemColors.Window
      Me.txtMaNV.Location = New System.Drawing.Point(714, 29)
      Me.txtMaNV.LrCauLenhNguon = "spgetdmnhanvientienich"
      Me.txtMaNV.LrCotGiaTri = "manv"
      Me.txtMaNV.LrCotHienThi = "tennv"
      Me.txtMaNV.LrCotTimKiem = "manv,tennv"
      Me.txtMaNV.LrCotTimKiemEn = "tennv"
      Me.txtMaNV.LrCuonChuot = True
      Me.txtMaNV.LrDinhDangTieuDe = "manv|H=Mã|W=40;tennv|H=Tên|W=FILL"
      Me.txtMaNV.LrKichThuocLuoi = New System.Drawing.Size(302, 221)
      Me.txtMaNV.LrSoDongHienThi = 10
      Me.txtMaNV.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
      Me.txtMaNV.Name = "txtMaNV"
      Me.txtMaNV.Size = New System.Drawing.Size(302, 22)
      Me.txtMaNV.TabIndex = 7
      Me.txtMaNV.Tag = resources.GetObject("txtMaNV.Tag")
      '
      'lblMaNv
      '
      Me.lblMaNv.AutoSize = True
      Me.lblMaNv.Location = New System.Drawing.Point(612, 32)
      Me.lblMaNv.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.lblMaNv.Name = "lblMaNv"
      Me.lblMaNv.Size = New System.Drawing.Size(94, 16)
      Me.lblMaNv.TabIndex = 6
      Me.lblMaNv.Text = "Bác sỹ điều trị:"
      '
      'dgvXP
      '
      Me.dgvXP.AllowUserToAddRows = False
      Me.dgvXP.AllowUserToDeleteRows = False
      Me.dgvXP.AllowUserToResizeColumns = False
      Me.dgvXP.AllowUserToResizeRows = False
      Me.dgvXP.BackgroundColor = System.Drawing.Color.WhiteSmoke
      Me.dgvXP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.dgvXP.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
      DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
      DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.dgvXP.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
      Me.dgvXP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
      Me.dgvXP.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.dgvXP.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
      Me.dgvXP.GridColor = System.Drawing.Color.LightGray
      Me.dgvXP.Location = New System.Drawing.Point(0, 54)
      Me.dgvXP.LrDangVaoDong = False
      Me.dgvXP.LrDangVaoO = False
      Me.dgvXP.Margin = New System.Windows.Forms.Padding(0)
      Me.dgvXP.MultiSelect = False
      Me.dgvXP.Name = "dgvXP"
      Me.dgvXP.ReadOnly = True
      Me.dgvXP.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
      Me.dgvXP.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.dgvXP.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
      Me.dgvXP.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
      Me.dgvXP.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
      Me.dgvXP.Size = New System.Drawing.Size(1034, 111)
      Me.dgvXP.TabIndex = 8
      '
      'txtSoNgayTN
      '
      Me.txtSoNgayTN.BackColor = System.Drawing.Color.White
      Me.txtSoNgayTN.Location = New System.Drawing.Point(554, 29)
      Me.txtSoNgayTN.LrDinhDangNhap = "# ##0,0"
      Me.txtSoNgayTN.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoThapPhan
      Me.txtSoNgayTN.Name = "txtSoNgayTN"
      Me.txtSoNgayTN.ReadOnly = True
      Me.txtSoNgayTN.Size = New System.Drawing.Size(50, 22)
      Me.txtSoNgayTN.TabIndex = 5
      Me.txtSoNgayTN.Text = "0"
      Me.txtSoNgayTN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txtSoNgayBN
      '
      Me.txtSoNgayBN.BackColor = System.Drawing.Color.White
      Me.txtSoNgayBN.Location = New System.Drawing.Point(367, 29)
      Me.txtSoNgayBN.LrDinhDangNhap = "# ##0,0"
      Me.txtSoNgayBN.LrGiaTri = CType(New Decimal(New Integer() {0, 0, 0, 0}), Object)
      Me.txtSoNgayBN.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
      Me.txtSoNgayBN.Name = "txtSoNgayBN"
      Me.txtSoNgayBN.ReadOnly = True
      Me.txtSoNgayBN.Size = New System.Drawing.Size(50, 22)
      Me.txtSoNgayBN.TabIndex = 3
      Me.txtSoNgayBN.Text = "0"
      Me.txtSoNgayBN.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'txtNgayRaVien
      '
      Me.txtNgayRaVien.BackColor = System.Drawing.SystemColors.Window
      Me.txtNgayRaVien.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.txtNgayRaVien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtNgayRaVien.Location = New System.Drawing.Point(101, 29)
      Me.txtNgayRaVien.LrBatBuoc = True
      Me.txtNgayRaVien.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
      Me.txtNgayRaVien.Name = "txtNgayRaVien"
      Me.txtNgayRaVien.Size = New System.Drawing.Size(124, 22)
      Me.txtNgayRaVien.TabIndex = 1
      Me.txtNgayRaVien.Value = New Date(CType(0, Long))
      '
      'pnTieuDe1
      '
      Me.pnTieuDe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
      Me.pnTieuDe1.Controls.Add(Me.lblTieuDe1)
      Me.pnTieuDe1.Dock = System.Windows.Forms.DockStyle.Top
      Me.pnTieuDe1.Location = New System.Drawing.Point(0, 0)
      Me.pnTieuDe1.Name = "pnTieuDe1"
      Me.pnTieuDe1.Size = New System.Drawing.Size(1034, 26)
      Me.pnTieuDe1.TabIndex = 0
      '
      'lblTieuDe1
      '
      Me.lblTieuDe1.AutoSize = True
      Me.lblTieuDe1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTieuDe1.ForeColor = System.Drawing.Color.White
      Me.lblTieuDe1.Location = New System.Drawing.Point(5, 4)
      Me.lblTieuDe1.Name = "lblTieuDe1"
      Me.lblTieuDe1.Size = New System.Drawing.Size(275, 18)
      Me.lblTieuDe1.TabIndex = 0
      Me.lblTieuDe1.Text = "THÔNG TIN XẾP PHÒNG GIƯỜNG"
      '
      'lblNgayRaVien
      '
      Me.lblNgayRaVien.AutoSize = True
      Me.lblNgayRaVien.Location = New System.Drawing.Point(6, 32)
      Me.lblNgayRaVien.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.lblNgayRaVien.Name = "lblNgayRaVien"
      Me.lblNgayRaVien.Size = New System.Drawing.Size(87, 16)
      Me.lblNgayRaVien.TabIndex = 0
      Me.lblNgayRaVien.Text = "Ngày ra viện:"
      '
      'lblSoNgayBN
      '
      Me.lblSoNgayBN.AutoSize = True
      Me.lblSoNgayBN.Location = New System.Drawing.Point(233, 32)
      Me.lblSoNgayBN.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.lblSoNgayBN.Name = "lblSoNgayBN"
      Me.lblSoNgayBN.Size = New System.Drawing.Size(126, 16)
      Me.lblSoNgayBN.TabIndex = 2
      Me.lblSoNgayBN.Text = "Số ngày bệnh nhân:"
      '
      'lblSoNgayTN
      '
      Me.lblSoNgayTN.AutoSize = True
      Me.lblSoNgayTN.Location = New System.Drawing.Point(425, 32)
      Me.lblSoNgayTN.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
      Me.lblSoNgayTN.Name = "lblSoNgayTN"
      Me.lblSoNgayTN.Size = New System.Drawing.Size(121, 16)
      Me.lblSoNgayTN.TabIndex = 4
      Me.lblSoNgayTN.Text = "Số ngày thân nhân:"
      '
      'pnNutBam
      '
      Me.pnNutBam.Controls.Add(Me.btnTinhToan)
      Me.pnNutBam.Controls.Add(Me.btnThietLap)
      Me.pnNutBam.Controls.Add(Me.btnLuu)
      Me.pnNutBam.Controls.Add(Me.lblKeNgang)
      Me.pnNutBam.Controls.Add(Me.btnThoat)
      Me.pnNutBam.Controls.Add(Me.btnTaiLai)
      Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.pnNutBam.Location = New System.Drawing.Point(0, 541)
      Me.pnNutBam.Name = "pnNutBam"
      Me.pnNutBam.Size = New System.Drawing.Size(1034, 40)
      Me.pnNutBam.TabIndex = 3
      '
      'btnTinhToan
      '
      Me.btnTinhToan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnTinhToan.FlatAppearance.BorderColor = System.Drawing.Color.Silver
      Me.btnTinhToan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.btnTinhToan.Image = Global.My.Resources.Resources.magic
      Me.btnTinhToan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnTinhToan.Location = New System.Drawing.Point(723, 5)
      Me.btnTinhToan.Name = "btnTinhToan"
      Me.btnTinhToan.Size = New System.Drawing.Size(115, 30)
      Me.btnTinhToan.TabIndex = 1
      Me.btnTinhToan.Text = "Tính toán (F6)"
      Me.btnTinhToan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnTinhToan.UseVisualStyleBackColor = True
      '
      'btnThietLap
      '
      Me.btnThietLap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
      Me.btnThietLap.Image = Global.My.Resources.Resources.Execute
      Me.btnThietLap.Location = New System.Drawing.Point(5, 5)
      Me.btnThietLap.Name = "btnThietLap"
      Me.btnThietLap.Size = New System.Drawing.Size(30, 30)
      Me.btnThietLap.TabIndex = 0
      Me.btnThietLap.TabStop = False
      Me.btnThietLap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnThietLap.UseVisualStyleBackColor = True
      '
      'btnLuu
      '
      Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
      Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.btnLuu.Image = Global.My.Resources.Resources.Luu
      Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnLuu.Location = New System.Drawing.Point(838, 5)
      Me.btnLuu.Name = "btnLuu"
      Me.btnLuu.Size = New System.Drawing.Size(85, 30)
      Me.btnLuu.TabIndex = 2
      Me.btnLuu.Text = "Lưu (F2)"
      Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnLuu.UseVisualStyleBackColor = True
      '
      'lblKeNgang
      '
      Me.lblKeNgang.BackColor = System.Drawing.Color.Gainsboro
      Me.lblKeNgang.Dock = System.Windows.Forms.DockStyle.Top
      Me.lblKeNgang.Location = New System.Drawing.Point(0, 0)
      Me.lblKeNgang.Name = "lblKeNgang"
      Me.lblKeNgang.Size = New System.Drawing.Size(1034, 1)
      Me.lblKeNgang.TabIndex = 11
      '
      'btnThoat
      '
      Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
      Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
      Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnThoat.Location = New System.Drawing.Point(923, 5)
      Me.btnThoat.Name = "btnThoat"
      Me.btnThoat.Size = New System.Drawing.Size(106, 30)
      Me.btnThoat.TabIndex = 3
      Me.btnThoat.Text = "&Thoát (Esc)"
      Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnThoat.UseVisualStyleBackColor = True
      '
      'btnTaiLai
      '
      Me.btnTaiLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
      Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
      Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnTaiLai.Location = New System.Drawing.Point(628, 5)
      Me.btnTaiLai.Name = "btnTaiLai"
      Me.btnTaiLai.Size = New System.Drawing.Size(95, 30)
      Me.btnTaiLai.TabIndex = 0
      Me.btnTaiLai.Text = "Tải lại (F5)"
      Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnTaiLai.UseVisualStyleBackColor = True
      '
      'pnChiPhi
      '
      Me.pnChiPhi.Controls.Add(Me.dgvCP)
      Me.pnChiPhi.Controls.Add(Me.pnTieuDe3)
      Me.pnChiPhi.Controls.Add(Me.pnTieuDe2)
      Me.pnChiPhi.Dock = System.Windows.Forms.DockStyle.Fill
      Me.pnChiPhi.Location = New System.Drawing.Point(0, 193)
      Me.pnChiPhi.Name = "pnChiPhi"
      Me.pnChiPhi.Size = New System.Drawing.Size(1034, 348)
      Me.pnChiPhi.TabIndex = 2
      '
      'dgvCP
      '
      Me.dgvCP.AllowUserToAddRows = False
      Me.dgvCP.AllowUserToDeleteRows = False
      Me.dgvCP.AllowUserToResizeColumns = False
      Me.dgvCP.AllowUserToResizeRows = False
      Me.dgvCP.BackgroundColor = System.Drawing.Color.WhiteSmoke
      Me.dgvCP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.dgvCP.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
      DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
      DataGridViewCellStyle11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.dgvCP.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
      Me.dgvCP.ColumnHeadersHeight = 26
      Me.dgvCP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
      Me.dgvCP.Dock = System.Windows.Forms.DockStyle.Fill
      Me.dgvCP.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
      Me.dgvCP.EnableHeadersVisualStyles = False
      Me.dgvCP.GridColor = System.Drawing.Color.LightGray
      Me.dgvCP.Location = New System.Drawing.Point(0, 56)
      Me.dgvCP.LrDangVaoDong = False
      Me.dgvCP.LrDangVaoO = False
      Me.dgvCP.LrDanhSoDong = False
      Me.dgvCP.Margin = New System.Windows.Forms.Padding(0)
      Me.dgvCP.MultiSelect = False
      Me.dgvCP.Name = "dgvCP"
      Me.dgvCP.RowHeadersWidth = 24
      Me.dgvCP.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
      Me.dgvCP.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.dgvCP.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
      Me.dgvCP.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
      Me.dgvCP.Size = New System.Drawing.Size(1034, 292)
      Me.dgvCP.TabIndex = 2
      '
      'pnTieuDe3
      '
      Me.pnTieuDe3.Controls.Add(Me.pnKhoa)
      Me.pnTieuDe3.Controls.Add(Me.pnCongPhieu)
      Me.pnTieuDe3.Dock = System.Windows.Forms.DockStyle.Top
      Me.pnTieuDe3.Location = New System.Drawing.Point(0, 26)
      Me.pnTieuDe3.Name = "pnTieuDe3"
      Me.pnTieuDe3.Size = New System.Drawing.Size(1034, 30)
      Me.pnTieuDe3.TabIndex = 1
      '
      'pnKhoa
      '
      Me.pnKhoa.Controls.Add(Me.dgvKhoa)
      Me.pnKhoa.Controls.Add(Me.lblKVienHsTrai)
      Me.pnKhoa.Controls.Add(Me.hsKhoa)
      Me.pnKhoa.Controls.Add(Me.lblKVienHsPhai)
      Me.pnKhoa.Controls.Add(Me.lblKVienTren)
      Me.pnKhoa.Dock = System.Windows.Forms.DockStyle.Fill
      Me.pnKhoa.Location = New System.Drawing.Point(0, 0)
      Me.pnKhoa.Name = "pnKhoa"
      Me.pnKhoa.Size = New System.Drawing.Size(784, 30)
      Me.pnKhoa.TabIndex = 1
      '
      'dgvKhoa
      '
      Me.dgvKhoa.AllowUserToAddRows = False
      Me.dgvKhoa.AllowUserToDeleteRows = False
      Me.dgvKhoa.AllowUserToResizeColumns = False
      Me.dgvKhoa.AllowUserToResizeRows = False
      Me.dgvKhoa.BackgroundColor = System.Drawing.Color.WhiteSmoke
      Me.dgvKhoa.BorderStyle = System.Windows.Forms.BorderStyle.None
      Me.dgvKhoa.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.RaisedVertical
      DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      DataGridViewCellStyle12.BackColor = System.Drawing.SystemColors.Control
      DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle12.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle12.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle12.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.dgvKhoa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle12
      Me.dgvKhoa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
      Me.dgvKhoa.ColumnHeadersVisible = False
      Me.dgvKhoa.Dock = System.Windows.Forms.DockStyle.Fill
      Me.dgvKhoa.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
      Me.dgvKhoa.GridColor = System.Drawing.Color.LightGray
      Me.dgvKhoa.Location = New System.Drawing.Point(0, 1)
      Me.dgvKhoa.LrDangVaoDong = False
      Me.dgvKhoa.LrDangVaoO = False
      Me.dgvKhoa.Margin = New System.Windows.Forms.Padding(0)
      Me.dgvKhoa.MultiSelect = False
      Me.dgvKhoa.Name = "dgvKhoa"
      Me.dgvKhoa.ReadOnly = True
      Me.dgvKhoa.RowHeadersVisible = False
      Me.dgvKhoa.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
      Me.dgvKhoa.RowTemplate.DefaultCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      Me.dgvKhoa.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.dgvKhoa.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
      Me.dgvKhoa.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
      Me.dgvKhoa.RowTemplate.Height = 28
      Me.dgvKhoa.ScrollBars = System.Windows.Forms.ScrollBars.None
      Me.dgvKhoa.Size = New System.Drawing.Size(747, 29)
      Me.dgvKhoa.TabIndex = 0
      '
      'lblKVienHsTrai
      '
      Me.lblKVienHsTrai.Dock = System.Windows.Forms.DockStyle.Right
      Me.lblKVienHsTrai.Location = New System.Drawing.Point(747, 1)
      Me.lblKVienHsTrai.Name = "lblKVienHsTrai"
      Me.lblKVienHsTrai.Size = New System.Drawing.Size(1, 29)
      Me.lblKVienHsTrai.TabIndex = 0
      '
      'hsKhoa
      '
      Me.hsKhoa.Dock = System.Windows.Forms.DockStyle.Right
      Me.hsKhoa.LargeChange = 1
      Me.hsKhoa.Location = New System.Drawing.Point(748, 1)
      Me.hsKhoa.Name = "hsKhoa"
      Me.hsKhoa.Size = New System.Drawing.Size(35, 29)
      Me.hsKhoa.TabIndex = 1
      '
      'lblKVienHsPhai
      '
      Me.lblKVienHsPhai.Dock = System.Windows.Forms.DockStyle.Right
      Me.lblKVienHsPhai.Location = New System.Drawing.Point(783, 1)
      Me.lblKVienHsPhai.Name = "lblKVienHsPhai"
      Me.lblKVienHsPhai.Size = New System.Drawing.Size(1, 29)
      Me.lblKVienHsPhai.TabIndex = 0
      '
      'lblKVienTren
      '
      Me.lblKVienTren.BackColor = System.Drawing.Color.Silver
      Me.lblKVienTren.Dock = System.Windows.Forms.DockStyle.Top
      Me.lblKVienTren.Location = New System.Drawing.Point(0, 0)
      Me.lblKVienTren.Name = "lblKVienTren"
      Me.lblKVienTren.Size = New System.Drawing.Size(784, 1)
      Me.lblKVienTren.TabIndex = 10
      '
      'pnCongPhieu
      '
      Me.pnCongPhieu.Controls.Add(Me.cboNgayLapPhieu)
      Me.pnCongPhieu.Controls.Add(Me.txtCongPhieu)
      Me.pnCongPhieu.Dock = System.Windows.Forms.DockStyle.Right
      Me.pnCongPhieu.Location = New System.Drawing.Point(784, 0)
      Me.pnCongPhieu.Name = "pnCongPhieu"
      Me.pnCongPhieu.Size = New System.Drawing.Size(250, 30)
      Me.pnCongPhieu.TabIndex = 0
      '
      'cboNgayLapPhieu
      '
      Me.cboNgayLapPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.cboNgayLapPhieu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
      Me.cboNgayLapPhieu.FormattingEnabled = True
      Me.cboNgayLapPhieu.Location = New System.Drawing.Point(3, 3)
      Me.cboNgayLapPhieu.LrDinhDangTieuDe = "ngay|H=Ngày|W=FILL;"
      Me.cboNgayLapPhieu.LrHienTimKiem = False
      Me.cboNgayLapPhieu.LrKichThuocLuoi = New System.Drawing.Size(130, 221)
      Me.cboNgayLapPhieu.LrSoDongHienThi = 10
      Me.cboNgayLapPhieu.Name = "cboNgayLapPhieu"
      Me.cboNgayLapPhieu.SelectedItem = Nothing
      Me.cboNgayLapPhieu.Size = New System.Drawing.Size(130, 24)
      Me.cboNgayLapPhieu.TabIndex = 0
      Me.cboNgayLapPhieu.TabStop = False
      '
      'txtCongPhieu
      '
      Me.txtCongPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.txtCongPhieu.BackColor = System.Drawing.SystemColors.Window
      Me.txtCongPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtCongPhieu.Location = New System.Drawing.Point(136, 4)
      Me.txtCongPhieu.Name = "txtCongPhieu"
      Me.txtCongPhieu.ReadOnly = True
      Me.txtCongPhieu.Size = New System.Drawing.Size(96, 22)
      Me.txtCongPhieu.TabIndex = 0
      Me.txtCongPhieu.TabStop = False
      Me.txtCongPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
      '
      'pnTieuDe2
      '
      Me.pnTieuDe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
      Me.pnTieuDe2.Controls.Add(Me.lblTieuDe2)
      Me.pnTieuDe2.Dock = System.Windows.Forms.DockStyle.Top
      Me.pnTieuDe2.Location = New System.Drawing.Point(0, 0)
      Me.pnTieuDe2.Name = "pnTieuDe2"
      Me.pnTieuDe2.Size = New System.Drawing.Size(1034, 26)
      Me.pnTieuDe2.TabIndex = 0
      '
      'lblTieuDe2
      '
      Me.lblTieuDe2.AutoSize = True
      Me.lblTieuDe2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.lblTieuDe2.ForeColor = System.Drawing.Color.White
      Me.lblTieuDe2.Location = New System.Drawing.Point(5, 4)
      Me.lblTieuDe2.Name = "lblTieuDe2"
      Me.lblTieuDe2.Size = New System.Drawing.Size(236, 18)
      Me.lblTieuDe2.TabIndex = 0
      Me.lblTieuDe2.Text = "CHI PHÍ THEO KHOA PHÒNG"
      '
      'btnLuuThietLap
      '
      Me.btnLuuThietLap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
      Me.btnLuuThietLap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
      Me.btnLuuThietLap.Image = Global.My.Resources.Resources.Luu
      Me.btnLuuThietLap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
      Me.btnLuuThietLap.Location = New System.Drawing.Point(580, 2)
      Me.btnLuuThietLap.Name = "btnLuuThietLap"
      Me.btnLuuThietLap.Size = New System.Drawing.Size(30, 30)
      Me.btnLuuThietLap.TabIndex = 0
      Me.btnLuuThietLap.TabStop = False
      Me.btnLuuThietLap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
      Me.btnLuuThietLap.UseVisualStyleBackColor = True
      '
      'lblBuoiChieu
      '
      Me.lblBuoiChieu.AutoSize = True
      Me.lblBuoiChieu.Location = New System.Drawing.Point(4, 33)
      Me.lblBuoiChieu.Name = "lblBuoiChieu"
      Me.lblBuoiChieu.Size = New System.Drawing.Size(73, 16)
      Me.lblBuoiChieu.TabIndex = 3
      Me.lblBuoiChieu.Text = "Buổi chiều:"
      '
      'lblBuoiSang
      '
      Me.lblBuoiSang.AutoSize = True
      Me.lblBuoiSang.Location = New System.Drawing.Point(6, 8)
      Me.lblBuoiSang.Name = "lblBuoiSang"
      Me.lblBuoiSang.Size = New System.Drawing.Size(71, 16)
      Me.lblBuoiSang.TabIndex = 0
      Me.lblBuoiSang.Text = "Buổi sáng:"
      '
      'pnThietLap
      '
      Me.pnThietLap.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
      Me.pnThietLap.Controls.Add(Me.chkKhongThemChiPhi)
      Me.pnThietLap.Controls.Add(Me.chkTatCa)
      Me.pnThietLap.Controls.Add(Me.chkTachTheoNgay)
      Me.pnThietLap.Controls.Add(Me.lblGiuongSytaNix)
      Me.pnThietLap.Controls.Add(Me.dgvTL)
      Me.pnThietLap.Controls.Add(Me.lblTrai)
      Me.pnThietLap.Controls.Add(Me.btnLuuThietLap)
      Me.pnThietLap.Controls.Add(Me.lblDuoi)
      Me.pnThietLap.Controls.Add(Me.txtBuoiChieuDen)
      Me.pnThietLap.Controls.Add(Me.lblTren)
      Me.pnThietLap.Controls.Add(Me.lblBuoiChieu)
      Me.pnThietLap.Controls.Add(Me.lblPhai)
      Me.pnThietLap.Controls.Add(Me.txtBuoiChieuTu)
      Me.pnThietLap.Controls.Add(Me.lblBuoiSang)
      Me.pnThietLap.Controls.Add(Me.txtBuoiSangDen)
      Me.pnThietLap.Controls.Add(Me.txtBuoiSangTu)
      Me.pnThietLap.Location = New System.Drawing.Point(5, 333)
      Me.pnThietLap.Name = "pnThietLap"
      Me.pnThietLap.Size = New System.Drawing.Size(613, 212)
      Me.pnThietLap.TabIndex = 0
      Me.pnThietLap.Visible = False
      '
      'chkKhongThemChiPhi
      '
      Me.chkKhongThemChiPhi.AutoSize = True
      Me.chkKhongThemChiPhi.CheckedNumber = 0
      Me.chkKhongThemChiPhi.Location = New System.Drawing.Point(320, 6)
      Me.chkKhongThemChiPhi.Name = "chkKhongThemChiPhi"
      Me.chkKhongThemChiPhi.Size = New System.Drawing.Size(145, 20)
      Me.chkKhongThemChiPhi.TabIndex = 8
      Me.chkKhongThemChiPhi.Text = "Không thêm chi phí?"
      Me.chkKhongThemChiPhi.UseVisualStyleBackColor = True
      '
      'chkTatCa
      '
      Me.chkTatCa.AutoSize = True
      Me.chkTatCa.Checked = True
      Me.chkTatCa.CheckedNumber = 1
      Me.chkTatCa.CheckState = System.Windows.Forms.CheckState.Checked
      Me.chkTatCa.Location = New System.Drawing.Point(177, 31)
      Me.chkTatCa.Name = "chkTatCa"
      Me.chkTatCa.Size = New System.Drawing.Size(95, 20)
      Me.chkTatCa.TabIndex = 7
      Me.chkTatCa.Text = "Tính tất cả?"
      Me.chkTatCa.UseVisualStyleBackColor = True
      '
      'chkTachTheoNgay
      '
      Me.chkTachTheoNgay.AutoSize = True
      Me.chkTachTheoNgay.Checked = True
      Me.chkTachTheoNgay.CheckedNumber = 1
      Me.chkTachTheoNgay.CheckState = System.Windows.Forms.CheckState.Checked
      Me.chkTachTheoNgay.Location = New System.Drawing.Point(177, 6)
      Me.chkTachTheoNgay.Name = "chkTachTheoNgay"
      Me.chkTachTheoNgay.Size = New System.Drawing.Size(127, 20)
      Me.chkTachTheoNgay.TabIndex = 6
      Me.chkTachTheoNgay.Text = "Tách theo ngày?"
      Me.chkTachTheoNgay.UseVisualStyleBackColor = True
      '
      'lblGiuongSytaNix
      '
      Me.lblGiuongSytaNix.AutoSize = True
      Me.lblGiuongSytaNix.Location = New System.Drawing.Point(667, 10)
      Me.lblGiuongSytaNix.Name = "lblGiuongSytaNix"
      Me.lblGiuongSytaNix.Size = New System.Drawing.Size(111, 16)
      Me.lblGiuongSytaNix.TabIndex = 7
      Me.lblGiuongSytaNix.Text = "Giường thân nhân"
      Me.lblGiuongSytaNix.Visible = False
      '
      'dgvTL
      '
      Me.dgvTL.AllowUserToAddRows = False
      Me.dgvTL.AllowUserToDeleteRows = False
      Me.dgvTL.AllowUserToResizeColumns = False
      Me.dgvTL.AllowUserToResizeRows = False
      Me.dgvTL.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
                  Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
      Me.dgvTL.BackgroundColor = System.Drawing.Color.WhiteSmoke
      Me.dgvTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.dgvTL.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
      DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
      DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
      DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
      DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
      DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
      DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
      Me.dgvTL.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
      Me.dgvTL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
      Me.dgvTL.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
      Me.dgvTL.GridColor = System.Drawing.Color.LightGray
      Me.dgvTL.Location = New System.Drawing.Point(1, 56)
      Me.dgvTL.LrDangVaoDong = False
      Me.dgvTL.LrDangVaoO = False
      Me.dgvTL.Margin = New System.Windows.Forms.Padding(0)
      Me.dgvTL.MultiSelect = False
      Me.dgvTL.Name = "dgvTL"
      Me.dgvTL.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
      Me.dgvTL.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.dgvTL.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
      Me.dgvTL.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
      Me.dgvTL.Size = New System.Drawing.Size(611, 155)
      Me.dgvTL.TabIndex = 9
      '
      'lblTrai
      '
      Me.lblTrai.BackColor = System.Drawing.Color.Silver
      Me.lblTrai.Dock = System.Windows.Forms.DockStyle.Left
      Me.lblTrai.Location = New System.Drawing.Point(0, 1)
      Me.lblTrai.Name = "lblTrai"
      Me.lblTrai.Size = New System.Drawing.Size(1, 210)
      Me.lblTrai.TabIndex = 0
      '
      'lblDuoi
      '
      Me.lblDuoi.BackColor = System.Drawing.Color.Silver
      Me.lblDuoi.Dock = System.Windows.Forms.DockStyle.Bottom
      Me.lblDuoi.Location = New System.Drawing.Point(0, 211)
      Me.lblDuoi.Name = "lblDuoi"
      Me.lblDuoi.Size = New System.Drawing.Size(612, 1)
      Me.lblDuoi.TabIndex = 0
      Me.lblDuoi.Visible = False
      '
      'txtBuoiChieuDen
      '
      Me.txtBuoiChieuDen.BackColor = System.Drawing.SystemColors.Window
      Me.txtBuoiChieuDen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.txtBuoiChieuDen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtBuoiChieuDen.Location = New System.Drawing.Point(123, 30)
      Me.txtBuoiChieuDen.LrBatBuoc = True
      Me.txtBuoiChieuDen.LrGio = "23:59"
      Me.txtBuoiChieuDen.LrGioMacDinh = "23:59"
      Me.txtBuoiChieuDen.LrHienChon = False
      Me.txtBuoiChieuDen.LrKieuNhap = LrSystemCore.KieuNhapNgay.Gio
      Me.txtBuoiChieuDen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
      Me.txtBuoiChieuDen.Name = "txtBuoiChieuDen"
      Me.txtBuoiChieuDen.Size = New System.Drawing.Size(38, 22)
      Me.txtBuoiChieuDen.TabIndex = 5
      Me.txtBuoiChieuDen.Value = New Date(1900, 1, 1, 23, 59, 0, 0)
      '
      'lblTren
      '
      Me.lblTren.BackColor = System.Drawing.Color.Silver
      Me.lblTren.Dock = System.Windows.Forms.DockStyle.Top
      Me.lblTren.Location = New System.Drawing.Point(0, 0)
      Me.lblTren.Name = "lblTren"
      Me.lblTren.Size = New System.Drawing.Size(612, 1)
      Me.lblTren.TabIndex = 0
      '
      'lblPhai
      '
      Me.lblPhai.BackColor = System.Drawing.Color.Silver
      Me.lblPhai.Dock = System.Windows.Forms.DockStyle.Right
      Me.lblPhai.Location = New System.Drawing.Point(612, 0)
      Me.lblPhai.Name = "lblPhai"
      Me.lblPhai.Size = New System.Drawing.Size(1, 212)
      Me.lblPhai.TabIndex = 0
      '
      'txtBuoiChieuTu
      '
      Me.txtBuoiChieuTu.BackColor = System.Drawing.SystemColors.Window
      Me.txtBuoiChieuTu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.txtBuoiChieuTu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtBuoiChieuTu.Location = New System.Drawing.Point(85, 30)
      Me.txtBuoiChieuTu.LrBatBuoc = True
      Me.txtBuoiChieuTu.LrGio = "11:00"
      Me.txtBuoiChieuTu.LrGioMacDinh = "11:00"
      Me.txtBuoiChieuTu.LrHienChon = False
      Me.txtBuoiChieuTu.LrKieuNhap = LrSystemCore.KieuNhapNgay.Gio
      Me.txtBuoiChieuTu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
      Me.txtBuoiChieuTu.Name = "txtBuoiChieuTu"
      Me.txtBuoiChieuTu.Size = New System.Drawing.Size(38, 22)
      Me.txtBuoiChieuTu.TabIndex = 4
      Me.txtBuoiChieuTu.Value = New Date(1900, 1, 1, 11, 0, 0, 0)
      '
      'txtBuoiSangDen
      '
      Me.txtBuoiSangDen.BackColor = System.Drawing.SystemColors.Window
      Me.txtBuoiSangDen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.txtBuoiSangDen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtBuoiSangDen.Location = New System.Drawing.Point(123, 5)
      Me.txtBuoiSangDen.LrBatBuoc = True
      Me.txtBuoiSangDen.LrGio = "10:59"
      Me.txtBuoiSangDen.LrGioMacDinh = "10:59"
      Me.txtBuoiSangDen.LrHienChon = False
      Me.txtBuoiSangDen.LrKieuNhap = LrSystemCore.KieuNhapNgay.Gio
      Me.txtBuoiSangDen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
      Me.txtBuoiSangDen.Name = "txtBuoiSangDen"
      Me.txtBuoiSangDen.Size = New System.Drawing.Size(38, 22)
      Me.txtBuoiSangDen.TabIndex = 2
      Me.txtBuoiSangDen.Value = New Date(1900, 1, 1, 10, 59, 0, 0)
      '
      'txtBuoiSangTu
      '
      Me.txtBuoiSangTu.BackColor = System.Drawing.SystemColors.Window
      Me.txtBuoiSangTu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
      Me.txtBuoiSangTu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.txtBuoiSangTu.Location = New System.Drawing.Point(85, 5)
      Me.txtBuoiSangTu.LrBatBuoc = True
      Me.txtBuoiSangTu.LrGio = "00:00"
      Me.txtBuoiSangTu.LrHienChon = False
      Me.txtBuoiSangTu.LrKieuNhap = LrSystemCore.KieuNhapNgay.Gio
      Me.txtBuoiSangTu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
      Me.txtBuoiSangTu.Name = "txtBuoiSangTu"
      Me.txtBuoiSangTu.Size = New System.Drawing.Size(38, 22)
      Me.txtBuoiSangTu.TabIndex = 1
      Me.txtBuoiSangTu.Value = New Date(1900, 1, 1, 0, 0, 0, 0)
      '
      'oGridGrouper
      '
      Me.oGridGrouper.AllowUserToAddRows = True
      Me.oGridGrouper.CopyDataSource = False
      Me.oGridGrouper.DataGridView = Me.dgvCP
      Me.oGridGrouper.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
      Me.oGridGrouper.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.oGridGrouper.GroupHeaderContentColumns = "dgvcthanhtien"
      Me.oGridGrouper.GroupHeaderRowSelectable = False
      Me.oGridGrouper.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
      Me.oGridGrouper.GroupHeaderTextOffset = 10
      Me.oGridGrouper.GroupOn = "thutumakhoan"
      Me.oGridGrouper.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
      Me.oGridGrouper.HideGroupHeaderOnFiltering = False
      '
      'frmTinhGiuongTuDong
      '
      Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
      Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
      Me.ClientSize = New System.Drawing.Size(1034, 581)
      Me.Controls.Add(Me.pnThietLap)
      Me.Controls.Add(Me.pnChiPhi)
      Me.Controls.Add(Me.pnNutBam)
      Me.Controls.Add(Me.pnTinhToan)
      Me.Controls.Add(Me.pnThongTin)
      Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
      Me.Margin = New System.Windows.Forms.Padding(4)
      Me.Name = "frmTinhGiuongTuDong"
      Me.ShowInTaskbar = False
      Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
      Me.Text = "Tính tiền giường tự động"
      Me.pnThongTin.ResumeLayout(False)
      Me.pnThongTin.PerformLayout()
      Me.pnTinhToan.ResumeLayout(False)
      Me.pnTinhToan.PerformLayout()
      CType(Me.dgvXP, System.ComponentModel.ISupportInitialize).EndInit()
      Me.pnTieuDe1.ResumeLayout(False)
      Me.pnTieuDe1.PerformLayout()
      Me.pnNutBam.ResumeLayout(False)
      Me.pnChiPhi.ResumeLayout(False)
      CType(Me.dgvCP, System.ComponentModel.ISupportInitialize).EndInit()
      Me.pnTieuDe3.ResumeLayout(False)
      Me.pnKhoa.ResumeLayout(False)
      CType(Me.dgvKhoa, System.ComponentModel.ISupportInitialize).EndInit()
      Me.pnCongPhieu.ResumeLayout(False)
      Me.pnCongPhieu.PerformLayout()
      Me.pnTieuDe2.ResumeLayout(False)
      Me.pnTieuDe2.PerformLayout()
      Me.pnThietLap.ResumeLayout(False)
      Me.pnThietLap.PerformLayout()
      CType(Me.dgvTL, System.ComponentModel.ISupportInitialize).EndInit()
      Me.ResumeLayout(False)

    End Sub
End Class
