Partial Class frmXepPhongGiuong
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXepPhongGiuong))
        Me.lblMaKk1 = New System.Windows.Forms.Label()
        Me.lblMaPhong1 = New System.Windows.Forms.Label()
        Me.lblMaGiuong1 = New System.Windows.Forms.Label()
        Me.pnChuyenPhong = New System.Windows.Forms.Panel()
        Me.pnDanhSach = New System.Windows.Forms.Panel()
        Me.dgvChuyenPhong = New LrSystemCore.LrDataGridView()
        Me.pnTieuDe3 = New System.Windows.Forms.Panel()
        Me.cboDonEvrofenXepGiuong = New LrSystemCore.LrComboBox()
        Me.cboBenhNhan = New LrSystemCore.LrComboBox()
        Me.cboKhoaXepGiuong = New LrSystemCore.LrComboBox()
        Me.lblTieuDe3 = New System.Windows.Forms.Label()
        Me.panDungDieuTri = New System.Windows.Forms.Panel()
        Me.txtLyDoDung = New System.Windows.Forms.TextBox()
        Me.lblLyDoDung = New LrSystemCore.uc_DauNhac()
        Me.txtDungDenNgay = New LrSystemCore.uc_NgayGio()
        Me.lblDungDenNgay = New LrSystemCore.uc_DauNhac()
        Me.txtDungTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblDungTuNgay = New LrSystemCore.uc_DauNhac()
        Me.chkDungDieuTri = New LrSystemCore.LrCheckBox()
        Me.pnChuyenDen = New System.Windows.Forms.Panel()
        Me.btnSaoChep = New LrSystemCore.ExPanelSplitButton()
        Me.lblSCSoNgay = New System.Windows.Forms.Label()
        Me.txtSCSoNgay = New LrSystemCore.LrTextNumeric()
        Me.btnSCSaoChep = New System.Windows.Forms.Button()
        Me.txtSCDenNgay = New LrSystemCore.uc_NgayGio()
        Me.txtSCTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblSCDenNgay = New System.Windows.Forms.Label()
        Me.lblSCTuNgay = New System.Windows.Forms.Label()
        Me.lblMaDonEvrofen2 = New LrSystemCore.uc_DauNhac()
        Me.chkPhuThu = New LrSystemCore.LrCheckBox()
        Me.chkTheoGio = New LrSystemCore.LrCheckBox()
        Me.txtMaDonEvrofen2 = New LrSystemCore.LrTextBox()
        Me.txtMaHh = New LrSystemCore.LrTextBox()
        Me.lblMaHh = New LrSystemCore.uc_DauNhac()
        Me.lblLyDo = New LrSystemCore.uc_DauNhac()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.lblDenNgay = New LrSystemCore.uc_DauNhac()
        Me.txtLyDo = New LrSystemCore.uc_NhapNhieuDong()
        Me.lblMaNv = New LrSystemCore.uc_DauNhac()
        Me.txtMaNv = New LrSystemCore.LrTextBox()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblTuNgay = New LrSystemCore.uc_DauNhac()
        Me.pnTieuDe2 = New System.Windows.Forms.Panel()
        Me.lblTrangThai = New LrSystemCore.uc_DenLed()
        Me.lblAiLam = New LrSystemCore.LrLinkLabel()
        Me.lblTieuDe2 = New System.Windows.Forms.Label()
        Me.txtMaKk2 = New LrSystemCore.LrTextBox()
        Me.lblMaKk2 = New LrSystemCore.uc_DauNhac()
        Me.txtMaPhong2 = New LrSystemCore.LrTextBox()
        Me.lblMaPhong2 = New LrSystemCore.uc_DauNhac()
        Me.lblMaGiuong2 = New LrSystemCore.uc_DauNhac()
        Me.txtMaGiuong2 = New LrSystemCore.LrTextBox()
        Me.pnChuyenTu = New System.Windows.Forms.Panel()
        Me.lblMaDonEvrofen1 = New LrSystemCore.uc_DauNhac()
        Me.txtMaDonEvrofen1 = New LrSystemCore.LrTextBox()
        Me.pnTieuDe1 = New System.Windows.Forms.Panel()
        Me.lblTieuDe1 = New System.Windows.Forms.Label()
        Me.txtMaKk1 = New LrSystemCore.LrTextBox()
        Me.txtMaPhong1 = New LrSystemCore.LrTextBox()
        Me.txtMaGiuong1 = New LrSystemCore.LrTextBox()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnTraCuu = New System.Windows.Forms.Button()
        Me.btnInTheoDoi = New System.Windows.Forms.Button()
        Me.btnDaTinh = New System.Windows.Forms.Button()
        Me.btnTinhGiuongTuDong = New System.Windows.Forms.Button()
        Me.btnDatGiuong = New System.Windows.Forms.Button()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.lblKeNgang = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnTaiLai = New System.Windows.Forms.Button()
        Me.pnThongTin = New System.Windows.Forms.Panel()
        Me.txtMaKCB = New LrSystemCore.LrTextBox()
        Me.txtTenPhai = New System.Windows.Forms.TextBox()
        Me.lblTenPhai = New System.Windows.Forms.Label()
        Me.txtHoTen = New System.Windows.Forms.TextBox()
        Me.lblHoTen = New System.Windows.Forms.Label()
        Me.lblMaKcb = New System.Windows.Forms.Label()
        Me.oToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnChuyenPhong.SuspendLayout()
        Me.pnDanhSach.SuspendLayout()
        CType(Me.dgvChuyenPhong, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTieuDe3.SuspendLayout()
        Me.panDungDieuTri.SuspendLayout()
        Me.pnChuyenDen.SuspendLayout()
        Me.btnSaoChep.ExPanel.SuspendLayout()
        Me.btnSaoChep.SuspendLayout()
        Me.pnTieuDe2.SuspendLayout()
        Me.pnChuyenTu.SuspendLayout()
        Me.pnTieuDe1.SuspendLayout()
        Me.pnNutBam.SuspendLayout()
        Me.pnThongTin.SuspendLayout()
        Me.SuspendLayout()
        'lblMaKk1
        Me.lblMaKk1.AutoSize = True
        Me.lblMaKk1.Location = New System.Drawing.Point(6, 36)
        Me.lblMaKk1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaKk1.Name = "lblMaKk1"
        Me.lblMaKk1.Size = New System.Drawing.Size(41, 16)
        Me.lblMaKk1.TabIndex = 0
        Me.lblMaKk1.Text = "Khoa:"
        'lblMaPhong1
        Me.lblMaPhong1.AutoSize = True
        Me.lblMaPhong1.Location = New System.Drawing.Point(529, 36)
        Me.lblMaPhong1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaPhong1.Name = "lblMaPhong1"
        Me.lblMaPhong1.Size = New System.Drawing.Size(49, 16)
        Me.lblMaPhong1.TabIndex = 4
        Me.lblMaPhong1.Text = "Phòng:"
        'lblMaGiuong1
        Me.lblMaGiuong1.AutoSize = True
        Me.lblMaGiuong1.Location = New System.Drawing.Point(783, 36)
        Me.lblMaGiuong1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaGiuong1.Name = "lblMaGiuong1"
        Me.lblMaGiuong1.Size = New System.Drawing.Size(53, 16)
        Me.lblMaGiuong1.TabIndex = 6
        Me.lblMaGiuong1.Text = "Giường:"
        'pnChuyenPhong
        Me.pnChuyenPhong.Controls.Add(Me.pnDanhSach)
        Me.pnChuyenPhong.Controls.Add(Me.panDungDieuTri)
        Me.pnChuyenPhong.Controls.Add(Me.pnChuyenDen)
        Me.pnChuyenPhong.Controls.Add(Me.pnChuyenTu)
        Me.pnChuyenPhong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnChuyenPhong.Location = New System.Drawing.Point(0, 32)
        Me.pnChuyenPhong.Name = "pnChuyenPhong"
        Me.pnChuyenPhong.Size = New System.Drawing.Size(984, 454)
        Me.pnChuyenPhong.TabIndex = 1
        'pnDanhSach
        Me.pnDanhSach.Controls.Add(Me.dgvChuyenPhong)
        Me.pnDanhSach.Controls.Add(Me.pnTieuDe3)
        Me.pnDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDanhSach.Location = New System.Drawing.Point(0, 198)
        Me.pnDanhSach.Name = "pnDanhSach"
        Me.pnDanhSach.Size = New System.Drawing.Size(984, 256)
        Me.pnDanhSach.TabIndex = 3
        'dgvChuyenPhong
        Me.dgvChuyenPhong.AllowUserToAddRows = False
        Me.dgvChuyenPhong.AllowUserToDeleteRows = False
        Me.dgvChuyenPhong.AllowUserToResizeColumns = False
        Me.dgvChuyenPhong.AllowUserToResizeRows = False
        Me.dgvChuyenPhong.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvChuyenPhong.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvChuyenPhong.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChuyenPhong.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvChuyenPhong.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChuyenPhong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChuyenPhong.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvChuyenPhong.GridColor = System.Drawing.Color.LightGray
        Me.dgvChuyenPhong.Location = New System.Drawing.Point(0, 28)
        Me.dgvChuyenPhong.LrDangVaoDong = False
        Me.dgvChuyenPhong.LrDangVaoO = False
        Me.dgvChuyenPhong.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvChuyenPhong.MultiSelect = False
        Me.dgvChuyenPhong.Name = "dgvChuyenPhong"
        Me.dgvChuyenPhong.ReadOnly = True
        Me.dgvChuyenPhong.RowHeadersVisible = False
        Me.dgvChuyenPhong.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvChuyenPhong.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvChuyenPhong.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvChuyenPhong.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvChuyenPhong.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvChuyenPhong.Size = New System.Drawing.Size(984, 228)
        Me.dgvChuyenPhong.TabIndex = 6
        'pnTieuDe3
        Me.pnTieuDe3.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe3.Controls.Add(Me.cboDonEvrofenXepGiuong)
        Me.pnTieuDe3.Controls.Add(Me.cboBenhNhan)
        Me.pnTieuDe3.Controls.Add(Me.cboKhoaXepGiuong)
        Me.pnTieuDe3.Controls.Add(Me.lblTieuDe3)
        Me.pnTieuDe3.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe3.Location = New System.Drawing.Point(0, 0)
        Me.pnTieuDe3.Name = "pnTieuDe3"
        Me.pnTieuDe3.Size = New System.Drawing.Size(984, 28)
        Me.pnTieuDe3.TabIndex = 1
        'cboDonEvrofenXepGiuong
        Me.cboDonEvrofenXepGiuong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDonEvrofenXepGiuong.FormattingEnabled = True
        Me.cboDonEvrofenXepGiuong.Location = New System.Drawing.Point(711, 2)
        Me.cboDonEvrofenXepGiuong.LrDinhDangTieuDe = "ngay|H=Ngày|W=110|A=32;tendonnguyen|H=Đơn nguyên|W=FILL;"
        Me.cboDonEvrofenXepGiuong.LrHienTimKiem = False
        Me.cboDonEvrofenXepGiuong.LrKichThuocLuoi = New System.Drawing.Size(378, 221)
        Me.cboDonEvrofenXepGiuong.LrSoDongHienThi = 10
        Me.cboDonEvrofenXepGiuong.Name = "cboDonEvrofenXepGiuong"
        Me.cboDonEvrofenXepGiuong.SelectedItem = Nothing
        Me.cboDonEvrofenXepGiuong.Size = New System.Drawing.Size(268, 24)
        Me.cboDonEvrofenXepGiuong.TabIndex = 3
        Me.cboDonEvrofenXepGiuong.TabStop = False
        Me.oToolTip.SetToolTip(Me.cboDonEvrofenXepGiuong, "Đơn nguyên xếp giường")
        'cboBenhNhan
        Me.cboBenhNhan.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBenhNhan.FormattingEnabled = True
        Me.cboBenhNhan.Location = New System.Drawing.Point(307, 2)
        Me.cboBenhNhan.LrDinhDangTieuDe = "ten|H=Tên|W=FILL;"
        Me.cboBenhNhan.LrHienTimKiem = False
        Me.cboBenhNhan.LrKichThuocLuoi = New System.Drawing.Size(100, 133)
        Me.cboBenhNhan.Name = "cboBenhNhan"
        Me.cboBenhNhan.SelectedItem = Nothing
        Me.cboBenhNhan.Size = New System.Drawing.Size(100, 24)
        Me.cboBenhNhan.TabIndex = 1
        Me.cboBenhNhan.TabStop = False
        'cboKhoaXepGiuong
        Me.cboKhoaXepGiuong.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKhoaXepGiuong.FormattingEnabled = True
        Me.cboKhoaXepGiuong.Location = New System.Drawing.Point(409, 2)
        Me.cboKhoaXepGiuong.LrDinhDangTieuDe = "tenkk|H=Khoa|W=FILL;ngay|H=Ngày|W=110|A=32;"
        Me.cboKhoaXepGiuong.LrHienTimKiem = False
        Me.cboKhoaXepGiuong.LrKichThuocLuoi = New System.Drawing.Size(410, 221)
        Me.cboKhoaXepGiuong.LrSoDongHienThi = 10
        Me.cboKhoaXepGiuong.Name = "cboKhoaXepGiuong"
        Me.cboKhoaXepGiuong.SelectedItem = Nothing
        Me.cboKhoaXepGiuong.Size = New System.Drawing.Size(300, 24)
        Me.cboKhoaXepGiuong.TabIndex = 2
        Me.cboKhoaXepGiuong.TabStop = False
        Me.oToolTip.SetToolTip(Me.cboKhoaXepGiuong, "Khoa xếp giường")
        'lblTieuDe3
        Me.lblTieuDe3.AutoSize = True
        Me.lblTieuDe3.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe3.ForeColor = System.Drawing.Color.White
        Me.lblTieuDe3.Location = New System.Drawing.Point(5, 5)
        Me.lblTieuDe3.Name = "lblTieuDe3"
        Me.lblTieuDe3.Size = New System.Drawing.Size(238, 18)
        Me.lblTieuDe3.TabIndex = 0
        Me.lblTieuDe3.Text = "QUÁ TRÌNH CHUYỂN PHÒNG"
        'panDungDieuTri
        Me.panDungDieuTri.Controls.Add(Me.txtLyDoDung)
        Me.panDungDieuTri.Controls.Add(Me.lblLyDoDung)
        Me.panDungDieuTri.Controls.Add(Me.txtDungDenNgay)
        Me.panDungDieuTri.Controls.Add(Me.lblDungDenNgay)
        Me.panDungDieuTri.Controls.Add(Me.txtDungTuNgay)
        Me.panDungDieuTri.Controls.Add(Me.lblDungTuNgay)
        Me.panDungDieuTri.Controls.Add(Me.chkDungDieuTri)
        Me.panDungDieuTri.Dock = System.Windows.Forms.DockStyle.Top
        Me.panDungDieuTri.Location = New System.Drawing.Point(0, 173)
        Me.panDungDieuTri.Name = "panDungDieuTri"
        Me.panDungDieuTri.Padding = New System.Windows.Forms.Padding(6, 0, 4, 3)
        Me.panDungDieuTri.Size = New System.Drawing.Size(984, 25)
        Me.panDungDieuTri.TabIndex = 2
        Me.panDungDieuTri.Visible = False
        'txtLyDoDung
        Me.txtLyDoDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLyDoDung.Location = New System.Drawing.Point(663, 0)
        Me.txtLyDoDung.Name = "txtLyDoDung"
        Me.txtLyDoDung.Size = New System.Drawing.Size(317, 22)
        Me.txtLyDoDung.TabIndex = 5
        'lblLyDoDung
        Me.lblLyDoDung.AutoSize = False
        Me.lblLyDoDung.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLyDoDung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLyDoDung.Location = New System.Drawing.Point(603, 0)
        Me.lblLyDoDung.LrHienDauNhac = False
        Me.lblLyDoDung.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLyDoDung.Name = "lblLyDoDung"
        Me.lblLyDoDung.Size = New System.Drawing.Size(60, 22)
        Me.lblLyDoDung.TabIndex = 4
        Me.lblLyDoDung.Text = "Ghi chú:"
        Me.lblLyDoDung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtDungDenNgay
        Me.txtDungDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDungDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDungDenNgay.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtDungDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDungDenNgay.Location = New System.Drawing.Point(479, 0)
        Me.txtDungDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDungDenNgay.Name = "txtDungDenNgay"
        Me.txtDungDenNgay.ReadOnly = True
        Me.txtDungDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDungDenNgay.TabIndex = 3
        Me.txtDungDenNgay.Value = New Date(CType(0, Long))
        'lblDungDenNgay
        Me.lblDungDenNgay.AutoSize = False
        Me.lblDungDenNgay.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDungDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDungDenNgay.Location = New System.Drawing.Point(319, 0)
        Me.lblDungDenNgay.LrHienDauNhac = False
        Me.lblDungDenNgay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDungDenNgay.Name = "lblDungDenNgay"
        Me.lblDungDenNgay.Size = New System.Drawing.Size(160, 22)
        Me.lblDungDenNgay.TabIndex = 2
        Me.lblDungDenNgay.Text = "dự kiến dừng đến ngày:"
        Me.lblDungDenNgay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'txtDungTuNgay
        Me.txtDungTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDungTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDungTuNgay.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtDungTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDungTuNgay.Location = New System.Drawing.Point(195, 0)
        Me.txtDungTuNgay.LrBatBuoc = True
        Me.txtDungTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDungTuNgay.Name = "txtDungTuNgay"
        Me.txtDungTuNgay.ReadOnly = True
        Me.txtDungTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDungTuNgay.TabIndex = 1
        Me.txtDungTuNgay.Value = New Date(CType(0, Long))
        'lblDungTuNgay
        Me.lblDungTuNgay.AutoSize = False
        Me.lblDungTuNgay.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblDungTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDungTuNgay.Location = New System.Drawing.Point(21, 0)
        Me.lblDungTuNgay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDungTuNgay.Name = "lblDungTuNgay"
        Me.lblDungTuNgay.Size = New System.Drawing.Size(174, 22)
        Me.lblDungTuNgay.TabIndex = 6
        Me.lblDungTuNgay.Text = "Tạm dừng điều trị từ ngày:"
        Me.lblDungTuNgay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        'chkDungDieuTri
        Me.chkDungDieuTri.AutoSize = True
        Me.chkDungDieuTri.CheckedNumber = 0
        Me.chkDungDieuTri.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkDungDieuTri.Location = New System.Drawing.Point(6, 0)
        Me.chkDungDieuTri.Name = "chkDungDieuTri"
        Me.chkDungDieuTri.ReadOnly = True
        Me.chkDungDieuTri.Size = New System.Drawing.Size(15, 22)
        Me.chkDungDieuTri.TabIndex = 0
        Me.chkDungDieuTri.UseVisualStyleBackColor = True
        'pnChuyenDen
        Me.pnChuyenDen.Controls.Add(Me.btnSaoChep)
        Me.pnChuyenDen.Controls.Add(Me.lblMaDonEvrofen2)
        Me.pnChuyenDen.Controls.Add(Me.chkPhuThu)
        Me.pnChuyenDen.Controls.Add(Me.chkTheoGio)
        Me.pnChuyenDen.Controls.Add(Me.txtMaDonEvrofen2)
        Me.pnChuyenDen.Controls.Add(Me.txtMaHh)
        Me.pnChuyenDen.Controls.Add(Me.lblMaHh)
        Me.pnChuyenDen.Controls.Add(Me.lblLyDo)
        Me.pnChuyenDen.Controls.Add(Me.txtDenNgay)
        Me.pnChuyenDen.Controls.Add(Me.lblDenNgay)
        Me.pnChuyenDen.Controls.Add(Me.txtLyDo)
        Me.pnChuyenDen.Controls.Add(Me.lblMaNv)
        Me.pnChuyenDen.Controls.Add(Me.txtMaNv)
        Me.pnChuyenDen.Controls.Add(Me.txtTuNgay)
        Me.pnChuyenDen.Controls.Add(Me.lblTuNgay)
        Me.pnChuyenDen.Controls.Add(Me.pnTieuDe2)
        Me.pnChuyenDen.Controls.Add(Me.txtMaKk2)
        Me.pnChuyenDen.Controls.Add(Me.lblMaKk2)
        Me.pnChuyenDen.Controls.Add(Me.txtMaPhong2)
        Me.pnChuyenDen.Controls.Add(Me.lblMaPhong2)
        Me.pnChuyenDen.Controls.Add(Me.lblMaGiuong2)
        Me.pnChuyenDen.Controls.Add(Me.txtMaGiuong2)
        Me.pnChuyenDen.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnChuyenDen.Location = New System.Drawing.Point(0, 61)
        Me.pnChuyenDen.Name = "pnChuyenDen"
        Me.pnChuyenDen.Size = New System.Drawing.Size(984, 112)
        Me.pnChuyenDen.TabIndex = 1
        'btnSaoChep
        Me.btnSaoChep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSaoChep.BackgroundImage = Global.My.Resources.Resources.Copy
        Me.btnSaoChep.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        'btnSaoChep.ExPanel
        Me.btnSaoChep.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaoChep.ExPanel.Controls.Add(Me.lblSCSoNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCSoNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.btnSCSaoChep)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCDenNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCTuNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.lblSCDenNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.lblSCTuNgay)
        Me.btnSaoChep.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaoChep.ExPanel.Location = New System.Drawing.Point(730, 174)
        Me.btnSaoChep.ExPanel.Name = "ExPanel"
        Me.btnSaoChep.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnSaoChep.ExPanel.Size = New System.Drawing.Size(204, 115)
        Me.btnSaoChep.ExPanel.TabIndex = 4
        Me.btnSaoChep.ExPanelSize = New System.Drawing.Size(204, 115)
        Me.btnSaoChep.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaoChep.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaoChep.Location = New System.Drawing.Point(730, 59)
        Me.btnSaoChep.Name = "btnSaoChep"
        Me.btnSaoChep.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.PopupAutoClose = False
        Me.btnSaoChep.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.Size = New System.Drawing.Size(22, 22)
        Me.btnSaoChep.SplitButtonMouseThrough = True
        Me.btnSaoChep.SplitImage = CType(resources.GetObject("btnSaoChep.SplitImage"), System.Drawing.Image)
        Me.btnSaoChep.SplitWidth = 0
        Me.btnSaoChep.TabIndex = 20
        Me.btnSaoChep.TabStop = False
        Me.btnSaoChep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaoChep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaoChep.UseVisualStyleBackColor = True
        'lblSCSoNgay
        Me.lblSCSoNgay.AutoSize = True
        Me.lblSCSoNgay.Location = New System.Drawing.Point(7, 7)
        Me.lblSCSoNgay.Name = "lblSCSoNgay"
        Me.lblSCSoNgay.Size = New System.Drawing.Size(60, 16)
        Me.lblSCSoNgay.TabIndex = 7
        Me.lblSCSoNgay.Text = "Số ngày:"
        'txtSCSoNgay
        Me.txtSCSoNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCSoNgay.Location = New System.Drawing.Point(74, 4)
        Me.txtSCSoNgay.LrDinhDangNhap = "###"
        Me.txtSCSoNgay.LrGiaTri = CType(1.0R, Object)
        Me.txtSCSoNgay.LrPhanCachNhom = " "
        Me.txtSCSoNgay.Name = "txtSCSoNgay"
        Me.txtSCSoNgay.Size = New System.Drawing.Size(35, 22)
        Me.txtSCSoNgay.TabIndex = 8
        Me.txtSCSoNgay.Text = "1"
        Me.txtSCSoNgay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        'btnSCSaoChep
        Me.btnSCSaoChep.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSCSaoChep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSCSaoChep.Location = New System.Drawing.Point(105, 79)
        Me.btnSCSaoChep.Name = "btnSCSaoChep"
        Me.btnSCSaoChep.Size = New System.Drawing.Size(94, 30)
        Me.btnSCSaoChep.TabIndex = 0
        Me.btnSCSaoChep.TabStop = False
        Me.btnSCSaoChep.Text = "Thực hiện"
        Me.btnSCSaoChep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSCSaoChep.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSCSaoChep.UseVisualStyleBackColor = True
        'txtSCDenNgay
        Me.txtSCDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCDenNgay.Location = New System.Drawing.Point(74, 54)
        Me.txtSCDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCDenNgay.Name = "txtSCDenNgay"
        Me.txtSCDenNgay.Size = New System.Drawing.Size(125, 22)
        Me.txtSCDenNgay.TabIndex = 3
        Me.txtSCDenNgay.Value = New Date(CType(0, Long))
        'txtSCTuNgay
        Me.txtSCTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCTuNgay.Location = New System.Drawing.Point(74, 29)
        Me.txtSCTuNgay.LrGio = "23:59"
        Me.txtSCTuNgay.LrNgay = "31/12/2025"
        Me.txtSCTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCTuNgay.Name = "txtSCTuNgay"
        Me.txtSCTuNgay.Size = New System.Drawing.Size(125, 22)
        Me.txtSCTuNgay.TabIndex = 1
        Me.txtSCTuNgay.Value = New Date(2025, 12, 31, 23, 59, 0, 0)
        'lblSCDenNgay
        Me.lblSCDenNgay.AutoSize = True
        Me.lblSCDenNgay.Location = New System.Drawing.Point(7, 57)
        Me.lblSCDenNgay.Name = "lblSCDenNgay"
        Me.lblSCDenNgay.Size = New System.Drawing.Size(67, 16)
        Me.lblSCDenNgay.TabIndex = 2
        Me.lblSCDenNgay.Text = "Đến ngày:"
        'lblSCTuNgay
        Me.lblSCTuNgay.AutoSize = True
        Me.lblSCTuNgay.Location = New System.Drawing.Point(7, 32)
        Me.lblSCTuNgay.Name = "lblSCTuNgay"
        Me.lblSCTuNgay.Size = New System.Drawing.Size(59, 16)
        Me.lblSCTuNgay.TabIndex = 0
        Me.lblSCTuNgay.Text = "Từ ngày:"
        'lblMaDonEvrofen2
        Me.lblMaDonEvrofen2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaDonEvrofen2.Location = New System.Drawing.Point(307, 35)
        Me.lblMaDonEvrofen2.LrHienDauNhac = False
        Me.lblMaDonEvrofen2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaDonEvrofen2.Name = "lblMaDonEvrofen2"
        Me.lblMaDonEvrofen2.Size = New System.Drawing.Size(81, 16)
        Me.lblMaDonEvrofen2.TabIndex = 2
        Me.lblMaDonEvrofen2.Text = "Đơn nguyên:"
        'chkPhuThu
        Me.chkPhuThu.AutoSize = True
        Me.chkPhuThu.CheckedNumber = 0
        Me.chkPhuThu.Location = New System.Drawing.Point(767, 87)
        Me.chkPhuThu.Name = "chkPhuThu"
        Me.chkPhuThu.Size = New System.Drawing.Size(76, 20)
        Me.chkPhuThu.TabIndex = 18
        Me.chkPhuThu.Text = "Phụ thu?"
        Me.oToolTip.SetToolTip(Me.chkPhuThu, "Dịch vụ có tính điều chỉnh?")
        Me.chkPhuThu.UseVisualStyleBackColor = True
        'chkTheoGio
        Me.chkTheoGio.AutoSize = True
        Me.chkTheoGio.CheckedNumber = 0
        Me.chkTheoGio.Location = New System.Drawing.Point(860, 87)
        Me.chkTheoGio.Name = "chkTheoGio"
        Me.chkTheoGio.Size = New System.Drawing.Size(110, 20)
        Me.chkTheoGio.TabIndex = 19
        Me.chkTheoGio.Text = "Tính theo giờ?"
        Me.oToolTip.SetToolTip(Me.chkTheoGio, "Tính theo giờ hay theo giá cao nhất?")
        Me.chkTheoGio.UseVisualStyleBackColor = True
        'txtMaDonEvrofen2
        Me.txtMaDonEvrofen2.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaDonEvrofen2.Location = New System.Drawing.Point(397, 32)
        Me.txtMaDonEvrofen2.LrCauLenhNguon = "spgetdmdonnguyen @tatca = 1"
        Me.txtMaDonEvrofen2.LrChuyenDieuKhien = False
        Me.txtMaDonEvrofen2.LrCotGiaTri = "madonnguyen"
        Me.txtMaDonEvrofen2.LrCotHienThi = "tendonnguyen"
        Me.txtMaDonEvrofen2.LrCotJaldetro = "jaldetro"
        Me.txtMaDonEvrofen2.LrCotTimKiem = "madonnguyen,tendonnguyen"
        Me.txtMaDonEvrofen2.LrCotTimKiemEn = "tendonnguyen"
        Me.txtMaDonEvrofen2.LrDinhDangTieuDe = "tendonnguyen|H=Tên|W=FILL;madonnguyen|H=Mã|W=40|A=32;"
        Me.txtMaDonEvrofen2.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtMaDonEvrofen2.LrTenBang = "dmdonnguyen"
        Me.txtMaDonEvrofen2.Name = "txtMaDonEvrofen2"
        Me.txtMaDonEvrofen2.Size = New System.Drawing.Size(124, 22)
        Me.txtMaDonEvrofen2.TabIndex = 3
        Me.txtMaDonEvrofen2.Tag = resources.GetObject("txtMaDonEvrofen2.Tag")
        'txtMaHh
        Me.txtMaHh.BackColor = System.Drawing.Color.White
        Me.txtMaHh.Location = New System.Drawing.Point(79, 86)
        Me.txtMaHh.LrCauLenhNguon = "set dateformat dmy; exec spgetdmdichvutheoloai {0}"
        Me.txtMaHh.LrCotGiaTri = "mahh"
        Me.txtMaHh.LrCotHienThi = "tendichvu"
        Me.txtMaHh.LrCotJaldetro = "jaldetro"
        Me.txtMaHh.LrCotTimKiem = "mahh,tendichvu"
        Me.txtMaHh.LrDinhDangTieuDe = "tendichvu|H=Tên|W=FILL;maview|H=Mã|W=100|A=32;dongia|H=Giá|W=80|F=ML0|A=64;"
        Me.txtMaHh.LrKhoaBoSung = "19"
        Me.txtMaHh.LrKichThuocLuoi = New System.Drawing.Size(600, 221)
        Me.txtMaHh.LrSoDongHienThi = 10
        Me.txtMaHh.LrTenBang = "dmdichvu,dmloaidichvu"
        Me.txtMaHh.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaHh.Name = "txtMaHh"
        Me.txtMaHh.ReadOnly = True
        Me.txtMaHh.Size = New System.Drawing.Size(220, 22)
        Me.txtMaHh.TabIndex = 15
        Me.txtMaHh.Tag = resources.GetObject("txtMaHh.Tag")
        'lblMaHh
        Me.lblMaHh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaHh.Location = New System.Drawing.Point(3, 89)
        Me.lblMaHh.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaHh.Name = "lblMaHh"
        Me.lblMaHh.Size = New System.Drawing.Size(63, 16)
        Me.lblMaHh.TabIndex = 14
        Me.lblMaHh.Text = "Dịch vụ:"
        'lblLyDo
        Me.lblLyDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblLyDo.Location = New System.Drawing.Point(307, 88)
        Me.lblLyDo.LrHienDauNhac = False
        Me.lblLyDo.Margin = New System.Windows.Forms.Padding(0)
        Me.lblLyDo.Name = "lblLyDo"
        Me.lblLyDo.Size = New System.Drawing.Size(44, 18)
        Me.lblLyDo.TabIndex = 16
        Me.lblLyDo.Text = "Lý do:"
        'txtDenNgay
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(605, 59)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.ReadOnly = True
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 13
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        'lblDenNgay
        Me.lblDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDenNgay.Location = New System.Drawing.Point(529, 62)
        Me.lblDenNgay.LrHienDauNhac = False
        Me.lblDenNgay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(67, 16)
        Me.lblDenNgay.TabIndex = 12
        Me.lblDenNgay.Text = "Đến ngày:"
        'txtLyDo
        Me.txtLyDo.BackColor = System.Drawing.SystemColors.Control
        Me.txtLyDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLyDo.Location = New System.Drawing.Point(397, 86)
        Me.txtLyDo.Margin = New System.Windows.Forms.Padding(0)
        Me.txtLyDo.Name = "txtLyDo"
        Me.txtLyDo.Size = New System.Drawing.Size(354, 22)
        Me.txtLyDo.TabIndex = 17
        'lblMaNv
        Me.lblMaNv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaNv.Location = New System.Drawing.Point(3, 62)
        Me.lblMaNv.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaNv.Name = "lblMaNv"
        Me.lblMaNv.Size = New System.Drawing.Size(60, 16)
        Me.lblMaNv.TabIndex = 8
        Me.lblMaNv.Text = "Bác sỹ:"
        Me.oToolTip.SetToolTip(Me.lblMaNv, "Bác sỹ điều trị:")
        'txtMaNv
        Me.txtMaNv.BackColor = System.Drawing.Color.White
        Me.txtMaNv.Location = New System.Drawing.Point(79, 59)
        Me.txtMaNv.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaNv.LrCotGiaTri = "manv"
        Me.txtMaNv.LrCotHienThi = "tennv"
        Me.txtMaNv.LrCotJaldetro = "nghiviec"
        Me.txtMaNv.LrCotTimKiem = "manv,tennv"
        Me.txtMaNv.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40|A=32;"
        Me.txtMaNv.LrKichThuocLuoi = New System.Drawing.Size(260, 221)
        Me.txtMaNv.LrSoDongHienThi = 10
        Me.txtMaNv.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon"
        Me.txtMaNv.Name = "txtMaNv"
        Me.txtMaNv.ReadOnly = True
        Me.txtMaNv.Size = New System.Drawing.Size(220, 22)
        Me.txtMaNv.TabIndex = 9
        Me.txtMaNv.Tag = resources.GetObject("txtMaNv.Tag")
        'txtTuNgay
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(397, 59)
        Me.txtTuNgay.LrBatBuoc = True
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.ReadOnly = True
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 11
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        'lblTuNgay
        Me.lblTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTuNgay.Location = New System.Drawing.Point(307, 62)
        Me.lblTuNgay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(68, 16)
        Me.lblTuNgay.TabIndex = 10
        Me.lblTuNgay.Text = "Từ ngày:"
        'pnTieuDe2
        Me.pnTieuDe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe2.Controls.Add(Me.lblTrangThai)
        Me.pnTieuDe2.Controls.Add(Me.lblAiLam)
        Me.pnTieuDe2.Controls.Add(Me.lblTieuDe2)
        Me.pnTieuDe2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe2.Location = New System.Drawing.Point(0, 0)
        Me.pnTieuDe2.Name = "pnTieuDe2"
        Me.pnTieuDe2.Size = New System.Drawing.Size(984, 28)
        Me.pnTieuDe2.TabIndex = 0
        'lblTrangThai
        Me.lblTrangThai.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.lblTrangThai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrangThai.Location = New System.Drawing.Point(449, 4)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(100, 20)
        Me.lblTrangThai.TabIndex = 1
        Me.lblTrangThai.Visible = False
        'lblAiLam
        Me.lblAiLam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAiLam.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.lblAiLam.LinkColor = System.Drawing.Color.Blue
        Me.lblAiLam.Location = New System.Drawing.Point(879, 4)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Size = New System.Drawing.Size(100, 20)
        Me.lblAiLam.TabIndex = 2
        Me.lblAiLam.Tag = ""
        Me.lblAiLam.Text = "Ai làm?"
        Me.lblAiLam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAiLam.VisitedLinkColor = System.Drawing.Color.Blue
        'lblTieuDe2
        Me.lblTieuDe2.AutoSize = True
        Me.lblTieuDe2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe2.ForeColor = System.Drawing.Color.White
        Me.lblTieuDe2.Location = New System.Drawing.Point(5, 5)
        Me.lblTieuDe2.Name = "lblTieuDe2"
        Me.lblTieuDe2.Size = New System.Drawing.Size(117, 18)
        Me.lblTieuDe2.TabIndex = 0
        Me.lblTieuDe2.Text = "CHUYỂN ĐẾN"
        'txtMaKk2
        Me.txtMaKk2.BackColor = System.Drawing.Color.White
        Me.txtMaKk2.Location = New System.Drawing.Point(79, 32)
        Me.txtMaKk2.LrCauLenhNguon = "spgetdmkksd @maloaikk = 2, @thietlap = '19'"
        Me.txtMaKk2.LrCotGiaTri = "makk"
        Me.txtMaKk2.LrCotHienThi = "tenkk"
        Me.txtMaKk2.LrCotTimKiem = "makk,tenkk"
        Me.txtMaKk2.LrDinhDangTieuDe = "tenkk|H=Tên|W=FILL;makk|H=Mã|W=40|A=32;"
        Me.txtMaKk2.LrKhoaBoSung = "2-19"
        Me.txtMaKk2.LrKichThuocLuoi = New System.Drawing.Size(260, 221)
        Me.txtMaKk2.LrSoDongHienThi = 10
        Me.txtMaKk2.LrTenBang = "dmkk,dmkksd"
        Me.txtMaKk2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaKk2.Name = "txtMaKk2"
        Me.txtMaKk2.ReadOnly = True
        Me.txtMaKk2.Size = New System.Drawing.Size(220, 22)
        Me.txtMaKk2.TabIndex = 1
        Me.txtMaKk2.Tag = resources.GetObject("txtMaKk2.Tag")
        'lblMaKk2
        Me.lblMaKk2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaKk2.Location = New System.Drawing.Point(3, 35)
        Me.lblMaKk2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaKk2.Name = "lblMaKk2"
        Me.lblMaKk2.Size = New System.Drawing.Size(50, 16)
        Me.lblMaKk2.TabIndex = 0
        Me.lblMaKk2.Text = "Khoa:"
        'txtMaPhong2
        Me.txtMaPhong2.BackColor = System.Drawing.Color.White
        Me.txtMaPhong2.Location = New System.Drawing.Point(605, 32)
        Me.txtMaPhong2.LrCauLenhNguon = "spgetdmphong @thietlap = '19'"
        Me.txtMaPhong2.LrCotGiaTri = "maphong"
        Me.txtMaPhong2.LrCotHienThi = "tenphong"
        Me.txtMaPhong2.LrCotJaldetro = "jaldetro"
        Me.txtMaPhong2.LrCotTimKiem = "maphong,tenphong"
        Me.txtMaPhong2.LrDieuKienLoc = "1 = 2"
        Me.txtMaPhong2.LrDinhDangTieuDe = "tenphong|H=Tên|W=FILL;maphong|H=Mã|W=40|A=32;"
        Me.txtMaPhong2.LrKhoaBoSung = "19"
        Me.txtMaPhong2.LrKichThuocLuoi = New System.Drawing.Size(210, 221)
        Me.txtMaPhong2.LrSoDongHienThi = 10
        Me.txtMaPhong2.LrTenBang = "dmphong,dmloaiphong,dmkk,dmchuyenkhoa"
        Me.txtMaPhong2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaPhong2.Name = "txtMaPhong2"
        Me.txtMaPhong2.ReadOnly = True
        Me.txtMaPhong2.Size = New System.Drawing.Size(170, 22)
        Me.txtMaPhong2.TabIndex = 5
        Me.txtMaPhong2.Tag = resources.GetObject("txtMaPhong2.Tag")
        'lblMaPhong2
        Me.lblMaPhong2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaPhong2.Location = New System.Drawing.Point(529, 35)
        Me.lblMaPhong2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaPhong2.Name = "lblMaPhong2"
        Me.lblMaPhong2.Size = New System.Drawing.Size(58, 16)
        Me.lblMaPhong2.TabIndex = 4
        Me.lblMaPhong2.Text = "Phòng:"
        'lblMaGiuong2
        Me.lblMaGiuong2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaGiuong2.Location = New System.Drawing.Point(783, 35)
        Me.lblMaGiuong2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaGiuong2.Name = "lblMaGiuong2"
        Me.lblMaGiuong2.Size = New System.Drawing.Size(62, 16)
        Me.lblMaGiuong2.TabIndex = 6
        Me.lblMaGiuong2.Text = "Giường:"
        'txtMaGiuong2
        Me.txtMaGiuong2.BackColor = System.Drawing.Color.White
        Me.txtMaGiuong2.Location = New System.Drawing.Point(855, 32)
        Me.txtMaGiuong2.LrCauLenhNguon = "spgetdmgiuong"
        Me.txtMaGiuong2.LrCotGiaTri = "magiuong"
        Me.txtMaGiuong2.LrCotHienThi = "sogiuong"
        Me.txtMaGiuong2.LrCotJaldetro = "jaldetro"
        Me.txtMaGiuong2.LrCotTimKiem = "magiuong,sogiuong"
        Me.txtMaGiuong2.LrDieuKienLoc = "1 = 2"
        Me.txtMaGiuong2.LrDinhDangTieuDe = "magiuong|H=Mã|W=40;sogiuong|H=Tên|W=FILL"
        Me.txtMaGiuong2.LrKichThuocLuoi = New System.Drawing.Size(150, 221)
        Me.txtMaGiuong2.LrSoDongHienThi = 10
        Me.txtMaGiuong2.LrTenBang = "dmgiuong,dmdichvu,dmloaigiuong,dmnhomgiuong"
        Me.txtMaGiuong2.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaGiuong2.Name = "txtMaGiuong2"
        Me.txtMaGiuong2.ReadOnly = True
        Me.txtMaGiuong2.Size = New System.Drawing.Size(124, 22)
        Me.txtMaGiuong2.TabIndex = 7
        Me.txtMaGiuong2.Tag = resources.GetObject("txtMaGiuong2.Tag")
        'pnChuyenTu
        Me.pnChuyenTu.Controls.Add(Me.lblMaDonEvrofen1)
        Me.pnChuyenTu.Controls.Add(Me.txtMaDonEvrofen1)
        Me.pnChuyenTu.Controls.Add(Me.pnTieuDe1)
        Me.pnChuyenTu.Controls.Add(Me.txtMaKk1)
        Me.pnChuyenTu.Controls.Add(Me.lblMaKk1)
        Me.pnChuyenTu.Controls.Add(Me.txtMaPhong1)
        Me.pnChuyenTu.Controls.Add(Me.lblMaPhong1)
        Me.pnChuyenTu.Controls.Add(Me.lblMaGiuong1)
        Me.pnChuyenTu.Controls.Add(Me.txtMaGiuong1)
        Me.pnChuyenTu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnChuyenTu.Location = New System.Drawing.Point(0, 0)
        Me.pnChuyenTu.Name = "pnChuyenTu"
        Me.pnChuyenTu.Size = New System.Drawing.Size(984, 61)
        Me.pnChuyenTu.TabIndex = 0
        'lblMaDonEvrofen1
        Me.lblMaDonEvrofen1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaDonEvrofen1.Location = New System.Drawing.Point(307, 36)
        Me.lblMaDonEvrofen1.LrHienDauNhac = False
        Me.lblMaDonEvrofen1.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaDonEvrofen1.Name = "lblMaDonEvrofen1"
        Me.lblMaDonEvrofen1.Size = New System.Drawing.Size(81, 16)
        Me.lblMaDonEvrofen1.TabIndex = 2
        Me.lblMaDonEvrofen1.Text = "Đơn nguyên:"
        'txtMaDonEvrofen1
        Me.txtMaDonEvrofen1.BackColor = System.Drawing.Color.White
        Me.txtMaDonEvrofen1.Location = New System.Drawing.Point(397, 33)
        Me.txtMaDonEvrofen1.LrCauLenhNguon = "spgetdmdonnguyen @tatca = 1"
        Me.txtMaDonEvrofen1.LrChuyenDieuKhien = False
        Me.txtMaDonEvrofen1.LrCotGiaTri = "madonnguyen"
        Me.txtMaDonEvrofen1.LrCotHienThi = "tendonnguyen"
        Me.txtMaDonEvrofen1.LrCotTimKiem = "madonnguyen,tendonnguyen"
        Me.txtMaDonEvrofen1.LrCotTimKiemEn = "tendonnguyen"
        Me.txtMaDonEvrofen1.LrDinhDangTieuDe = "tendonnguyen|H=Tên|W=FILL;madonnguyen|H=Mã|W=40|A=32;"
        Me.txtMaDonEvrofen1.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtMaDonEvrofen1.LrTenBang = "dmdonnguyen"
        Me.txtMaDonEvrofen1.LrXoDeChon = False
        Me.txtMaDonEvrofen1.Name = "txtMaDonEvrofen1"
        Me.txtMaDonEvrofen1.ReadOnly = True
        Me.txtMaDonEvrofen1.Size = New System.Drawing.Size(124, 22)
        Me.txtMaDonEvrofen1.TabIndex = 3
        Me.txtMaDonEvrofen1.TabStop = False
        Me.txtMaDonEvrofen1.Tag = resources.GetObject("txtMaDonEvrofen1.Tag")
        'pnTieuDe1
        Me.pnTieuDe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe1.Controls.Add(Me.lblTieuDe1)
        Me.pnTieuDe1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe1.Location = New System.Drawing.Point(0, 0)
        Me.pnTieuDe1.Name = "pnTieuDe1"
        Me.pnTieuDe1.Size = New System.Drawing.Size(984, 28)
        Me.pnTieuDe1.TabIndex = 0
        'lblTieuDe1
        Me.lblTieuDe1.AutoSize = True
        Me.lblTieuDe1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe1.ForeColor = System.Drawing.Color.White
        Me.lblTieuDe1.Location = New System.Drawing.Point(5, 5)
        Me.lblTieuDe1.Name = "lblTieuDe1"
        Me.lblTieuDe1.Size = New System.Drawing.Size(104, 18)
        Me.lblTieuDe1.TabIndex = 0
        Me.lblTieuDe1.Text = "CHUYỂN TỪ"
        'txtMaKk1
        Me.txtMaKk1.BackColor = System.Drawing.Color.White
        Me.txtMaKk1.Location = New System.Drawing.Point(79, 33)
        Me.txtMaKk1.LrCauLenhNguon = "spgetdmkksd @maloaikk = 2, @thietlap = '19'"
        Me.txtMaKk1.LrCotGiaTri = "makk"
        Me.txtMaKk1.LrCotHienThi = "tenkk"
        Me.txtMaKk1.LrCotTimKiem = "makk,tenkk"
        Me.txtMaKk1.LrDinhDangTieuDe = "tenkk|H=Tên|W=FILL;makk|H=Mã|W=40|A=32;"
        Me.txtMaKk1.LrKhoaBoSung = "2-19"
        Me.txtMaKk1.LrKichThuocLuoi = New System.Drawing.Size(260, 221)
        Me.txtMaKk1.LrSoDongHienThi = 10
        Me.txtMaKk1.LrTenBang = "dmkk,dmkksd"
        Me.txtMaKk1.LrXoDeChon = False
        Me.txtMaKk1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaKk1.Name = "txtMaKk1"
        Me.txtMaKk1.ReadOnly = True
        Me.txtMaKk1.Size = New System.Drawing.Size(220, 22)
        Me.txtMaKk1.TabIndex = 1
        Me.txtMaKk1.TabStop = False
        Me.txtMaKk1.Tag = resources.GetObject("txtMaKk1.Tag")
        'txtMaPhong1
        Me.txtMaPhong1.BackColor = System.Drawing.Color.White
        Me.txtMaPhong1.Location = New System.Drawing.Point(605, 33)
        Me.txtMaPhong1.LrCauLenhNguon = "spgetdmphong @thietlap = '19'"
        Me.txtMaPhong1.LrCotGiaTri = "maphong"
        Me.txtMaPhong1.LrCotHienThi = "tenphong"
        Me.txtMaPhong1.LrCotTimKiem = "maphong,tenphong"
        Me.txtMaPhong1.LrDinhDangTieuDe = "maphong|H=Mã|W=40;tenphong|H=Tên|W=FILL"
        Me.txtMaPhong1.LrKhoaBoSung = "19"
        Me.txtMaPhong1.LrKichThuocLuoi = New System.Drawing.Size(210, 221)
        Me.txtMaPhong1.LrSoDongHienThi = 10
        Me.txtMaPhong1.LrTenBang = "dmphong,dmloaiphong,dmkk,dmchuyenkhoa"
        Me.txtMaPhong1.LrXoDeChon = False
        Me.txtMaPhong1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaPhong1.Name = "txtMaPhong1"
        Me.txtMaPhong1.ReadOnly = True
        Me.txtMaPhong1.Size = New System.Drawing.Size(170, 22)
        Me.txtMaPhong1.TabIndex = 5
        Me.txtMaPhong1.TabStop = False
        Me.txtMaPhong1.Tag = resources.GetObject("txtMaPhong1.Tag")
        'txtMaGiuong1
        Me.txtMaGiuong1.BackColor = System.Drawing.Color.White
        Me.txtMaGiuong1.Location = New System.Drawing.Point(855, 33)
        Me.txtMaGiuong1.LrCauLenhNguon = "spgetdmgiuong"
        Me.txtMaGiuong1.LrCotGiaTri = "magiuong"
        Me.txtMaGiuong1.LrCotHienThi = "sogiuong"
        Me.txtMaGiuong1.LrCotTimKiem = "magiuong,sogiuong"
        Me.txtMaGiuong1.LrDinhDangTieuDe = "magiuong|H=Mã|W=40;sogiuong|H=Tên|W=FILL"
        Me.txtMaGiuong1.LrKichThuocLuoi = New System.Drawing.Size(150, 221)
        Me.txtMaGiuong1.LrSoDongHienThi = 10
        Me.txtMaGiuong1.LrTenBang = "dmgiuong,dmdichvu,dmloaigiuong,dmnhomgiuong"
        Me.txtMaGiuong1.LrXoDeChon = False
        Me.txtMaGiuong1.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaGiuong1.Name = "txtMaGiuong1"
        Me.txtMaGiuong1.ReadOnly = True
        Me.txtMaGiuong1.Size = New System.Drawing.Size(124, 22)
        Me.txtMaGiuong1.TabIndex = 7
        Me.txtMaGiuong1.TabStop = False
        Me.txtMaGiuong1.Tag = resources.GetObject("txtMaGiuong1.Tag")
        'pnNutBam
        Me.pnNutBam.Controls.Add(Me.btnTraCuu)
        Me.pnNutBam.Controls.Add(Me.btnInTheoDoi)
        Me.pnNutBam.Controls.Add(Me.btnDaTinh)
        Me.pnNutBam.Controls.Add(Me.btnTinhGiuongTuDong)
        Me.pnNutBam.Controls.Add(Me.btnDatGiuong)
        Me.pnNutBam.Controls.Add(Me.btnThem)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.btnSua)
        Me.pnNutBam.Controls.Add(Me.lblKeNgang)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnTaiLai)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 486)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(984, 40)
        Me.pnNutBam.TabIndex = 2
        'btnTraCuu
        Me.btnTraCuu.BackColor = System.Drawing.SystemColors.Control
        Me.btnTraCuu.FlatAppearance.BorderColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnTraCuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTraCuu.Image = Global.My.Resources.Resources.Group
        Me.btnTraCuu.Location = New System.Drawing.Point(121, 5)
        Me.btnTraCuu.Name = "btnTraCuu"
        Me.btnTraCuu.Size = New System.Drawing.Size(95, 30)
        Me.btnTraCuu.TabIndex = 177
        Me.btnTraCuu.Text = "Tra cứu"
        Me.btnTraCuu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTraCuu.UseVisualStyleBackColor = True
        'btnInTheoDoi
        Me.btnInTheoDoi.BackColor = System.Drawing.SystemColors.Control
        Me.btnInTheoDoi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInTheoDoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInTheoDoi.Image = Global.My.Resources.Resources.Print
        Me.btnInTheoDoi.Location = New System.Drawing.Point(220, 5)
        Me.btnInTheoDoi.Name = "btnInTheoDoi"
        Me.btnInTheoDoi.Size = New System.Drawing.Size(95, 30)
        Me.btnInTheoDoi.TabIndex = 176
        Me.btnInTheoDoi.Text = "In theo dõi"
        Me.btnInTheoDoi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInTheoDoi.UseVisualStyleBackColor = True
        'btnDaTinh
        Me.btnDaTinh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDaTinh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDaTinh.Image = Global.My.Resources.Resources.Ok
        Me.btnDaTinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDaTinh.Location = New System.Drawing.Point(38, 5)
        Me.btnDaTinh.Name = "btnDaTinh"
        Me.btnDaTinh.Size = New System.Drawing.Size(30, 30)
        Me.btnDaTinh.TabIndex = 0
        Me.btnDaTinh.TabStop = False
        Me.btnDaTinh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnDaTinh, "Xác nhận đã tính tiền giường")
        Me.btnDaTinh.UseVisualStyleBackColor = True
        'btnTinhGiuongTuDong
        Me.btnTinhGiuongTuDong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTinhGiuongTuDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTinhGiuongTuDong.Image = Global.My.Resources.Resources.magic
        Me.btnTinhGiuongTuDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTinhGiuongTuDong.Location = New System.Drawing.Point(5, 5)
        Me.btnTinhGiuongTuDong.Name = "btnTinhGiuongTuDong"
        Me.btnTinhGiuongTuDong.Size = New System.Drawing.Size(30, 30)
        Me.btnTinhGiuongTuDong.TabIndex = 0
        Me.btnTinhGiuongTuDong.TabStop = False
        Me.btnTinhGiuongTuDong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnTinhGiuongTuDong, "Tính giường tự động")
        Me.btnTinhGiuongTuDong.UseVisualStyleBackColor = True
        'btnDatGiuong
        Me.btnDatGiuong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDatGiuong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDatGiuong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDatGiuong.Image = Global.My.Resources.Resources.Them
        Me.btnDatGiuong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDatGiuong.Location = New System.Drawing.Point(410, 5)
        Me.btnDatGiuong.Name = "btnDatGiuong"
        Me.btnDatGiuong.Size = New System.Drawing.Size(100, 30)
        Me.btnDatGiuong.TabIndex = 1
        Me.btnDatGiuong.Text = "Đặt giường"
        Me.btnDatGiuong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDatGiuong.UseVisualStyleBackColor = True
        'btnThem
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(510, 5)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(105, 30)
        Me.btnThem.TabIndex = 2
        Me.btnThem.Text = "Chuyển (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = True
        'btnLuu
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(700, 5)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(85, 30)
        Me.btnLuu.TabIndex = 4
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        'btnXoa
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(785, 5)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(88, 30)
        Me.btnXoa.TabIndex = 5
        Me.btnXoa.Text = "Xoá (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        'btnSua
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(615, 5)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(85, 30)
        Me.btnSua.TabIndex = 3
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        'lblKeNgang
        Me.lblKeNgang.BackColor = System.Drawing.Color.Gainsboro
        Me.lblKeNgang.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang.Name = "lblKeNgang"
        Me.lblKeNgang.Size = New System.Drawing.Size(984, 1)
        Me.lblKeNgang.TabIndex = 11
        'btnThoat
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(873, 5)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 6
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        'btnTaiLai
        Me.btnTaiLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
        Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTaiLai.Location = New System.Drawing.Point(315, 5)
        Me.btnTaiLai.Name = "btnTaiLai"
        Me.btnTaiLai.Size = New System.Drawing.Size(95, 30)
        Me.btnTaiLai.TabIndex = 0
        Me.btnTaiLai.Text = "Tải lại (F5)"
        Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTaiLai.UseVisualStyleBackColor = True
        'pnThongTin
        Me.pnThongTin.Controls.Add(Me.txtMaKCB)
        Me.pnThongTin.Controls.Add(Me.txtTenPhai)
        Me.pnThongTin.Controls.Add(Me.lblTenPhai)
        Me.pnThongTin.Controls.Add(Me.txtHoTen)
        Me.pnThongTin.Controls.Add(Me.lblHoTen)
        Me.pnThongTin.Controls.Add(Me.lblMaKcb)
        Me.pnThongTin.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnThongTin.Location = New System.Drawing.Point(0, 0)
        Me.pnThongTin.Name = "pnThongTin"
        Me.pnThongTin.Size = New System.Drawing.Size(984, 32)
        Me.pnThongTin.TabIndex = 0
        'txtMaKCB
        Me.txtMaKCB.BackColor = System.Drawing.Color.White
        Me.txtMaKCB.Location = New System.Drawing.Point(79, 5)
        Me.txtMaKCB.LrCotGiaTri = "makcb"
        Me.txtMaKCB.LrCotHienThi = "makcb"
        Me.txtMaKCB.LrCotTimKiem = "makcb"
        Me.txtMaKCB.LrDinhDangTieuDe = "makcb|H=Mã KCB|W=80;hoten|H=Tên bệnh nhân|W=FILL;tuoi|H=Tuổi|W=80"
        Me.txtMaKCB.LrKichThuocLuoi = New System.Drawing.Size(400, 133)
        Me.txtMaKCB.LrTimKhongDau = False
        Me.txtMaKCB.LrTuDongLaynguon = False
        Me.txtMaKCB.LrXoDeChon = False
        Me.txtMaKCB.MaxLength = 10
        Me.txtMaKCB.Name = "txtMaKCB"
        Me.txtMaKCB.Size = New System.Drawing.Size(87, 22)
        Me.txtMaKCB.TabIndex = 2
        Me.txtMaKCB.Tag = resources.GetObject("txtMaKCB.Tag")
        Me.txtMaKCB.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.oToolTip.SetToolTip(Me.txtMaKCB, "Mã khám chữa bệnh (gõ mã để tìm bệnh nhân)")
        'txtTenPhai
        Me.txtTenPhai.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenPhai.Location = New System.Drawing.Point(663, 5)
        Me.txtTenPhai.Name = "txtTenPhai"
        Me.txtTenPhai.ReadOnly = True
        Me.txtTenPhai.Size = New System.Drawing.Size(124, 22)
        Me.txtTenPhai.TabIndex = 0
        Me.txtTenPhai.TabStop = False
        'lblTenPhai
        Me.lblTenPhai.AutoSize = True
        Me.lblTenPhai.Location = New System.Drawing.Point(587, 8)
        Me.lblTenPhai.Name = "lblTenPhai"
        Me.lblTenPhai.Size = New System.Drawing.Size(57, 16)
        Me.lblTenPhai.TabIndex = 5
        Me.lblTenPhai.Text = "Giới tính:"
        'txtHoTen
        Me.txtHoTen.BackColor = System.Drawing.SystemColors.Window
        Me.txtHoTen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHoTen.Location = New System.Drawing.Point(299, 5)
        Me.txtHoTen.Name = "txtHoTen"
        Me.txtHoTen.ReadOnly = True
        Me.txtHoTen.Size = New System.Drawing.Size(280, 22)
        Me.txtHoTen.TabIndex = 4
        Me.txtHoTen.TabStop = False
        'lblHoTen
        Me.lblHoTen.AutoSize = True
        Me.lblHoTen.Location = New System.Drawing.Point(174, 8)
        Me.lblHoTen.Name = "lblHoTen"
        Me.lblHoTen.Size = New System.Drawing.Size(99, 16)
        Me.lblHoTen.TabIndex = 3
        Me.lblHoTen.Text = "Tên bệnh nhân:"
        'lblMaKcb
        Me.lblMaKcb.AutoSize = True
        Me.lblMaKcb.Location = New System.Drawing.Point(6, 8)
        Me.lblMaKcb.Name = "lblMaKcb"
        Me.lblMaKcb.Size = New System.Drawing.Size(58, 16)
        Me.lblMaKcb.TabIndex = 1
        Me.lblMaKcb.Text = "Mã KCB:"
        'frmXepPhongGiuong
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 526)
        Me.Controls.Add(Me.pnChuyenPhong)
        Me.Controls.Add(Me.pnNutBam)
        Me.Controls.Add(Me.pnThongTin)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmXepPhongGiuong"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Xếp phòng giường"
        Me.pnChuyenPhong.ResumeLayout(False)
        Me.pnDanhSach.ResumeLayout(False)
        CType(Me.dgvChuyenPhong, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTieuDe3.ResumeLayout(False)
        Me.pnTieuDe3.PerformLayout()
        Me.panDungDieuTri.ResumeLayout(False)
        Me.panDungDieuTri.PerformLayout()
        Me.pnChuyenDen.ResumeLayout(False)
        Me.pnChuyenDen.PerformLayout()
        Me.btnSaoChep.ExPanel.ResumeLayout(False)
        Me.btnSaoChep.ExPanel.PerformLayout()
        Me.btnSaoChep.ResumeLayout(False)
        Me.pnTieuDe2.ResumeLayout(False)
        Me.pnTieuDe2.PerformLayout()
        Me.pnChuyenTu.ResumeLayout(False)
        Me.pnChuyenTu.PerformLayout()
        Me.pnTieuDe1.ResumeLayout(False)
        Me.pnTieuDe1.PerformLayout()
        Me.pnNutBam.ResumeLayout(False)
        Me.pnThongTin.ResumeLayout(False)
        Me.pnThongTin.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
