<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class frmThongTinYLenh
  Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
  <System.Diagnostics.DebuggerNonUserCode()>
  Protected Overrides Sub Dispose(ByVal disposing As Boolean)
    Try
      If disposing AndAlso components IsNot Nothing Then
        components.Dispose()
      End If
    Finally
      MyBase.Dispose(disposing)
    End Try
  End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
  Private Sub InitializeComponent()
    Me.components = New System.ComponentModel.Container()
    Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.pnNutBam = New System.Windows.Forms.Panel()
    Me.ucDonDienTu = New LrHelperCore.UCDonDienTu()
    Me.btnKhoa = New System.Windows.Forms.Button()
    Me.btnMo = New System.Windows.Forms.Button()
    Me.pnChiphi = New System.Windows.Forms.Panel()
    Me.txtCPPhaiNop = New System.Windows.Forms.TextBox()
    Me.lblCPPhaiNop = New System.Windows.Forms.Label()
    Me.txtCPDaNop = New System.Windows.Forms.TextBox()
    Me.lblCPDaNop = New System.Windows.Forms.Label()
    Me.txtCPChiTra = New System.Windows.Forms.TextBox()
    Me.lblCPChiTra = New System.Windows.Forms.Label()
    Me.txtCPTong = New System.Windows.Forms.TextBox()
    Me.lblCPTong = New System.Windows.Forms.Label()
    Me.btnTaiLai = New System.Windows.Forms.Button()
    Me.lblKeNgang = New System.Windows.Forms.Label()
    Me.btnThoat = New System.Windows.Forms.Button()
    Me.pnTieuDe = New System.Windows.Forms.Panel()
    Me.cboTrangThai = New System.Windows.Forms.ComboBox()
    Me.lblTrangThai = New System.Windows.Forms.Label()
    Me.lblAiLam = New System.Windows.Forms.LinkLabel()
    Me.lblTieuDe = New System.Windows.Forms.Label()
    Me.lblDenNgay = New System.Windows.Forms.Label()
    Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
    Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
    Me.lblTuNgay = New System.Windows.Forms.Label()
    Me.cboKhoa = New LrSystemCore.LrComboBox()
    Me.lblKhoa = New System.Windows.Forms.Label()
    Me.pnThongTin = New System.Windows.Forms.Panel()
    Me.dgvDS = New LrSystemCore.LrDataGridView()
    Me.cmsChucNang = New System.Windows.Forms.ContextMenuStrip(Me.components)
    Me.mnuChuyenKhoanThanhToan = New System.Windows.Forms.ToolStripMenuItem()
    Me.pnThietlap = New System.Windows.Forms.Panel()
    Me.lblQuariMex = New System.Windows.Forms.Label()
    Me.cboQuariMex = New LrSystemCore.LrComboBox()
    Me.cboNhomTheo = New System.Windows.Forms.ComboBox()
    Me.lblNhomTheo = New System.Windows.Forms.Label()
    Me.cboDaThu = New System.Windows.Forms.ComboBox()
    Me.lblDaThu = New System.Windows.Forms.Label()
    Me.cboKieuKe = New System.Windows.Forms.ComboBox()
    Me.lblKieuKe = New System.Windows.Forms.Label()
    Me.lblKeDuoi = New System.Windows.Forms.Label()
    Me.txtTimTheo = New LrSystemCore.LrTextBoxSearch()
    Me.cboTimTheo = New System.Windows.Forms.ComboBox()
    Me.lblTimTheo = New System.Windows.Forms.Label()
    Me.oGridGrouper = New LrSystemCore.GridGrouper(Me.components)
    Me.ucHC = New LrHelperCore.uc_HanhChinh()
    Me.mnuChuyenPhieuQuariMex = New System.Windows.Forms.ToolStripMenuItem()
    Me.pnNutBam.SuspendLayout()
    Me.pnChiphi.SuspendLayout()
    Me.pnTieuDe.SuspendLayout()
    Me.pnThongTin.SuspendLayout()
    CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.cmsChucNang.SuspendLayout()
    Me.pnThietlap.SuspendLayout()
    Me.SuspendLayout()
    '
    'pnNutBam
    '
    Me.pnNutBam.Controls.Add(Me.ucDonDienTu)
    Me.pnNutBam.Controls.Add(Me.btnKhoa)
    Me.pnNutBam.Controls.Add(Me.btnMo)
    Me.pnNutBam.Controls.Add(Me.pnChiphi)
    Me.pnNutBam.Controls.Add(Me.btnTaiLai)
    Me.pnNutBam.Controls.Add(Me.lblKeNgang)
    Me.pnNutBam.Controls.Add(Me.btnThoat)
    Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.pnNutBam.Location = New System.Drawing.Point(0, 609)
    Me.pnNutBam.Name = "pnNutBam"
    Me.pnNutBam.Size = New System.Drawing.Size(1184, 40)
    Me.pnNutBam.TabIndex = 3
    '
    'ucDonDienTu
    '
    Me.ucDonDienTu._iKieu = 3
    Me.ucDonDienTu._sBangUpdate = "thanhtoan"
    Me.ucDonDienTu._sKeyGuiDonThuocDT = "sKeyGuiDonThuocNT"
    Me.ucDonDienTu._sKeyLogin = "sKeyLogin"
    Me.ucDonDienTu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ucDonDienTu.Location = New System.Drawing.Point(730, 3)
    Me.ucDonDienTu.Margin = New System.Windows.Forms.Padding(4)
    Me.ucDonDienTu.Name = "ucDonDienTu"
    Me.ucDonDienTu.Size = New System.Drawing.Size(120, 32)
    Me.ucDonDienTu.TabIndex = 12
    Me.ucDonDienTu.TabStop = False
    '
    'btnKhoa
    '
    Me.btnKhoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnKhoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
    Me.btnKhoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnKhoa.Image = Global.My.Resources.Resources.KhoaSo
    Me.btnKhoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnKhoa.Location = New System.Drawing.Point(953, 5)
    Me.btnKhoa.Name = "btnKhoa"
    Me.btnKhoa.Size = New System.Drawing.Size(65, 30)
    Me.btnKhoa.TabIndex = 2
    Me.btnKhoa.Text = "Khoá"
    Me.btnKhoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnKhoa.UseVisualStyleBackColor = True
    '
    'btnMo
    '
    Me.btnMo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnMo.Enabled = False
    Me.btnMo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
    Me.btnMo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnMo.Image = Global.My.Resources.Resources.Unlock
    Me.btnMo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnMo.Location = New System.Drawing.Point(1018, 5)
    Me.btnMo.Name = "btnMo"
    Me.btnMo.Size = New System.Drawing.Size(55, 30)
    Me.btnMo.TabIndex = 3
    Me.btnMo.Text = "Mở"
    Me.btnMo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnMo.UseVisualStyleBackColor = True
    '
    'pnChiphi
    '
    Me.pnChiphi.Controls.Add(Me.txtCPPhaiNop)
    Me.pnChiphi.Controls.Add(Me.lblCPPhaiNop)
    Me.pnChiphi.Controls.Add(Me.txtCPDaNop)
    Me.pnChiphi.Controls.Add(Me.lblCPDaNop)
    Me.pnChiphi.Controls.Add(Me.txtCPChiTra)
    Me.pnChiphi.Controls.Add(Me.lblCPChiTra)
    Me.pnChiphi.Controls.Add(Me.txtCPTong)
    Me.pnChiphi.Controls.Add(Me.lblCPTong)
    Me.pnChiphi.Dock = System.Windows.Forms.DockStyle.Left
    Me.pnChiphi.Location = New System.Drawing.Point(0, 1)
    Me.pnChiphi.Name = "pnChiphi"
    Me.pnChiphi.Size = New System.Drawing.Size(727, 39)
    Me.pnChiphi.TabIndex = 0
    '
    'txtCPPhaiNop
    '
    Me.txtCPPhaiNop.BackColor = System.Drawing.SystemColors.Window
    Me.txtCPPhaiNop.Location = New System.Drawing.Point(628, 9)
    Me.txtCPPhaiNop.Name = "txtCPPhaiNop"
    Me.txtCPPhaiNop.ReadOnly = True
    Me.txtCPPhaiNop.Size = New System.Drawing.Size(92, 22)
    Me.txtCPPhaiNop.TabIndex = 7
    Me.txtCPPhaiNop.TabStop = False
    Me.txtCPPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'lblCPPhaiNop
    '
    Me.lblCPPhaiNop.AutoSize = True
    Me.lblCPPhaiNop.Location = New System.Drawing.Point(556, 12)
    Me.lblCPPhaiNop.Name = "lblCPPhaiNop"
    Me.lblCPPhaiNop.Size = New System.Drawing.Size(63, 16)
    Me.lblCPPhaiNop.TabIndex = 6
    Me.lblCPPhaiNop.Text = "Phải nộp:"
    '
    'txtCPDaNop
    '
    Me.txtCPDaNop.BackColor = System.Drawing.SystemColors.Window
    Me.txtCPDaNop.Location = New System.Drawing.Point(464, 9)
    Me.txtCPDaNop.Name = "txtCPDaNop"
    Me.txtCPDaNop.ReadOnly = True
    Me.txtCPDaNop.Size = New System.Drawing.Size(92, 22)
    Me.txtCPDaNop.TabIndex = 5
    Me.txtCPDaNop.TabStop = False
    Me.txtCPDaNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'lblCPDaNop
    '
    Me.lblCPDaNop.AutoSize = True
    Me.lblCPDaNop.Location = New System.Drawing.Point(402, 12)
    Me.lblCPDaNop.Name = "lblCPDaNop"
    Me.lblCPDaNop.Size = New System.Drawing.Size(53, 16)
    Me.lblCPDaNop.TabIndex = 4
    Me.lblCPDaNop.Text = "Đã nộp:"
    '
    'txtCPChiTra
    '
    Me.txtCPChiTra.BackColor = System.Drawing.SystemColors.Window
    Me.txtCPChiTra.Location = New System.Drawing.Point(310, 9)
    Me.txtCPChiTra.Name = "txtCPChiTra"
    Me.txtCPChiTra.ReadOnly = True
    Me.txtCPChiTra.Size = New System.Drawing.Size(92, 22)
    Me.txtCPChiTra.TabIndex = 3
    Me.txtCPChiTra.TabStop = False
    Me.txtCPChiTra.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'lblCPChiTra
    '
    Me.lblCPChiTra.AutoSize = True
    Me.lblCPChiTra.Location = New System.Drawing.Point(190, 12)
    Me.lblCPChiTra.Name = "lblCPChiTra"
    Me.lblCPChiTra.Size = New System.Drawing.Size(111, 16)
    Me.lblCPChiTra.TabIndex = 2
    Me.lblCPChiTra.Text = "Bệnh nhân chi trả:"
    '
    'txtCPTong
    '
    Me.txtCPTong.BackColor = System.Drawing.SystemColors.Window
    Me.txtCPTong.Location = New System.Drawing.Point(98, 9)
    Me.txtCPTong.Name = "txtCPTong"
    Me.txtCPTong.ReadOnly = True
    Me.txtCPTong.Size = New System.Drawing.Size(92, 22)
    Me.txtCPTong.TabIndex = 1
    Me.txtCPTong.TabStop = False
    Me.txtCPTong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
    '
    'lblCPTong
    '
    Me.lblCPTong.AutoSize = True
    Me.lblCPTong.Location = New System.Drawing.Point(6, 12)
    Me.lblCPTong.Name = "lblCPTong"
    Me.lblCPTong.Size = New System.Drawing.Size(83, 16)
    Me.lblCPTong.TabIndex = 0
    Me.lblCPTong.Text = "Tổng chi phí:"
    '
    'btnTaiLai
    '
    Me.btnTaiLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
    Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
    Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnTaiLai.Location = New System.Drawing.Point(878, 5)
    Me.btnTaiLai.Name = "btnTaiLai"
    Me.btnTaiLai.Size = New System.Drawing.Size(75, 30)
    Me.btnTaiLai.TabIndex = 1
    Me.btnTaiLai.Text = "Tải lại"
    Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnTaiLai.UseVisualStyleBackColor = True
    '
    'lblKeNgang
    '
    Me.lblKeNgang.BackColor = System.Drawing.Color.Gainsboro
    Me.lblKeNgang.Dock = System.Windows.Forms.DockStyle.Top
    Me.lblKeNgang.Location = New System.Drawing.Point(0, 0)
    Me.lblKeNgang.Name = "lblKeNgang"
    Me.lblKeNgang.Size = New System.Drawing.Size(1184, 1)
    Me.lblKeNgang.TabIndex = 11
    '
    'btnThoat
    '
    Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
    Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
    Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
    Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.btnThoat.Location = New System.Drawing.Point(1073, 5)
    Me.btnThoat.Name = "btnThoat"
    Me.btnThoat.Size = New System.Drawing.Size(106, 30)
    Me.btnThoat.TabIndex = 4
    Me.btnThoat.Text = "&Thoát (Esc)"
    Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.btnThoat.UseVisualStyleBackColor = True
    '
    'pnTieuDe
    '
    Me.pnTieuDe.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
    Me.pnTieuDe.Controls.Add(Me.cboTrangThai)
    Me.pnTieuDe.Controls.Add(Me.lblTrangThai)
    Me.pnTieuDe.Controls.Add(Me.lblAiLam)
    Me.pnTieuDe.Controls.Add(Me.lblTieuDe)
    Me.pnTieuDe.Controls.Add(Me.lblDenNgay)
    Me.pnTieuDe.Controls.Add(Me.txtTuNgay)
    Me.pnTieuDe.Controls.Add(Me.txtDenNgay)
    Me.pnTieuDe.Controls.Add(Me.lblTuNgay)
    Me.pnTieuDe.Controls.Add(Me.cboKhoa)
    Me.pnTieuDe.Controls.Add(Me.lblKhoa)
    Me.pnTieuDe.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnTieuDe.ForeColor = System.Drawing.Color.White
    Me.pnTieuDe.Location = New System.Drawing.Point(0, 81)
    Me.pnTieuDe.Name = "pnTieuDe"
    Me.pnTieuDe.Size = New System.Drawing.Size(1184, 28)
    Me.pnTieuDe.TabIndex = 1
    '
    'cboTrangThai
    '
    Me.cboTrangThai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboTrangThai.FormattingEnabled = True
    Me.cboTrangThai.Location = New System.Drawing.Point(950, 2)
    Me.cboTrangThai.Name = "cboTrangThai"
    Me.cboTrangThai.Size = New System.Drawing.Size(100, 24)
    Me.cboTrangThai.TabIndex = 14
    '
    'lblTrangThai
    '
    Me.lblTrangThai.AutoSize = True
    Me.lblTrangThai.Location = New System.Drawing.Point(871, 6)
    Me.lblTrangThai.Name = "lblTrangThai"
    Me.lblTrangThai.Size = New System.Drawing.Size(70, 16)
    Me.lblTrangThai.TabIndex = 13
    Me.lblTrangThai.Text = "Trạng thái:"
    '
    'lblAiLam
    '
    Me.lblAiLam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.lblAiLam.Location = New System.Drawing.Point(1074, 4)
    Me.lblAiLam.Name = "lblAiLam"
    Me.lblAiLam.Size = New System.Drawing.Size(100, 20)
    Me.lblAiLam.TabIndex = 15
    Me.lblAiLam.TabStop = True
    Me.lblAiLam.Text = "Ai làm?"
    Me.lblAiLam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    Me.lblAiLam.VisitedLinkColor = System.Drawing.Color.Blue
    '
    'lblTieuDe
    '
    Me.lblTieuDe.AutoSize = True
    Me.lblTieuDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTieuDe.Location = New System.Drawing.Point(5, 5)
    Me.lblTieuDe.Name = "lblTieuDe"
    Me.lblTieuDe.Size = New System.Drawing.Size(163, 18)
    Me.lblTieuDe.TabIndex = 0
    Me.lblTieuDe.Text = "THÔNG TIN Y LỆNH"
    '
    'lblDenNgay
    '
    Me.lblDenNgay.AutoSize = True
    Me.lblDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblDenNgay.Location = New System.Drawing.Point(393, 6)
    Me.lblDenNgay.Name = "lblDenNgay"
    Me.lblDenNgay.Size = New System.Drawing.Size(67, 16)
    Me.lblDenNgay.TabIndex = 3
    Me.lblDenNgay.Text = "Đến ngày:"
    '
    'txtTuNgay
    '
    Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
    Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtTuNgay.Location = New System.Drawing.Point(261, 3)
    Me.txtTuNgay.LrBatBuoc = True
    Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.txtTuNgay.Name = "txtTuNgay"
    Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
    Me.txtTuNgay.TabIndex = 2
    Me.txtTuNgay.Value = New Date(CType(0, Long))
    '
    'txtDenNgay
    '
    Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
    Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
    Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtDenNgay.Location = New System.Drawing.Point(469, 3)
    Me.txtDenNgay.LrBatBuoc = True
    Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.txtDenNgay.Name = "txtDenNgay"
    Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
    Me.txtDenNgay.TabIndex = 4
    Me.txtDenNgay.Value = New Date(CType(0, Long))
    '
    'lblTuNgay
    '
    Me.lblTuNgay.AutoSize = True
    Me.lblTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.lblTuNgay.Location = New System.Drawing.Point(193, 6)
    Me.lblTuNgay.Name = "lblTuNgay"
    Me.lblTuNgay.Size = New System.Drawing.Size(59, 16)
    Me.lblTuNgay.TabIndex = 1
    Me.lblTuNgay.Text = "Từ ngày:"
    '
    'cboKhoa
    '
    Me.cboKhoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboKhoa.FormattingEnabled = True
    Me.cboKhoa.Location = New System.Drawing.Point(693, 2)
    Me.cboKhoa.LrDinhDangTieuDe = "tenkk|H=Tên|W=FILL;ngay|H=Ngày|F=dd/MM/yyyy HH:mm|W=115|A=32;"
    Me.cboKhoa.LrHienTimKiem = False
    Me.cboKhoa.LrKichThuocLuoi = New System.Drawing.Size(400, 133)
    Me.cboKhoa.Name = "cboKhoa"
    Me.cboKhoa.SelectedItem = Nothing
    Me.cboKhoa.Size = New System.Drawing.Size(170, 24)
    Me.cboKhoa.TabIndex = 6
    '
    'lblKhoa
    '
    Me.lblKhoa.AutoSize = True
    Me.lblKhoa.Location = New System.Drawing.Point(601, 6)
    Me.lblKhoa.Name = "lblKhoa"
    Me.lblKhoa.Size = New System.Drawing.Size(83, 16)
    Me.lblKhoa.TabIndex = 5
    Me.lblKhoa.Text = "Khoa/phòng:"
    '
    'pnThongTin
    '
    Me.pnThongTin.Controls.Add(Me.dgvDS)
    Me.pnThongTin.Controls.Add(Me.pnThietlap)
    Me.pnThongTin.Dock = System.Windows.Forms.DockStyle.Fill
    Me.pnThongTin.Location = New System.Drawing.Point(0, 109)
    Me.pnThongTin.Name = "pnThongTin"
    Me.pnThongTin.Size = New System.Drawing.Size(1184, 500)
    Me.pnThongTin.TabIndex = 2
    '
    'dgvDS
    '
    Me.dgvDS.AllowUserToAddRows = False
    Me.dgvDS.AllowUserToDeleteRows = False
    Me.dgvDS.AllowUserToResizeColumns = False
    Me.dgvDS.AllowUserToResizeRows = False
    Me.dgvDS.BackgroundColor = System.Drawing.Color.WhiteSmoke
    Me.dgvDS.BorderStyle = System.Windows.Forms.BorderStyle.None
    Me.dgvDS.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
    DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
    DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.dgvDS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
    Me.dgvDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    Me.dgvDS.ContextMenuStrip = Me.cmsChucNang
    Me.dgvDS.Dock = System.Windows.Forms.DockStyle.Fill
    Me.dgvDS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
    Me.dgvDS.GridColor = System.Drawing.Color.LightGray
    Me.dgvDS.Location = New System.Drawing.Point(0, 34)
    Me.dgvDS.LrDangVaoDong = False
    Me.dgvDS.LrDangVaoO = False
    Me.dgvDS.LrDanhSoDong = False
    Me.dgvDS.LrTenCotSTT = ""
    Me.dgvDS.Margin = New System.Windows.Forms.Padding(0)
    Me.dgvDS.MultiSelect = False
    Me.dgvDS.Name = "dgvDS"
    Me.dgvDS.ReadOnly = True
    Me.dgvDS.RowHeadersWidth = 24
    Me.dgvDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
    Me.dgvDS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
    Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
    Me.dgvDS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
    Me.dgvDS.Size = New System.Drawing.Size(1184, 466)
    Me.dgvDS.TabIndex = 1
    '
    'cmsChucNang
    '
    Me.cmsChucNang.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChuyenKhoanThanhToan, Me.mnuChuyenPhieuQuariMex})
    Me.cmsChucNang.Name = "cmsChucNang"
    Me.cmsChucNang.Size = New System.Drawing.Size(249, 70)
    '
    'mnuChuyenKhoanThanhToan
    '
    Me.mnuChuyenKhoanThanhToan.Name = "mnuChuyenKhoanThanhToan"
    Me.mnuChuyenKhoanThanhToan.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.D1), System.Windows.Forms.Keys)
    Me.mnuChuyenKhoanThanhToan.Size = New System.Drawing.Size(248, 22)
    Me.mnuChuyenKhoanThanhToan.Text = "Chuyển khoản thanh toán"
    '
    'pnThietlap
    '
    Me.pnThietlap.Controls.Add(Me.lblQuariMex)
    Me.pnThietlap.Controls.Add(Me.cboQuariMex)
    Me.pnThietlap.Controls.Add(Me.cboNhomTheo)
    Me.pnThietlap.Controls.Add(Me.lblNhomTheo)
    Me.pnThietlap.Controls.Add(Me.cboDaThu)
    Me.pnThietlap.Controls.Add(Me.lblDaThu)
    Me.pnThietlap.Controls.Add(Me.cboKieuKe)
    Me.pnThietlap.Controls.Add(Me.lblKieuKe)
    Me.pnThietlap.Controls.Add(Me.lblKeDuoi)
    Me.pnThietlap.Controls.Add(Me.txtTimTheo)
    Me.pnThietlap.Controls.Add(Me.cboTimTheo)
    Me.pnThietlap.Controls.Add(Me.lblTimTheo)
    Me.pnThietlap.Dock = System.Windows.Forms.DockStyle.Top
    Me.pnThietlap.Location = New System.Drawing.Point(0, 0)
    Me.pnThietlap.Name = "pnThietlap"
    Me.pnThietlap.Size = New System.Drawing.Size(1184, 34)
    Me.pnThietlap.TabIndex = 0
    '
    'lblQuariMex
    '
    Me.lblQuariMex.AutoSize = True
    Me.lblQuariMex.Location = New System.Drawing.Point(5, 9)
    Me.lblQuariMex.Name = "lblQuariMex"
    Me.lblQuariMex.Size = New System.Drawing.Size(67, 16)
    Me.lblQuariMex.TabIndex = 18
    Me.lblQuariMex.Text = "Diễn biến:"
    '
    'cboQuariMex
    '
    Me.cboQuariMex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboQuariMex.FormattingEnabled = True
    Me.cboQuariMex.Location = New System.Drawing.Point(72, 5)
    Me.cboQuariMex.LrDinhDangTieuDe = "sophieu|T=Số phiếu|W=105;ngay|T=Ngày lập phiếu|W=FILL|F=dd/MM/yyyy HH:mm|A=32;isco" &
    "n|T=Diễn biến của con|W=40|A=32;"
    Me.cboQuariMex.LrHienTimKiem = False
    Me.cboQuariMex.LrKichThuocLuoi = New System.Drawing.Size(255, 331)
    Me.cboQuariMex.LrSoDongHienThi = 15
    Me.cboQuariMex.LrSuDungF4 = False
    Me.cboQuariMex.Name = "cboQuariMex"
    Me.cboQuariMex.SelectedItem = Nothing
    Me.cboQuariMex.Size = New System.Drawing.Size(105, 24)
    Me.cboQuariMex.TabIndex = 17
    '
    'cboNhomTheo
    '
    Me.cboNhomTheo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboNhomTheo.FormattingEnabled = True
    Me.cboNhomTheo.Items.AddRange(New Object() {"Tất cả", "Chưa thu", "Đã thu"})
    Me.cboNhomTheo.Location = New System.Drawing.Point(604, 5)
    Me.cboNhomTheo.Name = "cboNhomTheo"
    Me.cboNhomTheo.Size = New System.Drawing.Size(100, 24)
    Me.cboNhomTheo.TabIndex = 5
    '
    'lblNhomTheo
    '
    Me.lblNhomTheo.AutoSize = True
    Me.lblNhomTheo.Location = New System.Drawing.Point(529, 9)
    Me.lblNhomTheo.Name = "lblNhomTheo"
    Me.lblNhomTheo.Size = New System.Drawing.Size(75, 16)
    Me.lblNhomTheo.TabIndex = 4
    Me.lblNhomTheo.Text = "Nhóm theo:"
    '
    'cboDaThu
    '
    Me.cboDaThu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboDaThu.FormattingEnabled = True
    Me.cboDaThu.Location = New System.Drawing.Point(433, 5)
    Me.cboDaThu.Name = "cboDaThu"
    Me.cboDaThu.Size = New System.Drawing.Size(90, 24)
    Me.cboDaThu.TabIndex = 3
    '
    'lblDaThu
    '
    Me.lblDaThu.AutoSize = True
    Me.lblDaThu.Location = New System.Drawing.Point(362, 9)
    Me.lblDaThu.Name = "lblDaThu"
    Me.lblDaThu.Size = New System.Drawing.Size(71, 16)
    Me.lblDaThu.TabIndex = 2
    Me.lblDaThu.Text = "Đã thu tiền:"
    '
    'cboKieuKe
    '
    Me.cboKieuKe.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboKieuKe.FormattingEnabled = True
    Me.cboKieuKe.Location = New System.Drawing.Point(236, 5)
    Me.cboKieuKe.Name = "cboKieuKe"
    Me.cboKieuKe.Size = New System.Drawing.Size(120, 24)
    Me.cboKieuKe.TabIndex = 1
    '
    'lblKieuKe
    '
    Me.lblKieuKe.AutoSize = True
    Me.lblKieuKe.Location = New System.Drawing.Point(182, 9)
    Me.lblKieuKe.Name = "lblKieuKe"
    Me.lblKieuKe.Size = New System.Drawing.Size(54, 16)
    Me.lblKieuKe.TabIndex = 0
    Me.lblKieuKe.Text = "Kiểu kê:"
    '
    'lblKeDuoi
    '
    Me.lblKeDuoi.BackColor = System.Drawing.Color.Gainsboro
    Me.lblKeDuoi.Dock = System.Windows.Forms.DockStyle.Bottom
    Me.lblKeDuoi.Location = New System.Drawing.Point(0, 33)
    Me.lblKeDuoi.Name = "lblKeDuoi"
    Me.lblKeDuoi.Size = New System.Drawing.Size(1184, 1)
    Me.lblKeDuoi.TabIndex = 0
    '
    'txtTimTheo
    '
    Me.txtTimTheo.Location = New System.Drawing.Point(872, 6)
    Me.txtTimTheo.LrHienInMo = "Tìm kiếm"
    Me.txtTimTheo.Name = "txtTimTheo"
    Me.txtTimTheo.Size = New System.Drawing.Size(178, 22)
    Me.txtTimTheo.TabIndex = 8
    '
    'cboTimTheo
    '
    Me.cboTimTheo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cboTimTheo.FormattingEnabled = True
    Me.cboTimTheo.Location = New System.Drawing.Point(772, 5)
    Me.cboTimTheo.Name = "cboTimTheo"
    Me.cboTimTheo.Size = New System.Drawing.Size(100, 24)
    Me.cboTimTheo.TabIndex = 7
    '
    'lblTimTheo
    '
    Me.lblTimTheo.AutoSize = True
    Me.lblTimTheo.Location = New System.Drawing.Point(710, 9)
    Me.lblTimTheo.Name = "lblTimTheo"
    Me.lblTimTheo.Size = New System.Drawing.Size(62, 16)
    Me.lblTimTheo.TabIndex = 6
    Me.lblTimTheo.Text = "Tìm theo:"
    '
    'oGridGrouper
    '
    Me.oGridGrouper.CopyDataSource = True
    Me.oGridGrouper.DataGridView = Me.dgvDS
    Me.oGridGrouper.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
    Me.oGridGrouper.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.oGridGrouper.GroupHeaderContentColumns = "dgvcsoluong~sum, dgvcthanhtien~sum"
    Me.oGridGrouper.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
    Me.oGridGrouper.GroupHeaderTextOffset = 10
    Me.oGridGrouper.GroupOn = "mathanhtoan"
    Me.oGridGrouper.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
    '
    'ucHC
    '
    Me.ucHC.Dock = System.Windows.Forms.DockStyle.Top
    Me.ucHC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.ucHC.Location = New System.Drawing.Point(0, 0)
    Me.ucHC.LrDungPhimNong = False
    Me.ucHC.LrHienChanBenh = False
    Me.ucHC.LrHienKhoa = False
    Me.ucHC.LrHienTheDiaChi = False
    Me.ucHC.LrHienVien = "0001"
    Me.ucHC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
    Me.ucHC.Name = "ucHC"
    Me.ucHC.Size = New System.Drawing.Size(1184, 81)
    Me.ucHC.TabIndex = 0
    '
    'mnuChuyenPhieuQuariMex
    '
    Me.mnuChuyenPhieuQuariMex.Name = "mnuChuyenPhieuQuariMex"
    Me.mnuChuyenPhieuQuariMex.Size = New System.Drawing.Size(248, 22)
    Me.mnuChuyenPhieuQuariMex.Text = "Chuyển phiếu diễn biến"
    '
    'frmThongTinYLenh
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.ClientSize = New System.Drawing.Size(1184, 649)
    Me.Controls.Add(Me.pnThongTin)
    Me.Controls.Add(Me.pnTieuDe)
    Me.Controls.Add(Me.pnNutBam)
    Me.Controls.Add(Me.ucHC)
    Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.Margin = New System.Windows.Forms.Padding(4)
    Me.Name = "frmThongTinYLenh"
    Me.ShowInTaskbar = False
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
    Me.pnNutBam.ResumeLayout(False)
    Me.pnChiphi.ResumeLayout(False)
    Me.pnChiphi.PerformLayout()
    Me.pnTieuDe.ResumeLayout(False)
    Me.pnTieuDe.PerformLayout()
    Me.pnThongTin.ResumeLayout(False)
    CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).EndInit()
    Me.cmsChucNang.ResumeLayout(False)
    Me.pnThietlap.ResumeLayout(False)
    Me.pnThietlap.PerformLayout()
    Me.ResumeLayout(False)

  End Sub
  Friend WithEvents pnThietlap As System.Windows.Forms.Panel
  Friend WithEvents oGridGrouper As LrSystemCore.GridGrouper
  Private WithEvents ucHC As LrHelperCore.uc_HanhChinh
  Private WithEvents pnNutBam As System.Windows.Forms.Panel
  Private WithEvents lblKeNgang As System.Windows.Forms.Label
  Private WithEvents btnThoat As System.Windows.Forms.Button
  Private WithEvents pnTieuDe As System.Windows.Forms.Panel
  Private WithEvents lblAiLam As System.Windows.Forms.LinkLabel
  Private WithEvents lblTieuDe As System.Windows.Forms.Label
  Private WithEvents btnTaiLai As System.Windows.Forms.Button
  Private WithEvents lblDenNgay As System.Windows.Forms.Label
  Private WithEvents lblTuNgay As System.Windows.Forms.Label
  Private WithEvents txtDenNgay As LrSystemCore.uc_NgayGio
  Private WithEvents txtTuNgay As LrSystemCore.uc_NgayGio
  Private WithEvents pnChiphi As System.Windows.Forms.Panel
  Private WithEvents dgvDS As LrSystemCore.LrDataGridView
  Private WithEvents lblKhoa As System.Windows.Forms.Label
  Private WithEvents cboKhoa As LrSystemCore.LrComboBox
  Private WithEvents txtCPPhaiNop As System.Windows.Forms.TextBox
  Private WithEvents lblCPPhaiNop As System.Windows.Forms.Label
  Private WithEvents txtCPDaNop As System.Windows.Forms.TextBox
  Private WithEvents lblCPDaNop As System.Windows.Forms.Label
  Private WithEvents txtCPChiTra As System.Windows.Forms.TextBox
  Private WithEvents lblCPChiTra As System.Windows.Forms.Label
  Private WithEvents txtCPTong As System.Windows.Forms.TextBox
  Private WithEvents lblCPTong As System.Windows.Forms.Label
  Private WithEvents pnThongTin As System.Windows.Forms.Panel
  Private WithEvents lblKeDuoi As System.Windows.Forms.Label
  Private WithEvents txtTimTheo As LrSystemCore.LrTextBoxSearch
  Private WithEvents cboTimTheo As System.Windows.Forms.ComboBox
  Private WithEvents lblTimTheo As System.Windows.Forms.Label
  Private WithEvents cboKieuKe As System.Windows.Forms.ComboBox
  Private WithEvents lblKieuKe As System.Windows.Forms.Label
  Private WithEvents cboNhomTheo As System.Windows.Forms.ComboBox
  Private WithEvents lblNhomTheo As System.Windows.Forms.Label
  Private WithEvents cboDaThu As System.Windows.Forms.ComboBox
  Private WithEvents lblDaThu As System.Windows.Forms.Label
  Friend WithEvents cmsChucNang As System.Windows.Forms.ContextMenuStrip
  Friend WithEvents mnuChuyenKhoanThanhToan As System.Windows.Forms.ToolStripMenuItem
  Private WithEvents cboTrangThai As System.Windows.Forms.ComboBox
  Private WithEvents lblTrangThai As System.Windows.Forms.Label
  Friend WithEvents btnKhoa As System.Windows.Forms.Button
  Friend WithEvents btnMo As System.Windows.Forms.Button
  Friend WithEvents ucDonDienTu As LrHelperCore.UCDonDienTu
  Private WithEvents lblQuariMex As System.Windows.Forms.Label
  Friend WithEvents cboQuariMex As LrSystemCore.LrComboBox
  Friend WithEvents mnuChuyenPhieuQuariMex As System.Windows.Forms.ToolStripMenuItem
End Class
