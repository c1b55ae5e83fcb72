Partial Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhieuTheoDoiLM))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnNoiDung = New System.Windows.Forms.Panel()
        Me.pnHienThi = New System.Windows.Forms.Panel()
        Me.pnBitmap = New System.Windows.Forms.Panel()
        Me.pnTheoDoi = New System.Windows.Forms.Panel()
        Me.dgvDS = New LrSystemCore.LrDataGridView()
        Me.pnTieuDe = New System.Windows.Forms.Panel()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblAiLam = New LrSystemCore.LrLinkLabel()
        Me.pnNhapLieu = New System.Windows.Forms.Panel()
        Me.cboMau = New LrSystemCore.ExTextComboBox()
        Me.lblMauIn = New LrSystemCore.uc_DauNhac()
        Me.txtMaBsTh = New LrSystemCore.LrTextBox()
        Me.lblMaBsTh = New LrSystemCore.uc_DauNhac()
        Me.txtMaBsDt = New LrSystemCore.LrTextBox()
        Me.lblMaBsDt = New LrSystemCore.uc_DauNhac()
        Me.txtNgay = New LrSystemCore.uc_NgayGio()
        Me.lblNgay = New LrSystemCore.uc_DauNhac()
        Me.ptbKySo = New System.Windows.Forms.PictureBox()
        Me.lblTrangThai = New LrSystemCore.uc_DenLed()
        Me.tabNhapLieu = New System.Windows.Forms.TabControl()
        Me.tpChiSo = New System.Windows.Forms.TabPage()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblGhiChu = New LrSystemCore.uc_DauNhac()
        Me.txtHuyetApTTS = New LrSystemCore.LrTextNumeric()
        Me.txtHuyetApTTTr = New LrSystemCore.LrTextNumeric()
        Me.txtHuyetApTTT = New LrSystemCore.LrTextNumeric()
        Me.lblSau = New LrSystemCore.uc_DauNhac()
        Me.txtNhipThoS = New LrSystemCore.LrTextNumeric()
        Me.txtHuyetApTDS = New LrSystemCore.LrTextNumeric()
        Me.txtMachS = New LrSystemCore.LrTextNumeric()
        Me.txtNhietDoS = New LrSystemCore.LrTextNumeric()
        Me.lblTrong = New LrSystemCore.uc_DauNhac()
        Me.txtNhipThoTr = New LrSystemCore.LrTextNumeric()
        Me.txtHuyetApTDTr = New LrSystemCore.LrTextNumeric()
        Me.txtMachTr = New LrSystemCore.LrTextNumeric()
        Me.txtNhietDoTr = New LrSystemCore.LrTextNumeric()
        Me.lblTruoc = New LrSystemCore.uc_DauNhac()
        Me.lblNhipTho = New LrSystemCore.uc_DauNhac()
        Me.txtNhipThoT = New LrSystemCore.LrTextNumeric()
        Me.txtHuyetApTDT = New LrSystemCore.LrTextNumeric()
        Me.txtMachT = New LrSystemCore.LrTextNumeric()
        Me.lblHuyetAp = New LrSystemCore.uc_DauNhac()
        Me.lblNhietDo = New LrSystemCore.uc_DauNhac()
        Me.txtNhietDoT = New LrSystemCore.LrTextNumeric()
        Me.lblMach = New LrSystemCore.uc_DauNhac()
        Me.lblHuyetApSlashS = New System.Windows.Forms.Label()
        Me.lblHuyetApSlashTr = New System.Windows.Forms.Label()
        Me.lblHuyetApSlashT = New System.Windows.Forms.Label()
        Me.tpTheoDoi = New System.Windows.Forms.TabPage()
        Me.txtSieuLoc = New LrSystemCore.LrTextNumeric()
        Me.lblSieuLoc = New LrSystemCore.uc_DauNhac()
        Me.txtCanTruocLoc = New LrSystemCore.LrTextNumeric()
        Me.lblCanTruocLoc = New LrSystemCore.uc_DauNhac()
        Me.txtCanKho = New LrSystemCore.LrTextNumeric()
        Me.lblCanKho = New LrSystemCore.uc_DauNhac()
        Me.txtDuyTri = New LrSystemCore.LrTextNumeric()
        Me.lblDuyTri = New LrSystemCore.uc_DauNhac()
        Me.txtTanCong = New LrSystemCore.LrTextNumeric()
        Me.lblTanCong = New LrSystemCore.uc_DauNhac()
        Me.txtHeparin = New LrSystemCore.LrTextNumeric()
        Me.lblHeparin = New LrSystemCore.uc_DauNhac()
        Me.txtTocDo = New LrSystemCore.LrTextNumeric()
        Me.lblTocDo = New LrSystemCore.uc_DauNhac()
        Me.txtDichLoc = New System.Windows.Forms.TextBox()
        Me.lblDichLoc = New LrSystemCore.uc_DauNhac()
        Me.txtMangLoc = New System.Windows.Forms.TextBox()
        Me.lblMangLoc = New LrSystemCore.uc_DauNhac()
        Me.txtMaDdTh = New LrSystemCore.LrTextBox()
        Me.lblMaDdTh = New LrSystemCore.uc_DauNhac()
        Me.lblKeNgang1 = New System.Windows.Forms.Label()
        Me.lblKeDoc = New System.Windows.Forms.Label()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkIPXuatBenhAn = New LrSystemCore.LrCheckBox()
        Me.chkIPInGopMau = New LrSystemCore.LrCheckBox()
        Me.chkIPInDienGiaiBenh = New LrSystemCore.LrCheckBox()
        Me.chkIPInTatCaTrang = New LrSystemCore.LrCheckBox()
        Me.chkIPInMaBenh = New LrSystemCore.LrCheckBox()
        Me.chkIPInTatCaKhoa = New LrSystemCore.LrCheckBox()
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
        Me.btnThietLap = New LrSystemCore.ExPanelSplitButton()
        Me.chkInBSTH = New System.Windows.Forms.CheckBox()
        Me.chkInTocDo = New System.Windows.Forms.CheckBox()
        Me.chkInDuyTri = New System.Windows.Forms.CheckBox()
        Me.chkInTanCong = New System.Windows.Forms.CheckBox()
        Me.chkInHeparin = New System.Windows.Forms.CheckBox()
        Me.chkInDichLoc = New System.Windows.Forms.CheckBox()
        Me.chkInMangLoc = New System.Windows.Forms.CheckBox()
        Me.chkTLInGhiChu = New LrSystemCore.LrCheckBox()
        Me.pnThietLap1 = New System.Windows.Forms.Panel()
        Me.lblTLCaoAnh = New System.Windows.Forms.Label()
        Me.txtTLCaoAnh = New LrSystemCore.LrTextNumeric()
        Me.lblTLDongKyThem = New System.Windows.Forms.Label()
        Me.txtTLDongKyThem = New LrSystemCore.LrTextNumeric()
        Me.chkTLInTenDieuDuong = New LrSystemCore.LrCheckBox()
        Me.txtTLHuyetAp = New System.Windows.Forms.TextBox()
        Me.lblTLHuyetAp = New System.Windows.Forms.Label()
        Me.lblTLSoCot = New System.Windows.Forms.Label()
        Me.lblTLCaoDong = New System.Windows.Forms.Label()
        Me.chkTLDinhDangSo = New LrSystemCore.LrCheckBox()
        Me.txtTLCaoDong = New LrSystemCore.LrTextNumeric()
        Me.txtTLCoChu = New LrSystemCore.LrTextNumeric()
        Me.lblTLCoChu = New System.Windows.Forms.Label()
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
        Me.btnTLLuu = New System.Windows.Forms.Button()
        Me.chkTLLayGiaTriCu = New LrSystemCore.LrCheckBox()
        Me.txtTLDuyTri = New System.Windows.Forms.TextBox()
        Me.txtTLTanCong = New System.Windows.Forms.TextBox()
        Me.txtTLHeparin = New System.Windows.Forms.TextBox()
        Me.txtTLDichLoc = New System.Windows.Forms.TextBox()
        Me.txtTLMangLoc = New System.Windows.Forms.TextBox()
        Me.lblTLDuyTri = New System.Windows.Forms.Label()
        Me.lblTLTanCong = New System.Windows.Forms.Label()
        Me.lblTLHeparin = New System.Windows.Forms.Label()
        Me.lblTLDichLoc = New System.Windows.Forms.Label()
        Me.lblTLMangLoc = New System.Windows.Forms.Label()
        Me.lblTLDdTh = New System.Windows.Forms.Label()
        Me.lblTLSau = New System.Windows.Forms.Label()
        Me.lblTLTrong = New System.Windows.Forms.Label()
        Me.lblTLHA = New System.Windows.Forms.Label()
        Me.lblTLBsTh = New System.Windows.Forms.Label()
        Me.lblTLTo = New System.Windows.Forms.Label()
        Me.lblTLTruoc = New System.Windows.Forms.Label()
        Me.lblTLM = New System.Windows.Forms.Label()
        Me.lblTLNgay = New System.Windows.Forms.Label()
        Me.lblTLDHST = New System.Windows.Forms.Label()
        Me.lblKeNgang2 = New System.Windows.Forms.Label()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ucHC = New LrHelperCore.uc_HanhChinh()
        Me.chkInMoTa = New System.Windows.Forms.CheckBox()
        Me.pnNoiDung.SuspendLayout()
        Me.pnHienThi.SuspendLayout()
        Me.pnTheoDoi.SuspendLayout()
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTieuDe.SuspendLayout()
        Me.pnNhapLieu.SuspendLayout()
        CType(Me.ptbKySo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tabNhapLieu.SuspendLayout()
        Me.tpChiSo.SuspendLayout()
        Me.tpTheoDoi.SuspendLayout()
        Me.pnNutBam.SuspendLayout()
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnSaoChep, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.dgvSCNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.pnThietLap1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnNoiDung
        '
        Me.pnNoiDung.Controls.Add(Me.pnHienThi)
        Me.pnNoiDung.Controls.Add(Me.pnTheoDoi)
        Me.pnNoiDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnNoiDung.Location = New System.Drawing.Point(0, 86)
        Me.pnNoiDung.Name = "pnNoiDung"
        Me.pnNoiDung.Size = New System.Drawing.Size(1254, 535)
        Me.pnNoiDung.TabIndex = 1
        '
        'pnHienThi
        '
        Me.pnHienThi.AutoScroll = True
        Me.pnHienThi.Controls.Add(Me.pnBitmap)
        Me.pnHienThi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnHienThi.Location = New System.Drawing.Point(0, 0)
        Me.pnHienThi.Name = "pnHienThi"
        Me.pnHienThi.Size = New System.Drawing.Size(754, 535)
        Me.pnHienThi.TabIndex = 0
        '
        'pnBitmap
        '
        Me.pnBitmap.Location = New System.Drawing.Point(210, 218)
        Me.pnBitmap.Margin = New System.Windows.Forms.Padding(0)
        Me.pnBitmap.Name = "pnBitmap"
        Me.pnBitmap.Size = New System.Drawing.Size(119, 107)
        Me.pnBitmap.TabIndex = 0
        '
        'pnTheoDoi
        '
        Me.pnTheoDoi.Controls.Add(Me.dgvDS)
        Me.pnTheoDoi.Controls.Add(Me.pnTieuDe)
        Me.pnTheoDoi.Controls.Add(Me.pnNhapLieu)
        Me.pnTheoDoi.Controls.Add(Me.lblKeDoc)
        Me.pnTheoDoi.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnTheoDoi.Location = New System.Drawing.Point(754, 0)
        Me.pnTheoDoi.Name = "pnTheoDoi"
        Me.pnTheoDoi.Size = New System.Drawing.Size(500, 535)
        Me.pnTheoDoi.TabIndex = 1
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
        Me.dgvDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDS.GridColor = System.Drawing.Color.LightGray
        Me.dgvDS.Location = New System.Drawing.Point(1, 28)
        Me.dgvDS.LrDangVaoDong = False
        Me.dgvDS.LrDangVaoO = False
        Me.dgvDS.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDS.MultiSelect = False
        Me.dgvDS.Name = "dgvDS"
        Me.dgvDS.ReadOnly = True
        Me.dgvDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDS.Size = New System.Drawing.Size(499, 274)
        Me.dgvDS.TabIndex = 0
        '
        'pnTieuDe
        '
        Me.pnTieuDe.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe.Controls.Add(Me.lblDenNgay)
        Me.pnTieuDe.Controls.Add(Me.txtDenNgay)
        Me.pnTieuDe.Controls.Add(Me.lblTuNgay)
        Me.pnTieuDe.Controls.Add(Me.txtTuNgay)
        Me.pnTieuDe.Controls.Add(Me.lblAiLam)
        Me.pnTieuDe.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe.ForeColor = System.Drawing.Color.White
        Me.pnTieuDe.Location = New System.Drawing.Point(1, 0)
        Me.pnTieuDe.Name = "pnTieuDe"
        Me.pnTieuDe.Size = New System.Drawing.Size(499, 28)
        Me.pnTieuDe.TabIndex = 14
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Location = New System.Drawing.Point(192, 6)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(31, 16)
        Me.lblDenNgay.TabIndex = 2
        Me.lblDenNgay.Text = "đến"
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(225, 3)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 3
        Me.txtDenNgay.TabStop = False
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(5, 6)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(60, 16)
        Me.lblTuNgay.TabIndex = 0
        Me.lblTuNgay.Text = "Từ ngày:"
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(67, 3)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 1
        Me.txtTuNgay.TabStop = False
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'lblAiLam
        '
        Me.lblAiLam.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.lblAiLam.LinkColor = System.Drawing.Color.Blue
        Me.lblAiLam.Location = New System.Drawing.Point(353, 4)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Size = New System.Drawing.Size(90, 20)
        Me.lblAiLam.TabIndex = 4
        Me.lblAiLam.Tag = ""
        Me.lblAiLam.Text = "Ai làm?"
        Me.lblAiLam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAiLam.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'pnNhapLieu
        '
        Me.pnNhapLieu.Controls.Add(Me.cboMau)
        Me.pnNhapLieu.Controls.Add(Me.lblMauIn)
        Me.pnNhapLieu.Controls.Add(Me.txtMaBsTh)
        Me.pnNhapLieu.Controls.Add(Me.lblMaBsTh)
        Me.pnNhapLieu.Controls.Add(Me.txtMaBsDt)
        Me.pnNhapLieu.Controls.Add(Me.lblMaBsDt)
        Me.pnNhapLieu.Controls.Add(Me.txtNgay)
        Me.pnNhapLieu.Controls.Add(Me.lblNgay)
        Me.pnNhapLieu.Controls.Add(Me.ptbKySo)
        Me.pnNhapLieu.Controls.Add(Me.lblTrangThai)
        Me.pnNhapLieu.Controls.Add(Me.tabNhapLieu)
        Me.pnNhapLieu.Controls.Add(Me.txtMaDdTh)
        Me.pnNhapLieu.Controls.Add(Me.lblMaDdTh)
        Me.pnNhapLieu.Controls.Add(Me.lblKeNgang1)
        Me.pnNhapLieu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNhapLieu.Location = New System.Drawing.Point(1, 302)
        Me.pnNhapLieu.Name = "pnNhapLieu"
        Me.pnNhapLieu.Size = New System.Drawing.Size(499, 233)
        Me.pnNhapLieu.TabIndex = 1
        '
        'cboMau
        '
        Me.cboMau.Image = CType(resources.GetObject("cboMau.Image"), System.Drawing.Image)
        Me.cboMau.Location = New System.Drawing.Point(70, 52)
        Me.cboMau.Name = "cboMau"
        Me.cboMau.Size = New System.Drawing.Size(410, 22)
        Me.cboMau.TabIndex = 35
        '
        'lblMauIn
        '
        Me.lblMauIn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMauIn.Location = New System.Drawing.Point(5, 55)
        Me.lblMauIn.LrHienDauNhac = False
        Me.lblMauIn.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMauIn.Name = "lblMauIn"
        Me.lblMauIn.Size = New System.Drawing.Size(47, 16)
        Me.lblMauIn.TabIndex = 34
        Me.lblMauIn.Text = "Mẫu in"
        '
        'txtMaBsTh
        '
        Me.txtMaBsTh.BackColor = System.Drawing.Color.White
        Me.txtMaBsTh.Location = New System.Drawing.Point(70, 28)
        Me.txtMaBsTh.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaBsTh.LrCotGiaTri = "manv"
        Me.txtMaBsTh.LrCotHienThi = "tennv"
        Me.txtMaBsTh.LrCotJaldetro = "nghiviec"
        Me.txtMaBsTh.LrCotTimKiem = "manv,tennv"
        Me.txtMaBsTh.LrCotTimKiemEn = "tennv"
        Me.txtMaBsTh.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40"
        Me.txtMaBsTh.LrKichThuocLuoi = New System.Drawing.Size(220, 133)
        Me.txtMaBsTh.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaBsTh.Name = "txtMaBsTh"
        Me.txtMaBsTh.ReadOnly = True
        Me.txtMaBsTh.Size = New System.Drawing.Size(170, 22)
        Me.txtMaBsTh.TabIndex = 5
        Me.txtMaBsTh.Tag = resources.GetObject("txtMaBsTh.Tag")
        '
        'lblMaBsTh
        '
        Me.lblMaBsTh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaBsTh.Location = New System.Drawing.Point(5, 31)
        Me.lblMaBsTh.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaBsTh.Name = "lblMaBsTh"
        Me.lblMaBsTh.Size = New System.Drawing.Size(58, 16)
        Me.lblMaBsTh.TabIndex = 4
        Me.lblMaBsTh.Text = "BSTH:"
        '
        'txtMaBsDt
        '
        Me.txtMaBsDt.BackColor = System.Drawing.Color.White
        Me.txtMaBsDt.Location = New System.Drawing.Point(70, 3)
        Me.txtMaBsDt.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaBsDt.LrCotGiaTri = "manv"
        Me.txtMaBsDt.LrCotHienThi = "tennv"
        Me.txtMaBsDt.LrCotJaldetro = "nghiviec"
        Me.txtMaBsDt.LrCotTimKiem = "manv,tennv"
        Me.txtMaBsDt.LrCotTimKiemEn = "tennv"
        Me.txtMaBsDt.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40"
        Me.txtMaBsDt.LrKichThuocLuoi = New System.Drawing.Size(220, 133)
        Me.txtMaBsDt.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaBsDt.Name = "txtMaBsDt"
        Me.txtMaBsDt.ReadOnly = True
        Me.txtMaBsDt.Size = New System.Drawing.Size(170, 22)
        Me.txtMaBsDt.TabIndex = 1
        Me.txtMaBsDt.Tag = resources.GetObject("txtMaBsDt.Tag")
        '
        'lblMaBsDt
        '
        Me.lblMaBsDt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaBsDt.Location = New System.Drawing.Point(5, 6)
        Me.lblMaBsDt.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaBsDt.Name = "lblMaBsDt"
        Me.lblMaBsDt.Size = New System.Drawing.Size(57, 16)
        Me.lblMaBsDt.TabIndex = 0
        Me.lblMaBsDt.Text = "BSĐT:"
        '
        'txtNgay
        '
        Me.txtNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgay.Location = New System.Drawing.Point(310, 3)
        Me.txtNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgay.Name = "txtNgay"
        Me.txtNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtNgay.TabIndex = 3
        Me.txtNgay.Value = New Date(CType(0, Long))
        '
        'lblNgay
        '
        Me.lblNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgay.Location = New System.Drawing.Point(248, 5)
        Me.lblNgay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgay.Name = "lblNgay"
        Me.lblNgay.Size = New System.Drawing.Size(54, 18)
        Me.lblNgay.TabIndex = 2
        '
        'ptbKySo
        '
        Me.ptbKySo.BackgroundImage = Global.My.Resources.Resources.KhoaSo
        Me.ptbKySo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbKySo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbKySo.Location = New System.Drawing.Point(474, 5)
        Me.ptbKySo.Name = "ptbKySo"
        Me.ptbKySo.Size = New System.Drawing.Size(20, 20)
        Me.ptbKySo.TabIndex = 31
        Me.ptbKySo.TabStop = False
        Me.ptbKySo.Tag = "0"
        '
        'lblTrangThai
        '
        Me.lblTrangThai.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTrangThai.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrangThai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrangThai.Location = New System.Drawing.Point(358, 210)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(100, 20)
        Me.lblTrangThai.TabIndex = 0
        Me.lblTrangThai.Visible = False
        '
        'tabNhapLieu
        '
        Me.tabNhapLieu.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabNhapLieu.Controls.Add(Me.tpChiSo)
        Me.tabNhapLieu.Controls.Add(Me.tpTheoDoi)
        Me.tabNhapLieu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabNhapLieu.Location = New System.Drawing.Point(0, 75)
        Me.tabNhapLieu.Margin = New System.Windows.Forms.Padding(0)
        Me.tabNhapLieu.Multiline = True
        Me.tabNhapLieu.Name = "tabNhapLieu"
        Me.tabNhapLieu.Padding = New System.Drawing.Point(0, 0)
        Me.tabNhapLieu.SelectedIndex = 0
        Me.tabNhapLieu.Size = New System.Drawing.Size(499, 158)
        Me.tabNhapLieu.TabIndex = 8
        '
        'tpChiSo
        '
        Me.tpChiSo.Controls.Add(Me.txtGhiChu)
        Me.tpChiSo.Controls.Add(Me.lblGhiChu)
        Me.tpChiSo.Controls.Add(Me.txtHuyetApTTS)
        Me.tpChiSo.Controls.Add(Me.txtHuyetApTTTr)
        Me.tpChiSo.Controls.Add(Me.txtHuyetApTTT)
        Me.tpChiSo.Controls.Add(Me.lblSau)
        Me.tpChiSo.Controls.Add(Me.txtNhipThoS)
        Me.tpChiSo.Controls.Add(Me.txtHuyetApTDS)
        Me.tpChiSo.Controls.Add(Me.txtMachS)
        Me.tpChiSo.Controls.Add(Me.txtNhietDoS)
        Me.tpChiSo.Controls.Add(Me.lblTrong)
        Me.tpChiSo.Controls.Add(Me.txtNhipThoTr)
        Me.tpChiSo.Controls.Add(Me.txtHuyetApTDTr)
        Me.tpChiSo.Controls.Add(Me.txtMachTr)
        Me.tpChiSo.Controls.Add(Me.txtNhietDoTr)
        Me.tpChiSo.Controls.Add(Me.lblTruoc)
        Me.tpChiSo.Controls.Add(Me.lblNhipTho)
        Me.tpChiSo.Controls.Add(Me.txtNhipThoT)
        Me.tpChiSo.Controls.Add(Me.txtHuyetApTDT)
        Me.tpChiSo.Controls.Add(Me.txtMachT)
        Me.tpChiSo.Controls.Add(Me.lblHuyetAp)
        Me.tpChiSo.Controls.Add(Me.lblNhietDo)
        Me.tpChiSo.Controls.Add(Me.txtNhietDoT)
        Me.tpChiSo.Controls.Add(Me.lblMach)
        Me.tpChiSo.Controls.Add(Me.lblHuyetApSlashS)
        Me.tpChiSo.Controls.Add(Me.lblHuyetApSlashTr)
        Me.tpChiSo.Controls.Add(Me.lblHuyetApSlashT)
        Me.tpChiSo.Location = New System.Drawing.Point(4, 4)
        Me.tpChiSo.Margin = New System.Windows.Forms.Padding(0)
        Me.tpChiSo.Name = "tpChiSo"
        Me.tpChiSo.Size = New System.Drawing.Size(491, 129)
        Me.tpChiSo.TabIndex = 0
        Me.tpChiSo.Text = "Dấu hiệu sinh tồn"
        Me.tpChiSo.UseVisualStyleBackColor = True
        '
        'txtGhiChu
        '
        Me.txtGhiChu.BackColor = System.Drawing.SystemColors.Window
        Me.txtGhiChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGhiChu.Location = New System.Drawing.Point(110, 103)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(370, 22)
        Me.txtGhiChu.TabIndex = 23
        '
        'lblGhiChu
        '
        Me.lblGhiChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblGhiChu.Location = New System.Drawing.Point(5, 106)
        Me.lblGhiChu.LrHienDauNhac = False
        Me.lblGhiChu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(59, 17)
        Me.lblGhiChu.TabIndex = 22
        Me.lblGhiChu.Text = "Chi chú:"
        '
        'txtHuyetApTTS
        '
        Me.txtHuyetApTTS.BackColor = System.Drawing.SystemColors.Window
        Me.txtHuyetApTTS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHuyetApTTS.Location = New System.Drawing.Point(349, 78)
        Me.txtHuyetApTTS.LrDinhDangNhap = "###"
        Me.txtHuyetApTTS.LrGiaTriKhong = ""
        Me.txtHuyetApTTS.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtHuyetApTTS.LrPhanCachNhom = " "
        Me.txtHuyetApTTS.Name = "txtHuyetApTTS"
        Me.txtHuyetApTTS.Size = New System.Drawing.Size(35, 22)
        Me.txtHuyetApTTS.TabIndex = 18
        Me.txtHuyetApTTS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHuyetApTTTr
        '
        Me.txtHuyetApTTTr.BackColor = System.Drawing.SystemColors.Window
        Me.txtHuyetApTTTr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHuyetApTTTr.Location = New System.Drawing.Point(349, 53)
        Me.txtHuyetApTTTr.LrDinhDangNhap = "###"
        Me.txtHuyetApTTTr.LrGiaTriKhong = ""
        Me.txtHuyetApTTTr.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtHuyetApTTTr.LrPhanCachNhom = " "
        Me.txtHuyetApTTTr.Name = "txtHuyetApTTTr"
        Me.txtHuyetApTTTr.Size = New System.Drawing.Size(35, 22)
        Me.txtHuyetApTTTr.TabIndex = 16
        Me.txtHuyetApTTTr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHuyetApTTT
        '
        Me.txtHuyetApTTT.BackColor = System.Drawing.SystemColors.Window
        Me.txtHuyetApTTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHuyetApTTT.Location = New System.Drawing.Point(349, 28)
        Me.txtHuyetApTTT.LrDinhDangNhap = "###"
        Me.txtHuyetApTTT.LrGiaTriKhong = ""
        Me.txtHuyetApTTT.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtHuyetApTTT.LrPhanCachNhom = " "
        Me.txtHuyetApTTT.Name = "txtHuyetApTTT"
        Me.txtHuyetApTTT.Size = New System.Drawing.Size(35, 22)
        Me.txtHuyetApTTT.TabIndex = 14
        Me.txtHuyetApTTT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSau
        '
        Me.lblSau.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblSau.Location = New System.Drawing.Point(5, 81)
        Me.lblSau.LrHienDauNhac = False
        Me.lblSau.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSau.Name = "lblSau"
        Me.lblSau.Size = New System.Drawing.Size(37, 17)
        Me.lblSau.TabIndex = 6
        Me.lblSau.Text = "Sau:"
        '
        'txtNhipThoS
        '
        Me.txtNhipThoS.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhipThoS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhipThoS.Location = New System.Drawing.Point(400, 78)
        Me.txtNhipThoS.LrDinhDangNhap = "###"
        Me.txtNhipThoS.LrGiaTriKhong = ""
        Me.txtNhipThoS.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtNhipThoS.LrPhanCachNhom = " "
        Me.txtNhipThoS.Name = "txtNhipThoS"
        Me.txtNhipThoS.Size = New System.Drawing.Size(80, 22)
        Me.txtNhipThoS.TabIndex = 21
        Me.txtNhipThoS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHuyetApTDS
        '
        Me.txtHuyetApTDS.BackColor = System.Drawing.SystemColors.Window
        Me.txtHuyetApTDS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHuyetApTDS.Location = New System.Drawing.Point(302, 78)
        Me.txtHuyetApTDS.LrDinhDangNhap = "###"
        Me.txtHuyetApTDS.LrGiaTriKhong = ""
        Me.txtHuyetApTDS.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtHuyetApTDS.LrPhanCachNhom = " "
        Me.txtHuyetApTDS.Name = "txtHuyetApTDS"
        Me.txtHuyetApTDS.Size = New System.Drawing.Size(35, 22)
        Me.txtHuyetApTDS.TabIndex = 17
        Me.txtHuyetApTDS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMachS
        '
        Me.txtMachS.BackColor = System.Drawing.SystemColors.Window
        Me.txtMachS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMachS.Location = New System.Drawing.Point(110, 78)
        Me.txtMachS.LrDinhDangNhap = "###"
        Me.txtMachS.LrGiaTriKhong = ""
        Me.txtMachS.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtMachS.LrPhanCachNhom = " "
        Me.txtMachS.Name = "txtMachS"
        Me.txtMachS.Size = New System.Drawing.Size(80, 22)
        Me.txtMachS.TabIndex = 9
        Me.txtMachS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNhietDoS
        '
        Me.txtNhietDoS.BackColor = System.Drawing.Color.White
        Me.txtNhietDoS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhietDoS.Location = New System.Drawing.Point(206, 78)
        Me.txtNhietDoS.LrDinhDangNhap = "###,#"
        Me.txtNhietDoS.LrGiaTri = CType(0, Decimal)
        Me.txtNhietDoS.LrGiaTriKhong = ""
        Me.txtNhietDoS.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoThuc
        Me.txtNhietDoS.LrPhanCachNhom = " "
        Me.txtNhietDoS.Name = "txtNhietDoS"
        Me.txtNhietDoS.Size = New System.Drawing.Size(80, 22)
        Me.txtNhietDoS.TabIndex = 12
        Me.txtNhietDoS.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTrong
        '
        Me.lblTrong.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblTrong.Location = New System.Drawing.Point(5, 56)
        Me.lblTrong.LrHienDauNhac = False
        Me.lblTrong.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTrong.Name = "lblTrong"
        Me.lblTrong.Size = New System.Drawing.Size(50, 17)
        Me.lblTrong.TabIndex = 5
        Me.lblTrong.Text = "Trong:"
        '
        'txtNhipThoTr
        '
        Me.txtNhipThoTr.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhipThoTr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhipThoTr.Location = New System.Drawing.Point(400, 53)
        Me.txtNhipThoTr.LrDinhDangNhap = "###"
        Me.txtNhipThoTr.LrGiaTriKhong = ""
        Me.txtNhipThoTr.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtNhipThoTr.LrPhanCachNhom = " "
        Me.txtNhipThoTr.Name = "txtNhipThoTr"
        Me.txtNhipThoTr.Size = New System.Drawing.Size(80, 22)
        Me.txtNhipThoTr.TabIndex = 20
        Me.txtNhipThoTr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHuyetApTDTr
        '
        Me.txtHuyetApTDTr.BackColor = System.Drawing.SystemColors.Window
        Me.txtHuyetApTDTr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHuyetApTDTr.Location = New System.Drawing.Point(302, 53)
        Me.txtHuyetApTDTr.LrDinhDangNhap = "###"
        Me.txtHuyetApTDTr.LrGiaTriKhong = ""
        Me.txtHuyetApTDTr.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtHuyetApTDTr.LrPhanCachNhom = " "
        Me.txtHuyetApTDTr.Name = "txtHuyetApTDTr"
        Me.txtHuyetApTDTr.Size = New System.Drawing.Size(35, 22)
        Me.txtHuyetApTDTr.TabIndex = 15
        Me.txtHuyetApTDTr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMachTr
        '
        Me.txtMachTr.BackColor = System.Drawing.SystemColors.Window
        Me.txtMachTr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMachTr.Location = New System.Drawing.Point(110, 53)
        Me.txtMachTr.LrDinhDangNhap = "###"
        Me.txtMachTr.LrGiaTriKhong = ""
        Me.txtMachTr.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtMachTr.LrPhanCachNhom = " "
        Me.txtMachTr.Name = "txtMachTr"
        Me.txtMachTr.Size = New System.Drawing.Size(80, 22)
        Me.txtMachTr.TabIndex = 8
        Me.txtMachTr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtNhietDoTr
        '
        Me.txtNhietDoTr.BackColor = System.Drawing.Color.White
        Me.txtNhietDoTr.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhietDoTr.Location = New System.Drawing.Point(206, 53)
        Me.txtNhietDoTr.LrDinhDangNhap = "###,#"
        Me.txtNhietDoTr.LrGiaTri = CType(0, Decimal)
        Me.txtNhietDoTr.LrGiaTriKhong = ""
        Me.txtNhietDoTr.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoThuc
        Me.txtNhietDoTr.LrPhanCachNhom = " "
        Me.txtNhietDoTr.Name = "txtNhietDoTr"
        Me.txtNhietDoTr.Size = New System.Drawing.Size(80, 22)
        Me.txtNhietDoTr.TabIndex = 11
        Me.txtNhietDoTr.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTruoc
        '
        Me.lblTruoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblTruoc.Location = New System.Drawing.Point(5, 31)
        Me.lblTruoc.LrHienDauNhac = False
        Me.lblTruoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTruoc.Name = "lblTruoc"
        Me.lblTruoc.Size = New System.Drawing.Size(49, 17)
        Me.lblTruoc.TabIndex = 4
        Me.lblTruoc.Text = "Trước:"
        '
        'lblNhipTho
        '
        Me.lblNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhipTho.Location = New System.Drawing.Point(400, 6)
        Me.lblNhipTho.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhipTho.Name = "lblNhipTho"
        Me.lblNhipTho.Size = New System.Drawing.Size(75, 17)
        Me.lblNhipTho.TabIndex = 3
        Me.lblNhipTho.Text = "Nhịp thở:"
        '
        'txtNhipThoT
        '
        Me.txtNhipThoT.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhipThoT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhipThoT.Location = New System.Drawing.Point(400, 28)
        Me.txtNhipThoT.LrDinhDangNhap = "###"
        Me.txtNhipThoT.LrGiaTriKhong = ""
        Me.txtNhipThoT.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtNhipThoT.LrPhanCachNhom = " "
        Me.txtNhipThoT.Name = "txtNhipThoT"
        Me.txtNhipThoT.Size = New System.Drawing.Size(80, 22)
        Me.txtNhipThoT.TabIndex = 19
        Me.txtNhipThoT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtHuyetApTDT
        '
        Me.txtHuyetApTDT.BackColor = System.Drawing.SystemColors.Window
        Me.txtHuyetApTDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHuyetApTDT.Location = New System.Drawing.Point(302, 28)
        Me.txtHuyetApTDT.LrDinhDangNhap = "###"
        Me.txtHuyetApTDT.LrGiaTriKhong = ""
        Me.txtHuyetApTDT.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtHuyetApTDT.LrPhanCachNhom = " "
        Me.txtHuyetApTDT.Name = "txtHuyetApTDT"
        Me.txtHuyetApTDT.Size = New System.Drawing.Size(35, 22)
        Me.txtHuyetApTDT.TabIndex = 13
        Me.txtHuyetApTDT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMachT
        '
        Me.txtMachT.BackColor = System.Drawing.Color.White
        Me.txtMachT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMachT.Location = New System.Drawing.Point(110, 28)
        Me.txtMachT.LrDinhDangNhap = "###"
        Me.txtMachT.LrGiaTriKhong = ""
        Me.txtMachT.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtMachT.LrPhanCachNhom = " "
        Me.txtMachT.Name = "txtMachT"
        Me.txtMachT.Size = New System.Drawing.Size(80, 22)
        Me.txtMachT.TabIndex = 7
        Me.txtMachT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHuyetAp
        '
        Me.lblHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblHuyetAp.Location = New System.Drawing.Point(302, 6)
        Me.lblHuyetAp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHuyetAp.Name = "lblHuyetAp"
        Me.lblHuyetAp.Size = New System.Drawing.Size(79, 17)
        Me.lblHuyetAp.TabIndex = 2
        Me.lblHuyetAp.Text = "Huyết áp:"
        '
        'lblNhietDo
        '
        Me.lblNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhietDo.Location = New System.Drawing.Point(206, 6)
        Me.lblNhietDo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhietDo.Name = "lblNhietDo"
        Me.lblNhietDo.Size = New System.Drawing.Size(75, 17)
        Me.lblNhietDo.TabIndex = 1
        Me.lblNhietDo.Text = "Nhiệt độ:"
        '
        'txtNhietDoT
        '
        Me.txtNhietDoT.BackColor = System.Drawing.Color.White
        Me.txtNhietDoT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhietDoT.Location = New System.Drawing.Point(206, 28)
        Me.txtNhietDoT.LrDinhDangNhap = "###,#"
        Me.txtNhietDoT.LrGiaTri = CType(0, Decimal)
        Me.txtNhietDoT.LrGiaTriKhong = ""
        Me.txtNhietDoT.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoThuc
        Me.txtNhietDoT.LrPhanCachNhom = " "
        Me.txtNhietDoT.Name = "txtNhietDoT"
        Me.txtNhietDoT.Size = New System.Drawing.Size(80, 22)
        Me.txtNhietDoT.TabIndex = 10
        Me.txtNhietDoT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMach
        '
        Me.lblMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblMach.Location = New System.Drawing.Point(110, 6)
        Me.lblMach.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMach.Name = "lblMach"
        Me.lblMach.Size = New System.Drawing.Size(56, 17)
        Me.lblMach.TabIndex = 0
        Me.lblMach.Text = "Mạch:"
        '
        'lblHuyetApSlashS
        '
        Me.lblHuyetApSlashS.AutoSize = True
        Me.lblHuyetApSlashS.Location = New System.Drawing.Point(337, 81)
        Me.lblHuyetApSlashS.Name = "lblHuyetApSlashS"
        Me.lblHuyetApSlashS.Size = New System.Drawing.Size(12, 16)
        Me.lblHuyetApSlashS.TabIndex = 0
        Me.lblHuyetApSlashS.Text = "/"
        '
        'lblHuyetApSlashTr
        '
        Me.lblHuyetApSlashTr.AutoSize = True
        Me.lblHuyetApSlashTr.Location = New System.Drawing.Point(337, 56)
        Me.lblHuyetApSlashTr.Name = "lblHuyetApSlashTr"
        Me.lblHuyetApSlashTr.Size = New System.Drawing.Size(12, 16)
        Me.lblHuyetApSlashTr.TabIndex = 0
        Me.lblHuyetApSlashTr.Text = "/"
        '
        'lblHuyetApSlashT
        '
        Me.lblHuyetApSlashT.AutoSize = True
        Me.lblHuyetApSlashT.Location = New System.Drawing.Point(337, 31)
        Me.lblHuyetApSlashT.Name = "lblHuyetApSlashT"
        Me.lblHuyetApSlashT.Size = New System.Drawing.Size(12, 16)
        Me.lblHuyetApSlashT.TabIndex = 0
        Me.lblHuyetApSlashT.Text = "/"
        '
        'tpTheoDoi
        '
        Me.tpTheoDoi.Controls.Add(Me.txtSieuLoc)
        Me.tpTheoDoi.Controls.Add(Me.lblSieuLoc)
        Me.tpTheoDoi.Controls.Add(Me.txtCanTruocLoc)
        Me.tpTheoDoi.Controls.Add(Me.lblCanTruocLoc)
        Me.tpTheoDoi.Controls.Add(Me.txtCanKho)
        Me.tpTheoDoi.Controls.Add(Me.lblCanKho)
        Me.tpTheoDoi.Controls.Add(Me.txtDuyTri)
        Me.tpTheoDoi.Controls.Add(Me.lblDuyTri)
        Me.tpTheoDoi.Controls.Add(Me.txtTanCong)
        Me.tpTheoDoi.Controls.Add(Me.lblTanCong)
        Me.tpTheoDoi.Controls.Add(Me.txtHeparin)
        Me.tpTheoDoi.Controls.Add(Me.lblHeparin)
        Me.tpTheoDoi.Controls.Add(Me.txtTocDo)
        Me.tpTheoDoi.Controls.Add(Me.lblTocDo)
        Me.tpTheoDoi.Controls.Add(Me.txtDichLoc)
        Me.tpTheoDoi.Controls.Add(Me.lblDichLoc)
        Me.tpTheoDoi.Controls.Add(Me.txtMangLoc)
        Me.tpTheoDoi.Controls.Add(Me.lblMangLoc)
        Me.tpTheoDoi.Location = New System.Drawing.Point(4, 4)
        Me.tpTheoDoi.Margin = New System.Windows.Forms.Padding(0)
        Me.tpTheoDoi.Name = "tpTheoDoi"
        Me.tpTheoDoi.Size = New System.Drawing.Size(491, 129)
        Me.tpTheoDoi.TabIndex = 1
        Me.tpTheoDoi.Text = "Theo dõi lọc máu"
        Me.tpTheoDoi.UseVisualStyleBackColor = True
        '
        'txtSieuLoc
        '
        Me.txtSieuLoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtSieuLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSieuLoc.Location = New System.Drawing.Point(382, 78)
        Me.txtSieuLoc.LrDinhDangNhap = "######"
        Me.txtSieuLoc.LrGiaTriKhong = ""
        Me.txtSieuLoc.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtSieuLoc.LrPhanCachNhom = " "
        Me.txtSieuLoc.Name = "txtSieuLoc"
        Me.txtSieuLoc.Size = New System.Drawing.Size(100, 22)
        Me.txtSieuLoc.TabIndex = 17
        Me.txtSieuLoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSieuLoc
        '
        Me.lblSieuLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblSieuLoc.Location = New System.Drawing.Point(271, 81)
        Me.lblSieuLoc.LrHienDauNhac = False
        Me.lblSieuLoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSieuLoc.Name = "lblSieuLoc"
        Me.lblSieuLoc.Size = New System.Drawing.Size(90, 17)
        Me.lblSieuLoc.TabIndex = 16
        Me.lblSieuLoc.Text = "Siêu lọc (ml):"
        '
        'txtCanTruocLoc
        '
        Me.txtCanTruocLoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtCanTruocLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCanTruocLoc.Location = New System.Drawing.Point(382, 53)
        Me.txtCanTruocLoc.LrDinhDangNhap = "###,#"
        Me.txtCanTruocLoc.LrGiaTri = CType(0, Decimal)
        Me.txtCanTruocLoc.LrGiaTriKhong = ""
        Me.txtCanTruocLoc.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoThuc
        Me.txtCanTruocLoc.LrPhanCachNhom = " "
        Me.txtCanTruocLoc.Name = "txtCanTruocLoc"
        Me.txtCanTruocLoc.Size = New System.Drawing.Size(100, 22)
        Me.txtCanTruocLoc.TabIndex = 15
        Me.txtCanTruocLoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCanTruocLoc
        '
        Me.lblCanTruocLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCanTruocLoc.Location = New System.Drawing.Point(271, 56)
        Me.lblCanTruocLoc.LrHienDauNhac = False
        Me.lblCanTruocLoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanTruocLoc.Name = "lblCanTruocLoc"
        Me.lblCanTruocLoc.Size = New System.Drawing.Size(95, 17)
        Me.lblCanTruocLoc.TabIndex = 14
        Me.lblCanTruocLoc.Text = "Cân trước lọc:"
        '
        'txtCanKho
        '
        Me.txtCanKho.BackColor = System.Drawing.SystemColors.Window
        Me.txtCanKho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCanKho.Location = New System.Drawing.Point(382, 28)
        Me.txtCanKho.LrDinhDangNhap = "###,#"
        Me.txtCanKho.LrGiaTri = CType(0, Decimal)
        Me.txtCanKho.LrGiaTriKhong = ""
        Me.txtCanKho.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoThuc
        Me.txtCanKho.LrPhanCachNhom = " "
        Me.txtCanKho.Name = "txtCanKho"
        Me.txtCanKho.Size = New System.Drawing.Size(100, 22)
        Me.txtCanKho.TabIndex = 13
        Me.txtCanKho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCanKho
        '
        Me.lblCanKho.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCanKho.Location = New System.Drawing.Point(271, 31)
        Me.lblCanKho.LrHienDauNhac = False
        Me.lblCanKho.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanKho.Name = "lblCanKho"
        Me.lblCanKho.Size = New System.Drawing.Size(64, 17)
        Me.lblCanKho.TabIndex = 12
        Me.lblCanKho.Text = "Cân khô:"
        '
        'txtDuyTri
        '
        Me.txtDuyTri.BackColor = System.Drawing.SystemColors.Window
        Me.txtDuyTri.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDuyTri.Location = New System.Drawing.Point(382, 3)
        Me.txtDuyTri.LrDinhDangNhap = "######"
        Me.txtDuyTri.LrGiaTriKhong = ""
        Me.txtDuyTri.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtDuyTri.LrPhanCachNhom = " "
        Me.txtDuyTri.Name = "txtDuyTri"
        Me.txtDuyTri.Size = New System.Drawing.Size(100, 22)
        Me.txtDuyTri.TabIndex = 11
        Me.txtDuyTri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblDuyTri
        '
        Me.lblDuyTri.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblDuyTri.Location = New System.Drawing.Point(271, 6)
        Me.lblDuyTri.LrHienDauNhac = False
        Me.lblDuyTri.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDuyTri.Name = "lblDuyTri"
        Me.lblDuyTri.Size = New System.Drawing.Size(62, 17)
        Me.lblDuyTri.TabIndex = 10
        Me.lblDuyTri.Text = "* Duy trì:"
        '
        'txtTanCong
        '
        Me.txtTanCong.BackColor = System.Drawing.SystemColors.Window
        Me.txtTanCong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTanCong.Location = New System.Drawing.Point(110, 103)
        Me.txtTanCong.LrDinhDangNhap = "######"
        Me.txtTanCong.LrGiaTriKhong = ""
        Me.txtTanCong.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtTanCong.LrPhanCachNhom = " "
        Me.txtTanCong.Name = "txtTanCong"
        Me.txtTanCong.Size = New System.Drawing.Size(100, 22)
        Me.txtTanCong.TabIndex = 9
        Me.txtTanCong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTanCong
        '
        Me.lblTanCong.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblTanCong.Location = New System.Drawing.Point(5, 106)
        Me.lblTanCong.LrHienDauNhac = False
        Me.lblTanCong.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTanCong.Name = "lblTanCong"
        Me.lblTanCong.Size = New System.Drawing.Size(81, 17)
        Me.lblTanCong.TabIndex = 8
        Me.lblTanCong.Text = "* Tấn công:"
        '
        'txtHeparin
        '
        Me.txtHeparin.BackColor = System.Drawing.SystemColors.Window
        Me.txtHeparin.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHeparin.Location = New System.Drawing.Point(110, 78)
        Me.txtHeparin.LrDinhDangNhap = "######"
        Me.txtHeparin.LrGiaTriKhong = ""
        Me.txtHeparin.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtHeparin.LrPhanCachNhom = " "
        Me.txtHeparin.Name = "txtHeparin"
        Me.txtHeparin.Size = New System.Drawing.Size(100, 22)
        Me.txtHeparin.TabIndex = 7
        Me.txtHeparin.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblHeparin
        '
        Me.lblHeparin.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblHeparin.Location = New System.Drawing.Point(5, 81)
        Me.lblHeparin.LrHienDauNhac = False
        Me.lblHeparin.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHeparin.Name = "lblHeparin"
        Me.lblHeparin.Size = New System.Drawing.Size(89, 17)
        Me.lblHeparin.TabIndex = 6
        Me.lblHeparin.Text = "Heparin (UI):"
        '
        'txtTocDo
        '
        Me.txtTocDo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTocDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTocDo.Location = New System.Drawing.Point(110, 28)
        Me.txtTocDo.LrDinhDangNhap = "######"
        Me.txtTocDo.LrGiaTriKhong = ""
        Me.txtTocDo.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtTocDo.LrPhanCachNhom = " "
        Me.txtTocDo.Name = "txtTocDo"
        Me.txtTocDo.Size = New System.Drawing.Size(100, 22)
        Me.txtTocDo.TabIndex = 3
        Me.txtTocDo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTocDo
        '
        Me.lblTocDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblTocDo.Location = New System.Drawing.Point(5, 31)
        Me.lblTocDo.LrHienDauNhac = False
        Me.lblTocDo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTocDo.Name = "lblTocDo"
        Me.lblTocDo.Size = New System.Drawing.Size(56, 17)
        Me.lblTocDo.TabIndex = 2
        Me.lblTocDo.Text = "Tốc độ:"
        '
        'txtDichLoc
        '
        Me.txtDichLoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtDichLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDichLoc.Location = New System.Drawing.Point(110, 53)
        Me.txtDichLoc.Name = "txtDichLoc"
        Me.txtDichLoc.Size = New System.Drawing.Size(130, 22)
        Me.txtDichLoc.TabIndex = 5
        '
        'lblDichLoc
        '
        Me.lblDichLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblDichLoc.Location = New System.Drawing.Point(5, 56)
        Me.lblDichLoc.LrHienDauNhac = False
        Me.lblDichLoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDichLoc.Name = "lblDichLoc"
        Me.lblDichLoc.Size = New System.Drawing.Size(62, 17)
        Me.lblDichLoc.TabIndex = 4
        Me.lblDichLoc.Text = "Dịch lọc:"
        '
        'txtMangLoc
        '
        Me.txtMangLoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtMangLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMangLoc.Location = New System.Drawing.Point(110, 3)
        Me.txtMangLoc.Name = "txtMangLoc"
        Me.txtMangLoc.Size = New System.Drawing.Size(130, 22)
        Me.txtMangLoc.TabIndex = 1
        '
        'lblMangLoc
        '
        Me.lblMangLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblMangLoc.Location = New System.Drawing.Point(5, 6)
        Me.lblMangLoc.LrHienDauNhac = False
        Me.lblMangLoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMangLoc.Name = "lblMangLoc"
        Me.lblMangLoc.Size = New System.Drawing.Size(69, 17)
        Me.lblMangLoc.TabIndex = 0
        Me.lblMangLoc.Text = "Màng lọc:"
        '
        'txtMaDdTh
        '
        Me.txtMaDdTh.BackColor = System.Drawing.Color.White
        Me.txtMaDdTh.Location = New System.Drawing.Point(310, 27)
        Me.txtMaDdTh.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaDdTh.LrCotGiaTri = "manv"
        Me.txtMaDdTh.LrCotHienThi = "tennv"
        Me.txtMaDdTh.LrCotJaldetro = "nghiviec"
        Me.txtMaDdTh.LrCotTimKiem = "manv,tennv"
        Me.txtMaDdTh.LrCotTimKiemEn = "tennv"
        Me.txtMaDdTh.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40"
        Me.txtMaDdTh.LrKichThuocLuoi = New System.Drawing.Size(220, 133)
        Me.txtMaDdTh.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaDdTh.Name = "txtMaDdTh"
        Me.txtMaDdTh.ReadOnly = True
        Me.txtMaDdTh.Size = New System.Drawing.Size(170, 22)
        Me.txtMaDdTh.TabIndex = 7
        Me.txtMaDdTh.Tag = resources.GetObject("txtMaDdTh.Tag")
        '
        'lblMaDdTh
        '
        Me.lblMaDdTh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaDdTh.Location = New System.Drawing.Point(248, 31)
        Me.lblMaDdTh.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaDdTh.Name = "lblMaDdTh"
        Me.lblMaDdTh.Size = New System.Drawing.Size(59, 16)
        Me.lblMaDdTh.TabIndex = 6
        Me.lblMaDdTh.Text = "ĐDTH:"
        '
        'lblKeNgang1
        '
        Me.lblKeNgang1.BackColor = System.Drawing.Color.Silver
        Me.lblKeNgang1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang1.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKeNgang1.Name = "lblKeNgang1"
        Me.lblKeNgang1.Size = New System.Drawing.Size(499, 1)
        Me.lblKeNgang1.TabIndex = 0
        '
        'lblKeDoc
        '
        Me.lblKeDoc.BackColor = System.Drawing.Color.Silver
        Me.lblKeDoc.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblKeDoc.Location = New System.Drawing.Point(0, 0)
        Me.lblKeDoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKeDoc.Name = "lblKeDoc"
        Me.lblKeDoc.Size = New System.Drawing.Size(1, 535)
        Me.lblKeDoc.TabIndex = 13
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnInPhieu)
        Me.pnNutBam.Controls.Add(Me.btnSaoChep)
        Me.pnNutBam.Controls.Add(Me.lblTieuDe)
        Me.pnNutBam.Controls.Add(Me.btnTaiLai)
        Me.pnNutBam.Controls.Add(Me.lblTrang)
        Me.pnNutBam.Controls.Add(Me.btnSau)
        Me.pnNutBam.Controls.Add(Me.btnTruoc)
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
        'btnInPhieu
        '
        Me.btnInPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(172, 5)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInPhieu.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieu.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInPhieu.CheckInLuon.TabIndex = 0
        Me.btnInPhieu.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieu.CheckInLuon.UseVisualStyleBackColor = True
        '
        '
        '
        Me.btnInPhieu.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckMacDinh.AutoSize = True
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(237, 5)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        Me.btnInPhieu.ChoPhepInMauCung = True
        '
        '
        '
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.Panel1)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(499, 411)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(377, 214)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        Me.btnInPhieu.ExPanelSize = New System.Drawing.Size(377, 214)
        '
        '
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(57, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(318, 26)
        Me.btnInPhieu.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieu.FlowPanelCheck.WrapContents = False
        '
        '
        '
        Me.btnInPhieu.FlowPanelSettings.AutoSize = True
        Me.btnInPhieu.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieu.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieu.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = False
        CType(Me.btnInPhieu, LrSystemCore.SplitButtonBase).Image = CType(resources.GetObject("btnInPhieu.Image"), System.Drawing.Image)
        CType(Me.btnInPhieu, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InTheoDoiLM"
        Me.btnInPhieu.KeyMIni = ""
        '
        '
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
        '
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
        '
        '
        Me.btnInPhieu.LinkThietLap.AutoSize = True
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = True
        Me.btnInPhieu.LinkThietLap.Text = "TL"
        Me.btnInPhieu.Location = New System.Drawing.Point(1026, 5)
        Me.btnInPhieu.Name = "btnInPhieu"
        '
        '
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(1, 185)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.btnInPhieu.PanelFooter.TabIndex = 0
        '
        '
        '
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(220, 28)
        Me.btnInPhieu.PanelHeader.TabIndex = 0
        '
        '
        '
        Me.btnInPhieu.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieu.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelLeft.TabIndex = 0
        '
        '
        '
        Me.btnInPhieu.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieu.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieu.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        '
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(260, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.DuoiNgang
        Me.btnInPhieu.Size = New System.Drawing.Size(118, 30)
        CType(Me.btnInPhieu, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 14
        Me.btnInPhieu.Text = "&In phiếu (F9)"
        CType(Me.btnInPhieu, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkIPXuatBenhAn)
        Me.Panel1.Controls.Add(Me.chkIPInGopMau)
        Me.Panel1.Controls.Add(Me.chkIPInDienGiaiBenh)
        Me.Panel1.Controls.Add(Me.chkIPInTatCaTrang)
        Me.Panel1.Controls.Add(Me.chkIPInMaBenh)
        Me.Panel1.Controls.Add(Me.chkIPInTatCaKhoa)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(1, 1)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(375, 79)
        Me.Panel1.TabIndex = 2
        '
        'chkIPXuatBenhAn
        '
        Me.chkIPXuatBenhAn.AutoSize = True
        Me.chkIPXuatBenhAn.CheckedNumber = 0
        Me.chkIPXuatBenhAn.Location = New System.Drawing.Point(171, 54)
        Me.chkIPXuatBenhAn.Name = "chkIPXuatBenhAn"
        Me.chkIPXuatBenhAn.Size = New System.Drawing.Size(104, 20)
        Me.chkIPXuatBenhAn.TabIndex = 11
        Me.chkIPXuatBenhAn.Text = "Xuất bệnh án"
        Me.chkIPXuatBenhAn.UseVisualStyleBackColor = True
        '
        'chkIPInGopMau
        '
        Me.chkIPInGopMau.AutoSize = True
        Me.chkIPInGopMau.CheckedNumber = 0
        Me.chkIPInGopMau.Location = New System.Drawing.Point(11, 5)
        Me.chkIPInGopMau.Name = "chkIPInGopMau"
        Me.chkIPInGopMau.Size = New System.Drawing.Size(93, 20)
        Me.chkIPInGopMau.TabIndex = 6
        Me.chkIPInGopMau.Text = "In gộp mẫu"
        Me.chkIPInGopMau.UseVisualStyleBackColor = True
        '
        'chkIPInDienGiaiBenh
        '
        Me.chkIPInDienGiaiBenh.AutoSize = True
        Me.chkIPInDienGiaiBenh.CheckedNumber = 0
        Me.chkIPInDienGiaiBenh.Location = New System.Drawing.Point(171, 29)
        Me.chkIPInDienGiaiBenh.Name = "chkIPInDienGiaiBenh"
        Me.chkIPInDienGiaiBenh.Size = New System.Drawing.Size(124, 20)
        Me.chkIPInDienGiaiBenh.TabIndex = 10
        Me.chkIPInDienGiaiBenh.Text = "In diễn giải bệnh"
        Me.chkIPInDienGiaiBenh.UseVisualStyleBackColor = True
        '
        'chkIPInTatCaTrang
        '
        Me.chkIPInTatCaTrang.AutoSize = True
        Me.chkIPInTatCaTrang.CheckedNumber = 0
        Me.chkIPInTatCaTrang.Location = New System.Drawing.Point(11, 29)
        Me.chkIPInTatCaTrang.Name = "chkIPInTatCaTrang"
        Me.chkIPInTatCaTrang.Size = New System.Drawing.Size(130, 20)
        Me.chkIPInTatCaTrang.TabIndex = 7
        Me.chkIPInTatCaTrang.Text = "In tất cả các trang"
        Me.chkIPInTatCaTrang.UseVisualStyleBackColor = True
        '
        'chkIPInMaBenh
        '
        Me.chkIPInMaBenh.AutoSize = True
        Me.chkIPInMaBenh.CheckedNumber = 0
        Me.chkIPInMaBenh.Location = New System.Drawing.Point(171, 5)
        Me.chkIPInMaBenh.Name = "chkIPInMaBenh"
        Me.chkIPInMaBenh.Size = New System.Drawing.Size(92, 20)
        Me.chkIPInMaBenh.TabIndex = 9
        Me.chkIPInMaBenh.Text = "In mã bệnh"
        Me.chkIPInMaBenh.UseVisualStyleBackColor = True
        '
        'chkIPInTatCaKhoa
        '
        Me.chkIPInTatCaKhoa.AutoSize = True
        Me.chkIPInTatCaKhoa.CheckedNumber = 0
        Me.chkIPInTatCaKhoa.Location = New System.Drawing.Point(11, 54)
        Me.chkIPInTatCaKhoa.Name = "chkIPInTatCaKhoa"
        Me.chkIPInTatCaKhoa.Size = New System.Drawing.Size(130, 20)
        Me.chkIPInTatCaKhoa.TabIndex = 8
        Me.chkIPInTatCaKhoa.Text = "In tất cả các khoa"
        Me.chkIPInTatCaKhoa.UseVisualStyleBackColor = True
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
        CType(Me.btnSaoChep, LrSystemCore.SplitButtonBase).Image = Global.My.Resources.Resources.Copy
        CType(Me.btnSaoChep, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaoChep.Location = New System.Drawing.Point(100, 5)
        Me.btnSaoChep.Name = "btnSaoChep"
        Me.btnSaoChep.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.PopupAutoClose = False
        Me.btnSaoChep.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.Size = New System.Drawing.Size(95, 30)
        CType(Me.btnSaoChep, LrSystemCore.SplitButtonBase).SplitButtonMouseThrough = True
        CType(Me.btnSaoChep, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnSaoChep.SplitImage"), System.Drawing.Image)
        CType(Me.btnSaoChep, LrSystemCore.SplitButtonBase).SplitWidth = 0
        Me.btnSaoChep.TabIndex = 1
        Me.btnSaoChep.TabStop = False
        Me.btnSaoChep.Text = "Sao chép"
        CType(Me.btnSaoChep, LrSystemCore.SplitButtonBase).TextAlign = System.Drawing.ContentAlignment.MiddleRight
        CType(Me.btnSaoChep, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        CType(Me.btnSaoChep, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        '
        'lblSCGio
        '
        Me.lblSCGio.AutoSize = True
        Me.lblSCGio.Location = New System.Drawing.Point(100, 9)
        Me.lblSCGio.Name = "lblSCGio"
        Me.lblSCGio.Size = New System.Drawing.Size(32, 16)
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
        Me.lblSCSoNgay.Size = New System.Drawing.Size(61, 16)
        Me.lblSCSoNgay.TabIndex = 0
        Me.lblSCSoNgay.Text = "Số ngày:"
        '
        'txtSCSoNgay
        '
        Me.txtSCSoNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCSoNgay.Location = New System.Drawing.Point(72, 6)
        Me.txtSCSoNgay.LrDinhDangNhap = "###"
        Me.txtSCSoNgay.LrGiaTri = 3.0R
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvcSCThu.DefaultCellStyle = DataGridViewCellStyle2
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
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "dd/MM/yyyy"
        Me.dgvcSCNgay.DefaultCellStyle = DataGridViewCellStyle3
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
        Me.txtSCDenNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.Ngay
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
        Me.txtSCTuNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.Ngay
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
        Me.lblSCDenNgay.Size = New System.Drawing.Size(68, 16)
        Me.lblSCDenNgay.TabIndex = 6
        Me.lblSCDenNgay.Text = "Đến ngày:"
        '
        'lblSCTuNgay
        '
        Me.lblSCTuNgay.AutoSize = True
        Me.lblSCTuNgay.Location = New System.Drawing.Point(7, 35)
        Me.lblSCTuNgay.Name = "lblSCTuNgay"
        Me.lblSCTuNgay.Size = New System.Drawing.Size(60, 16)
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
        Me.btnTaiLai.Image = CType(resources.GetObject("btnTaiLai.Image"), System.Drawing.Image)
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
        'btnThietLap
        '
        '
        '
        '
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkInMoTa)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkInBSTH)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkInTocDo)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkInDuyTri)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkInTanCong)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkInHeparin)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkInDichLoc)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkInMangLoc)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkTLInGhiChu)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.pnThietLap1)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkTLLayGiaTriCu)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtTLDuyTri)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtTLTanCong)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtTLHeparin)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtTLDichLoc)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.txtTLMangLoc)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLDuyTri)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLTanCong)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLHeparin)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLDichLoc)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLMangLoc)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLDdTh)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLSau)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLTrong)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLHA)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLBsTh)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLTo)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLTruoc)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLM)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLNgay)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.lblTLDHST)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(5, 241)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Margin = New System.Windows.Forms.Padding(0)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(407, 385)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        Me.btnThietLap.ExPanelSize = New System.Drawing.Size(407, 385)
        CType(Me.btnThietLap, System.Windows.Forms.ButtonBase).FlatAppearance.BorderColor = System.Drawing.Color.Silver
        CType(Me.btnThietLap, LrSystemCore.SplitButtonBase).Image = Global.My.Resources.Resources.Execute
        CType(Me.btnThietLap, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThietLap.Location = New System.Drawing.Point(5, 5)
        Me.btnThietLap.Name = "btnThietLap"
        Me.btnThietLap.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.PopupAutoClose = False
        Me.btnThietLap.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.ShowPopupDirection = LrSystemCore.ShowPopupDirections.DuoiNgang
        Me.btnThietLap.Size = New System.Drawing.Size(95, 30)
        CType(Me.btnThietLap, LrSystemCore.SplitButtonBase).SplitButtonMouseThrough = True
        CType(Me.btnThietLap, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnThietLap.SplitImage"), System.Drawing.Image)
        CType(Me.btnThietLap, LrSystemCore.SplitButtonBase).SplitLineVisible = False
        Me.btnThietLap.TabIndex = 0
        Me.btnThietLap.TabStop = False
        Me.btnThietLap.Text = "Thiết lập"
        CType(Me.btnThietLap, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        CType(Me.btnThietLap, System.Windows.Forms.ButtonBase).UseVisualStyleBackColor = True
        '
        'chkInBSTH
        '
        Me.chkInBSTH.AutoSize = True
        Me.chkInBSTH.Checked = True
        Me.chkInBSTH.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInBSTH.Location = New System.Drawing.Point(327, 260)
        Me.chkInBSTH.Name = "chkInBSTH"
        Me.chkInBSTH.Size = New System.Drawing.Size(77, 20)
        Me.chkInBSTH.TabIndex = 37
        Me.chkInBSTH.Text = "In BSTH"
        Me.ToolTip1.SetToolTip(Me.chkInBSTH, "In bác sĩ thực hiện")
        Me.chkInBSTH.UseVisualStyleBackColor = True
        '
        'chkInTocDo
        '
        Me.chkInTocDo.AutoSize = True
        Me.chkInTocDo.Checked = True
        Me.chkInTocDo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInTocDo.Location = New System.Drawing.Point(328, 235)
        Me.chkInTocDo.Name = "chkInTocDo"
        Me.chkInTocDo.Size = New System.Drawing.Size(77, 20)
        Me.chkInTocDo.TabIndex = 36
        Me.chkInTocDo.Text = "In tốc độ"
        Me.ToolTip1.SetToolTip(Me.chkInTocDo, "In màng lọc")
        Me.chkInTocDo.UseVisualStyleBackColor = True
        '
        'chkInDuyTri
        '
        Me.chkInDuyTri.AutoSize = True
        Me.chkInDuyTri.Checked = True
        Me.chkInDuyTri.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInDuyTri.Location = New System.Drawing.Point(234, 333)
        Me.chkInDuyTri.Name = "chkInDuyTri"
        Me.chkInDuyTri.Size = New System.Drawing.Size(75, 20)
        Me.chkInDuyTri.TabIndex = 35
        Me.chkInDuyTri.Text = "In duy trì"
        Me.ToolTip1.SetToolTip(Me.chkInDuyTri, "In duy trì")
        Me.chkInDuyTri.UseVisualStyleBackColor = True
        '
        'chkInTanCong
        '
        Me.chkInTanCong.AutoSize = True
        Me.chkInTanCong.Checked = True
        Me.chkInTanCong.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInTanCong.Location = New System.Drawing.Point(234, 309)
        Me.chkInTanCong.Name = "chkInTanCong"
        Me.chkInTanCong.Size = New System.Drawing.Size(91, 20)
        Me.chkInTanCong.TabIndex = 34
        Me.chkInTanCong.Text = "In tấn công"
        Me.ToolTip1.SetToolTip(Me.chkInTanCong, "In tấn công")
        Me.chkInTanCong.UseVisualStyleBackColor = True
        '
        'chkInHeparin
        '
        Me.chkInHeparin.AutoSize = True
        Me.chkInHeparin.Checked = True
        Me.chkInHeparin.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInHeparin.Location = New System.Drawing.Point(234, 285)
        Me.chkInHeparin.Name = "chkInHeparin"
        Me.chkInHeparin.Size = New System.Drawing.Size(85, 20)
        Me.chkInHeparin.TabIndex = 33
        Me.chkInHeparin.Text = "In heparin"
        Me.ToolTip1.SetToolTip(Me.chkInHeparin, "In heparin")
        Me.chkInHeparin.UseVisualStyleBackColor = True
        '
        'chkInDichLoc
        '
        Me.chkInDichLoc.AutoSize = True
        Me.chkInDichLoc.Checked = True
        Me.chkInDichLoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInDichLoc.Location = New System.Drawing.Point(234, 260)
        Me.chkInDichLoc.Name = "chkInDichLoc"
        Me.chkInDichLoc.Size = New System.Drawing.Size(86, 20)
        Me.chkInDichLoc.TabIndex = 32
        Me.chkInDichLoc.Text = "In dịch lọc"
        Me.ToolTip1.SetToolTip(Me.chkInDichLoc, "In dịch lọc")
        Me.chkInDichLoc.UseVisualStyleBackColor = True
        '
        'chkInMangLoc
        '
        Me.chkInMangLoc.AutoSize = True
        Me.chkInMangLoc.Checked = True
        Me.chkInMangLoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInMangLoc.Location = New System.Drawing.Point(234, 235)
        Me.chkInMangLoc.Name = "chkInMangLoc"
        Me.chkInMangLoc.Size = New System.Drawing.Size(95, 20)
        Me.chkInMangLoc.TabIndex = 31
        Me.chkInMangLoc.Text = "In màng lọc"
        Me.ToolTip1.SetToolTip(Me.chkInMangLoc, "In màng lọc")
        Me.chkInMangLoc.UseVisualStyleBackColor = True
        '
        'chkTLInGhiChu
        '
        Me.chkTLInGhiChu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTLInGhiChu.AutoSize = True
        Me.chkTLInGhiChu.CheckedNumber = 0
        Me.chkTLInGhiChu.Location = New System.Drawing.Point(8, 359)
        Me.chkTLInGhiChu.Name = "chkTLInGhiChu"
        Me.chkTLInGhiChu.Size = New System.Drawing.Size(89, 20)
        Me.chkTLInGhiChu.TabIndex = 11
        Me.chkTLInGhiChu.Text = "In ghi chú?"
        Me.chkTLInGhiChu.UseVisualStyleBackColor = True
        '
        'pnThietLap1
        '
        Me.pnThietLap1.Controls.Add(Me.lblTLCaoAnh)
        Me.pnThietLap1.Controls.Add(Me.txtTLCaoAnh)
        Me.pnThietLap1.Controls.Add(Me.lblTLDongKyThem)
        Me.pnThietLap1.Controls.Add(Me.txtTLDongKyThem)
        Me.pnThietLap1.Controls.Add(Me.chkTLInTenDieuDuong)
        Me.pnThietLap1.Controls.Add(Me.txtTLHuyetAp)
        Me.pnThietLap1.Controls.Add(Me.lblTLHuyetAp)
        Me.pnThietLap1.Controls.Add(Me.lblTLSoCot)
        Me.pnThietLap1.Controls.Add(Me.lblTLCaoDong)
        Me.pnThietLap1.Controls.Add(Me.chkTLDinhDangSo)
        Me.pnThietLap1.Controls.Add(Me.txtTLCaoDong)
        Me.pnThietLap1.Controls.Add(Me.txtTLCoChu)
        Me.pnThietLap1.Controls.Add(Me.lblTLCoChu)
        Me.pnThietLap1.Controls.Add(Me.txtTLCachTren)
        Me.pnThietLap1.Controls.Add(Me.txtTLNhietDo)
        Me.pnThietLap1.Controls.Add(Me.lblTLCachTren)
        Me.pnThietLap1.Controls.Add(Me.txtTLMach)
        Me.pnThietLap1.Controls.Add(Me.lblTLNhietDo)
        Me.pnThietLap1.Controls.Add(Me.lblTLMauMach)
        Me.pnThietLap1.Controls.Add(Me.lblTLMach)
        Me.pnThietLap1.Controls.Add(Me.cboTLMauMach)
        Me.pnThietLap1.Controls.Add(Me.txtTLSoCot)
        Me.pnThietLap1.Controls.Add(Me.chkTLCanDuoi)
        Me.pnThietLap1.Controls.Add(Me.btnTLLuu)
        Me.pnThietLap1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnThietLap1.Location = New System.Drawing.Point(1, 1)
        Me.pnThietLap1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnThietLap1.Name = "pnThietLap1"
        Me.pnThietLap1.Size = New System.Drawing.Size(405, 230)
        Me.pnThietLap1.TabIndex = 0
        '
        'lblTLCaoAnh
        '
        Me.lblTLCaoAnh.AutoSize = True
        Me.lblTLCaoAnh.Location = New System.Drawing.Point(200, 156)
        Me.lblTLCaoAnh.Name = "lblTLCaoAnh"
        Me.lblTLCaoAnh.Size = New System.Drawing.Size(61, 16)
        Me.lblTLCaoAnh.TabIndex = 17
        Me.lblTLCaoAnh.Text = "Cao ảnh:"
        '
        'txtTLCaoAnh
        '
        Me.txtTLCaoAnh.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLCaoAnh.Location = New System.Drawing.Point(288, 153)
        Me.txtTLCaoAnh.LrDinhDangNhap = "### ###"
        Me.txtTLCaoAnh.LrGiaTri = 700
        Me.txtTLCaoAnh.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtTLCaoAnh.LrNhapSoAm = False
        Me.txtTLCaoAnh.LrPhanCachNhom = " "
        Me.txtTLCaoAnh.Name = "txtTLCaoAnh"
        Me.txtTLCaoAnh.Size = New System.Drawing.Size(50, 22)
        Me.txtTLCaoAnh.TabIndex = 17
        Me.txtTLCaoAnh.Text = "700"
        Me.txtTLCaoAnh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTLDongKyThem
        '
        Me.lblTLDongKyThem.AutoSize = True
        Me.lblTLDongKyThem.Location = New System.Drawing.Point(7, 156)
        Me.lblTLDongKyThem.Name = "lblTLDongKyThem"
        Me.lblTLDongKyThem.Size = New System.Drawing.Size(93, 16)
        Me.lblTLDongKyThem.TabIndex = 16
        Me.lblTLDongKyThem.Text = "Dòng ký thêm:"
        '
        'txtTLDongKyThem
        '
        Me.txtTLDongKyThem.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLDongKyThem.Location = New System.Drawing.Point(114, 153)
        Me.txtTLDongKyThem.LrDinhDangNhap = "#"
        Me.txtTLDongKyThem.LrGiaTri = 1
        Me.txtTLDongKyThem.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtTLDongKyThem.LrPhanCachNhom = " "
        Me.txtTLDongKyThem.Name = "txtTLDongKyThem"
        Me.txtTLDongKyThem.Size = New System.Drawing.Size(50, 22)
        Me.txtTLDongKyThem.TabIndex = 16
        Me.txtTLDongKyThem.Text = "1"
        Me.txtTLDongKyThem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTLInTenDieuDuong
        '
        Me.chkTLInTenDieuDuong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTLInTenDieuDuong.AutoSize = True
        Me.chkTLInTenDieuDuong.CheckedNumber = 0
        Me.chkTLInTenDieuDuong.Location = New System.Drawing.Point(114, 206)
        Me.chkTLInTenDieuDuong.Name = "chkTLInTenDieuDuong"
        Me.chkTLInTenDieuDuong.Size = New System.Drawing.Size(149, 20)
        Me.chkTLInTenDieuDuong.TabIndex = 20
        Me.chkTLInTenDieuDuong.Text = "In tên người thực hiện"
        Me.chkTLInTenDieuDuong.UseVisualStyleBackColor = True
        '
        'txtTLHuyetAp
        '
        Me.txtTLHuyetAp.Location = New System.Drawing.Point(114, 78)
        Me.txtTLHuyetAp.Name = "txtTLHuyetAp"
        Me.txtTLHuyetAp.Size = New System.Drawing.Size(224, 22)
        Me.txtTLHuyetAp.TabIndex = 9
        Me.txtTLHuyetAp.Text = "40 60 80 100 120 140 160 180"
        '
        'lblTLHuyetAp
        '
        Me.lblTLHuyetAp.AutoSize = True
        Me.lblTLHuyetAp.Location = New System.Drawing.Point(7, 81)
        Me.lblTLHuyetAp.Name = "lblTLHuyetAp"
        Me.lblTLHuyetAp.Size = New System.Drawing.Size(62, 16)
        Me.lblTLHuyetAp.TabIndex = 8
        Me.lblTLHuyetAp.Text = "Huyết áp"
        '
        'lblTLSoCot
        '
        Me.lblTLSoCot.AutoSize = True
        Me.lblTLSoCot.Location = New System.Drawing.Point(7, 6)
        Me.lblTLSoCot.Name = "lblTLSoCot"
        Me.lblTLSoCot.Size = New System.Drawing.Size(49, 16)
        Me.lblTLSoCot.TabIndex = 0
        Me.lblTLSoCot.Text = "Số cột:"
        '
        'lblTLCaoDong
        '
        Me.lblTLCaoDong.AutoSize = True
        Me.lblTLCaoDong.Location = New System.Drawing.Point(7, 106)
        Me.lblTLCaoDong.Name = "lblTLCaoDong"
        Me.lblTLCaoDong.Size = New System.Drawing.Size(70, 16)
        Me.lblTLCaoDong.TabIndex = 10
        Me.lblTLCaoDong.Text = "Cao dòng:"
        '
        'chkTLDinhDangSo
        '
        Me.chkTLDinhDangSo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTLDinhDangSo.AutoSize = True
        Me.chkTLDinhDangSo.CheckedNumber = 0
        Me.chkTLDinhDangSo.Location = New System.Drawing.Point(114, 180)
        Me.chkTLDinhDangSo.Name = "chkTLDinhDangSo"
        Me.chkTLDinhDangSo.Size = New System.Drawing.Size(105, 20)
        Me.chkTLDinhDangSo.TabIndex = 18
        Me.chkTLDinhDangSo.Text = "Định dạng số"
        Me.chkTLDinhDangSo.UseVisualStyleBackColor = True
        '
        'txtTLCaoDong
        '
        Me.txtTLCaoDong.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLCaoDong.Location = New System.Drawing.Point(114, 103)
        Me.txtTLCaoDong.LrDinhDangNhap = "##"
        Me.txtTLCaoDong.LrGiaTri = 20
        Me.txtTLCaoDong.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtTLCaoDong.LrPhanCachNhom = " "
        Me.txtTLCaoDong.Name = "txtTLCaoDong"
        Me.txtTLCaoDong.Size = New System.Drawing.Size(50, 22)
        Me.txtTLCaoDong.TabIndex = 11
        Me.txtTLCaoDong.Text = "20"
        Me.txtTLCaoDong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLCoChu
        '
        Me.txtTLCoChu.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLCoChu.Location = New System.Drawing.Point(288, 103)
        Me.txtTLCoChu.LrDinhDangNhap = "##"
        Me.txtTLCoChu.LrGiaTri = 11
        Me.txtTLCoChu.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtTLCoChu.LrPhanCachNhom = " "
        Me.txtTLCoChu.Name = "txtTLCoChu"
        Me.txtTLCoChu.Size = New System.Drawing.Size(50, 22)
        Me.txtTLCoChu.TabIndex = 13
        Me.txtTLCoChu.Text = "11"
        Me.txtTLCoChu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTLCoChu
        '
        Me.lblTLCoChu.AutoSize = True
        Me.lblTLCoChu.Location = New System.Drawing.Point(200, 106)
        Me.lblTLCoChu.Name = "lblTLCoChu"
        Me.lblTLCoChu.Size = New System.Drawing.Size(52, 16)
        Me.lblTLCoChu.TabIndex = 12
        Me.lblTLCoChu.Text = "Cỡ chữ:"
        '
        'txtTLCachTren
        '
        Me.txtTLCachTren.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLCachTren.Location = New System.Drawing.Point(288, 3)
        Me.txtTLCachTren.LrDinhDangNhap = "##"
        Me.txtTLCachTren.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtTLCachTren.LrPhanCachNhom = " "
        Me.txtTLCachTren.Name = "txtTLCachTren"
        Me.txtTLCachTren.Size = New System.Drawing.Size(50, 22)
        Me.txtTLCachTren.TabIndex = 3
        Me.txtTLCachTren.Text = "0"
        Me.txtTLCachTren.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLNhietDo
        '
        Me.txtTLNhietDo.Location = New System.Drawing.Point(114, 53)
        Me.txtTLNhietDo.Name = "txtTLNhietDo"
        Me.txtTLNhietDo.Size = New System.Drawing.Size(224, 22)
        Me.txtTLNhietDo.TabIndex = 7
        Me.txtTLNhietDo.Text = "35 36 37 38 39 40 41 42"
        '
        'lblTLCachTren
        '
        Me.lblTLCachTren.AutoSize = True
        Me.lblTLCachTren.Location = New System.Drawing.Point(200, 6)
        Me.lblTLCachTren.Name = "lblTLCachTren"
        Me.lblTLCachTren.Size = New System.Drawing.Size(67, 16)
        Me.lblTLCachTren.TabIndex = 2
        Me.lblTLCachTren.Text = "Cách trên:"
        '
        'txtTLMach
        '
        Me.txtTLMach.Location = New System.Drawing.Point(114, 28)
        Me.txtTLMach.Name = "txtTLMach"
        Me.txtTLMach.Size = New System.Drawing.Size(224, 22)
        Me.txtTLMach.TabIndex = 5
        Me.txtTLMach.Text = "40 60 80 100 120 140 160 180"
        '
        'lblTLNhietDo
        '
        Me.lblTLNhietDo.AutoSize = True
        Me.lblTLNhietDo.Location = New System.Drawing.Point(7, 56)
        Me.lblTLNhietDo.Name = "lblTLNhietDo"
        Me.lblTLNhietDo.Size = New System.Drawing.Size(58, 16)
        Me.lblTLNhietDo.TabIndex = 6
        Me.lblTLNhietDo.Text = "Nhiệt độ"
        '
        'lblTLMauMach
        '
        Me.lblTLMauMach.AutoSize = True
        Me.lblTLMauMach.Location = New System.Drawing.Point(7, 131)
        Me.lblTLMauMach.Name = "lblTLMauMach"
        Me.lblTLMauMach.Size = New System.Drawing.Size(73, 16)
        Me.lblTLMauMach.TabIndex = 14
        Me.lblTLMauMach.Text = "Màu mạch:"
        '
        'lblTLMach
        '
        Me.lblTLMach.AutoSize = True
        Me.lblTLMach.Location = New System.Drawing.Point(7, 31)
        Me.lblTLMach.Name = "lblTLMach"
        Me.lblTLMach.Size = New System.Drawing.Size(41, 16)
        Me.lblTLMach.TabIndex = 4
        Me.lblTLMach.Text = "Mạch"
        '
        'cboTLMauMach
        '
        Me.cboTLMauMach.FormattingEnabled = True
        Me.cboTLMauMach.Location = New System.Drawing.Point(114, 127)
        Me.cboTLMauMach.Name = "cboTLMauMach"
        Me.cboTLMauMach.Size = New System.Drawing.Size(224, 24)
        Me.cboTLMauMach.TabIndex = 15
        '
        'txtTLSoCot
        '
        Me.txtTLSoCot.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLSoCot.Location = New System.Drawing.Point(114, 3)
        Me.txtTLSoCot.LrDinhDangNhap = "##"
        Me.txtTLSoCot.LrGiaTri = 8
        Me.txtTLSoCot.LrKieuNhapSo = LrSystemCore.KieuNhapSo.Evrofen
        Me.txtTLSoCot.LrPhanCachNhom = " "
        Me.txtTLSoCot.Name = "txtTLSoCot"
        Me.txtTLSoCot.Size = New System.Drawing.Size(50, 22)
        Me.txtTLSoCot.TabIndex = 1
        Me.txtTLSoCot.Text = "8"
        Me.txtTLSoCot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTLCanDuoi
        '
        Me.chkTLCanDuoi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTLCanDuoi.AutoSize = True
        Me.chkTLCanDuoi.CheckedNumber = 0
        Me.chkTLCanDuoi.Location = New System.Drawing.Point(250, 180)
        Me.chkTLCanDuoi.Name = "chkTLCanDuoi"
        Me.chkTLCanDuoi.Size = New System.Drawing.Size(80, 20)
        Me.chkTLCanDuoi.TabIndex = 19
        Me.chkTLCanDuoi.Text = "Căn dưới"
        Me.chkTLCanDuoi.UseVisualStyleBackColor = True
        '
        'btnTLLuu
        '
        Me.btnTLLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTLLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTLLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTLLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnTLLuu.Location = New System.Drawing.Point(37, 189)
        Me.btnTLLuu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTLLuu.Name = "btnTLLuu"
        Me.btnTLLuu.Size = New System.Drawing.Size(28, 28)
        Me.btnTLLuu.TabIndex = 0
        Me.btnTLLuu.TabStop = False
        Me.btnTLLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTLLuu.UseVisualStyleBackColor = True
        '
        'chkTLLayGiaTriCu
        '
        Me.chkTLLayGiaTriCu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkTLLayGiaTriCu.AutoSize = True
        Me.chkTLLayGiaTriCu.CheckedNumber = 0
        Me.chkTLLayGiaTriCu.Location = New System.Drawing.Point(115, 359)
        Me.chkTLLayGiaTriCu.Name = "chkTLLayGiaTriCu"
        Me.chkTLLayGiaTriCu.Size = New System.Drawing.Size(174, 20)
        Me.chkTLLayGiaTriCu.TabIndex = 12
        Me.chkTLLayGiaTriCu.Text = "Lấy giá trị theo dõi trước?"
        Me.chkTLLayGiaTriCu.UseVisualStyleBackColor = True
        '
        'txtTLDuyTri
        '
        Me.txtTLDuyTri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTLDuyTri.Location = New System.Drawing.Point(115, 331)
        Me.txtTLDuyTri.Name = "txtTLDuyTri"
        Me.txtTLDuyTri.Size = New System.Drawing.Size(116, 22)
        Me.txtTLDuyTri.TabIndex = 10
        Me.txtTLDuyTri.Text = "3000"
        '
        'txtTLTanCong
        '
        Me.txtTLTanCong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTLTanCong.Location = New System.Drawing.Point(115, 307)
        Me.txtTLTanCong.Name = "txtTLTanCong"
        Me.txtTLTanCong.Size = New System.Drawing.Size(116, 22)
        Me.txtTLTanCong.TabIndex = 8
        Me.txtTLTanCong.Text = "2000"
        '
        'txtTLHeparin
        '
        Me.txtTLHeparin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTLHeparin.Location = New System.Drawing.Point(115, 283)
        Me.txtTLHeparin.Name = "txtTLHeparin"
        Me.txtTLHeparin.Size = New System.Drawing.Size(116, 22)
        Me.txtTLHeparin.TabIndex = 6
        Me.txtTLHeparin.Text = "5000"
        '
        'txtTLDichLoc
        '
        Me.txtTLDichLoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTLDichLoc.Location = New System.Drawing.Point(115, 259)
        Me.txtTLDichLoc.Name = "txtTLDichLoc"
        Me.txtTLDichLoc.Size = New System.Drawing.Size(116, 22)
        Me.txtTLDichLoc.TabIndex = 4
        Me.txtTLDichLoc.Text = "Bicarbonat"
        '
        'txtTLMangLoc
        '
        Me.txtTLMangLoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTLMangLoc.Location = New System.Drawing.Point(115, 234)
        Me.txtTLMangLoc.Name = "txtTLMangLoc"
        Me.txtTLMangLoc.Size = New System.Drawing.Size(116, 22)
        Me.txtTLMangLoc.TabIndex = 2
        Me.txtTLMangLoc.Text = "F6HPS"
        '
        'lblTLDuyTri
        '
        Me.lblTLDuyTri.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTLDuyTri.AutoSize = True
        Me.lblTLDuyTri.Location = New System.Drawing.Point(8, 334)
        Me.lblTLDuyTri.Name = "lblTLDuyTri"
        Me.lblTLDuyTri.Size = New System.Drawing.Size(53, 16)
        Me.lblTLDuyTri.TabIndex = 9
        Me.lblTLDuyTri.Text = "* Duy trì"
        '
        'lblTLTanCong
        '
        Me.lblTLTanCong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTLTanCong.AutoSize = True
        Me.lblTLTanCong.Location = New System.Drawing.Point(8, 310)
        Me.lblTLTanCong.Name = "lblTLTanCong"
        Me.lblTLTanCong.Size = New System.Drawing.Size(73, 16)
        Me.lblTLTanCong.TabIndex = 7
        Me.lblTLTanCong.Text = "* Tấn công"
        '
        'lblTLHeparin
        '
        Me.lblTLHeparin.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTLHeparin.AutoSize = True
        Me.lblTLHeparin.Location = New System.Drawing.Point(8, 286)
        Me.lblTLHeparin.Name = "lblTLHeparin"
        Me.lblTLHeparin.Size = New System.Drawing.Size(80, 16)
        Me.lblTLHeparin.TabIndex = 5
        Me.lblTLHeparin.Text = "Heparin (UI)"
        '
        'lblTLDichLoc
        '
        Me.lblTLDichLoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTLDichLoc.AutoSize = True
        Me.lblTLDichLoc.Location = New System.Drawing.Point(8, 262)
        Me.lblTLDichLoc.Name = "lblTLDichLoc"
        Me.lblTLDichLoc.Size = New System.Drawing.Size(56, 16)
        Me.lblTLDichLoc.TabIndex = 3
        Me.lblTLDichLoc.Text = "Dịch lọc"
        '
        'lblTLMangLoc
        '
        Me.lblTLMangLoc.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTLMangLoc.AutoSize = True
        Me.lblTLMangLoc.Location = New System.Drawing.Point(8, 237)
        Me.lblTLMangLoc.Name = "lblTLMangLoc"
        Me.lblTLMangLoc.Size = New System.Drawing.Size(63, 16)
        Me.lblTLMangLoc.TabIndex = 1
        Me.lblTLMangLoc.Text = "Màng lọc"
        '
        'lblTLDdTh
        '
        Me.lblTLDdTh.AutoSize = True
        Me.lblTLDdTh.Location = New System.Drawing.Point(558, 84)
        Me.lblTLDdTh.Name = "lblTLDdTh"
        Me.lblTLDdTh.Size = New System.Drawing.Size(82, 16)
        Me.lblTLDdTh.TabIndex = 0
        Me.lblTLDdTh.Text = "ĐD thực hiện"
        Me.lblTLDdTh.Visible = False
        '
        'lblTLSau
        '
        Me.lblTLSau.AutoSize = True
        Me.lblTLSau.Location = New System.Drawing.Point(701, 60)
        Me.lblTLSau.Name = "lblTLSau"
        Me.lblTLSau.Size = New System.Drawing.Size(17, 16)
        Me.lblTLSau.TabIndex = 0
        Me.lblTLSau.Text = "S"
        Me.lblTLSau.Visible = False
        '
        'lblTLTrong
        '
        Me.lblTLTrong.AutoSize = True
        Me.lblTLTrong.Location = New System.Drawing.Point(558, 60)
        Me.lblTLTrong.Name = "lblTLTrong"
        Me.lblTLTrong.Size = New System.Drawing.Size(21, 16)
        Me.lblTLTrong.TabIndex = 0
        Me.lblTLTrong.Text = "Tr"
        Me.lblTLTrong.Visible = False
        '
        'lblTLHA
        '
        Me.lblTLHA.AutoSize = True
        Me.lblTLHA.Location = New System.Drawing.Point(699, 29)
        Me.lblTLHA.Name = "lblTLHA"
        Me.lblTLHA.Size = New System.Drawing.Size(27, 16)
        Me.lblTLHA.TabIndex = 0
        Me.lblTLHA.Text = "HA"
        Me.lblTLHA.Visible = False
        '
        'lblTLBsTh
        '
        Me.lblTLBsTh.AutoSize = True
        Me.lblTLBsTh.Location = New System.Drawing.Point(402, 84)
        Me.lblTLBsTh.Name = "lblTLBsTh"
        Me.lblTLBsTh.Size = New System.Drawing.Size(81, 16)
        Me.lblTLBsTh.TabIndex = 0
        Me.lblTLBsTh.Text = "BS thực hiện"
        Me.lblTLBsTh.Visible = False
        '
        'lblTLTo
        '
        Me.lblTLTo.AutoSize = True
        Me.lblTLTo.Location = New System.Drawing.Point(558, 34)
        Me.lblTLTo.Name = "lblTLTo"
        Me.lblTLTo.Size = New System.Drawing.Size(25, 16)
        Me.lblTLTo.TabIndex = 0
        Me.lblTLTo.Text = "To"
        Me.lblTLTo.Visible = False
        '
        'lblTLTruoc
        '
        Me.lblTLTruoc.AutoSize = True
        Me.lblTLTruoc.Location = New System.Drawing.Point(402, 59)
        Me.lblTLTruoc.Name = "lblTLTruoc"
        Me.lblTLTruoc.Size = New System.Drawing.Size(17, 16)
        Me.lblTLTruoc.TabIndex = 0
        Me.lblTLTruoc.Text = "T"
        Me.lblTLTruoc.Visible = False
        '
        'lblTLM
        '
        Me.lblTLM.AutoSize = True
        Me.lblTLM.Location = New System.Drawing.Point(402, 34)
        Me.lblTLM.Name = "lblTLM"
        Me.lblTLM.Size = New System.Drawing.Size(19, 16)
        Me.lblTLM.TabIndex = 0
        Me.lblTLM.Text = "M"
        Me.lblTLM.Visible = False
        '
        'lblTLNgay
        '
        Me.lblTLNgay.AutoSize = True
        Me.lblTLNgay.Location = New System.Drawing.Point(402, 9)
        Me.lblTLNgay.Name = "lblTLNgay"
        Me.lblTLNgay.Size = New System.Drawing.Size(41, 16)
        Me.lblTLNgay.TabIndex = 0
        Me.lblTLNgay.Text = "Ngày"
        Me.lblTLNgay.Visible = False
        '
        'lblTLDHST
        '
        Me.lblTLDHST.AutoSize = True
        Me.lblTLDHST.Location = New System.Drawing.Point(558, 9)
        Me.lblTLDHST.Name = "lblTLDHST"
        Me.lblTLDHST.Size = New System.Drawing.Size(46, 16)
        Me.lblTLDHST.TabIndex = 30
        Me.lblTLDHST.Text = "DHST"
        Me.lblTLDHST.Visible = False
        '
        'lblKeNgang2
        '
        Me.lblKeNgang2.BackColor = System.Drawing.Color.Silver
        Me.lblKeNgang2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang2.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKeNgang2.Name = "lblKeNgang2"
        Me.lblKeNgang2.Size = New System.Drawing.Size(1254, 1)
        Me.lblKeNgang2.TabIndex = 0
        '
        'btnThem
        '
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(683, 5)
        Me.btnThem.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(95, 30)
        Me.btnThem.TabIndex = 8
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(863, 5)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(80, 30)
        Me.btnLuu.TabIndex = 10
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = CType(resources.GetObject("btnThoat.Image"), System.Drawing.Image)
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1144, 5)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 13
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
        Me.btnXoa.Location = New System.Drawing.Point(940, 5)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(4)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(85, 30)
        Me.btnXoa.TabIndex = 11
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
        Me.btnSua.Location = New System.Drawing.Point(778, 5)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(85, 30)
        Me.btnSua.TabIndex = 9
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'ucHC
        '
        Me.ucHC.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucHC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucHC.Location = New System.Drawing.Point(0, 0)
        Me.ucHC.LrHienChanBenh = False
        Me.ucHC.LrHienTheDiaChi = False
        Me.ucHC.LrHienTheSo = False
        Me.ucHC.LrHienVien = "0001"
        Me.ucHC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucHC.Name = "ucHC"
        Me.ucHC.Size = New System.Drawing.Size(1254, 86)
        Me.ucHC.TabIndex = 0
        '
        'chkInMoTa
        '
        Me.chkInMoTa.AutoSize = True
        Me.chkInMoTa.Checked = True
        Me.chkInMoTa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInMoTa.Location = New System.Drawing.Point(327, 285)
        Me.chkInMoTa.Name = "chkInMoTa"
        Me.chkInMoTa.Size = New System.Drawing.Size(73, 20)
        Me.chkInMoTa.TabIndex = 38
        Me.chkInMoTa.Text = "In mô tả"
        Me.ToolTip1.SetToolTip(Me.chkInMoTa, "In mô tả")
        Me.chkInMoTa.UseVisualStyleBackColor = True
        '
        'frmPhieuTheoDoiLM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1254, 661)
        Me.Controls.Add(Me.pnNoiDung)
        Me.Controls.Add(Me.pnNutBam)
        Me.Controls.Add(Me.ucHC)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPhieuTheoDoiLM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Phiếu theo dõi lọc máu"
        Me.pnNoiDung.ResumeLayout(False)
        Me.pnHienThi.ResumeLayout(False)
        Me.pnTheoDoi.ResumeLayout(False)
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTieuDe.ResumeLayout(False)
        Me.pnTieuDe.PerformLayout()
        Me.pnNhapLieu.ResumeLayout(False)
        Me.pnNhapLieu.PerformLayout()
        CType(Me.ptbKySo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNhapLieu.ResumeLayout(False)
        Me.tpChiSo.ResumeLayout(False)
        Me.tpChiSo.PerformLayout()
        Me.tpTheoDoi.ResumeLayout(False)
        Me.tpTheoDoi.PerformLayout()
        Me.pnNutBam.ResumeLayout(False)
        Me.pnNutBam.PerformLayout()
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.btnSaoChep.ExPanel, System.Windows.Forms.Control).PerformLayout()
        CType(Me.btnSaoChep, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.dgvSCNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.btnThietLap.ExPanel, System.Windows.Forms.Control).PerformLayout()
        Me.pnThietLap1.ResumeLayout(False)
        Me.pnThietLap1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
