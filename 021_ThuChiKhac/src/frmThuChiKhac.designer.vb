Partial Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChiKhac))
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pnlTimPhieu = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTimPhieu = New System.Windows.Forms.Label()
        Me.grsTimPhieu = New LrSystemCore.GridSearch()
        Me.dtgDsPhieu = New System.Windows.Forms.DataGridView()
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhachHang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoHoaDon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaKCBDs = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.btnTimPhieuBanLe = New System.Windows.Forms.Button()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New LrSystemCore.SplitButton()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnGuiDuyetHuy = New LrSystemCore.SplitButton()
        Me.btnLuu = New LrSystemCore.ExPanelSplitButton()
        Me.chkTuDongXuatHD = New System.Windows.Forms.CheckBox()
        Me.chkTuDongIn = New System.Windows.Forms.CheckBox()
        Me.chkMacDinh = New System.Windows.Forms.CheckBox()
        Me.chkTdTachPhieu = New System.Windows.Forms.CheckBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.rbbLapPhieu = New System.Windows.Forms.RadioButton()
        Me.rbbXemPhieu = New System.Windows.Forms.RadioButton()
        Me.rbbXemCpChuaThu = New System.Windows.Forms.RadioButton()
        Me.lblTongPhieu = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblSoPhieu = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.lblTkNo = New System.Windows.Forms.Label()
        Me.lblTkCo = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.lblQuyen = New System.Windows.Forms.Label()
        Me.lblSoHoaDon = New System.Windows.Forms.Label()
        Me.lblDiaChi = New System.Windows.Forms.Label()
        Me.btnNguonTien = New System.Windows.Forms.Button()
        Me.btnHoaDonDT = New System.Windows.Forms.Button()
        Me.btnTtKhongTMat = New System.Windows.Forms.Button()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.btnThayTheHD = New System.Windows.Forms.Button()
        Me.btnDieuChinhHD = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.lblLoaiPhieu = New System.Windows.Forms.Label()
        Me.chkNhoMayCon = New System.Windows.Forms.CheckBox()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.lblKhoXuat = New System.Windows.Forms.Label()
        Me.btnXoaDong = New System.Windows.Forms.Button()
        Me.btnChonPhieuBH = New System.Windows.Forms.Button()
        Me.btnXoa = New LrSystemCore.SplitButton()
        Me.btnSua = New LrSystemCore.SplitButton()
        Me.btnThem = New LrSystemCore.SplitButton()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.pnlLine1Header = New System.Windows.Forms.Panel()
        Me.pnlThongTin = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTongTien = New System.Windows.Forms.TextBox()
        Me.lblTongTienNv = New System.Windows.Forms.Label()
        Me.txtTongPhieu = New System.Windows.Forms.TextBox()
        Me.txtTenNhanVien = New System.Windows.Forms.TextBox()
        Me.fpnView = New System.Windows.Forms.FlowLayoutPanel()
        Me.spcContent = New System.Windows.Forms.SplitContainer()
        Me.fpnTuNgayDenNgay = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.uctNgayLpTuNgay = New LrSystemCore.uc_NgayGio()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.uctNgayLpDenNgay = New LrSystemCore.uc_NgayGio()
        Me.pnlChiTiet = New System.Windows.Forms.Panel()
        Me.mtvChiTiet = New LrSystemCore.MultiView()
        Me.mtpNhaThuoc = New LrSystemCore.MultiPanePage()
        Me.dtgChiTiet = New System.Windows.Forms.DataGridView()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcSoTien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoPhieuBL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayBL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNhanVien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThue = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhachHangBL = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaKCB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcChiTiet = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.cmsActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuResetThietLapCot = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlLocTim = New System.Windows.Forms.Panel()
        Me.fpnTim = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.pnlLoaiPhieu = New System.Windows.Forms.Panel()
        Me.mtsLoaiPhieu = New LrSystemCore.MultiSelect()
        Me.lblSperator = New System.Windows.Forms.Label()
        Me.fpnConditions = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnDkLine1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.dtpTuNgayNT = New CommonComponents.DateTimePickerX(Me.components)
        Me.dtpDenNgayNT = New CommonComponents.DateTimePickerX(Me.components)
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtMaKCB = New System.Windows.Forms.TextBox()
        Me.fpnDkLine2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsKhoXuat = New LrSystemCore.MultiSelect()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cboSS = New LrSystemCore.ExTextComboBox()
        Me.txtSoTien = New System.Windows.Forms.TextBox()
        Me.mtpThuChiKhac = New LrSystemCore.MultiPanePage()
        Me.dtgChiTietTcKhac = New System.Windows.Forms.DataGridView()
        Me.dtcNoiDungTcKhac = New LrSystemCore.DataGridViewExTextComboBoxColumn()
        Me.dtcDonViTinhTcKhac = New LrSystemCore.DataGridViewExTextComboBoxColumn()
        Me.dtcSoLuongTcKhac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonGiaTcKhac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThanhTienTcKhac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fpnPickup = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimTcKhac = New LrSystemCore.GridSearch()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.mtpGoiThaiSan = New LrSystemCore.MultiPanePage()
        Me.dtgChiTietGoi = New System.Windows.Forms.DataGridView()
        Me.dtcChonGoi = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcSoTienGoi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcHoTenGoi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgaySinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTenGoi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienGoi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienConLai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayTao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNguoiTao = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsActionsCtGoi = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTaiSaoChonGoi = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fpnTuNgayDenNgayTs = New System.Windows.Forms.FlowLayoutPanel()
        Me.dtpTuNgayGoiTs = New CommonComponents.DateTimePickerX(Me.components)
        Me.dtpDenNgayGoiTs = New CommonComponents.DateTimePickerX(Me.components)
        Me.txtMaGoi = New System.Windows.Forms.TextBox()
        Me.FlowLayoutPanel4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimGoiThaiSan = New LrSystemCore.GridSearch()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.pnlDortalorPhieu = New System.Windows.Forms.Panel()
        Me.cmsDortalorPhieu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuXemAiLam = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXemLuuVet = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuXemLichSuInGiay = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlSubLine = New System.Windows.Forms.Panel()
        Me.fpnExBtnCpLeft = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnBottom = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlTien = New System.Windows.Forms.Panel()
        Me.lblTamThuTruoc = New System.Windows.Forms.Label()
        Me.txtTienBangSo = New System.Windows.Forms.TextBox()
        Me.txtTamThuTruoc = New LrSystemCore.ExButtonTextBox()
        Me.lblTienBangChu = New System.Windows.Forms.Label()
        Me.txtTienTraLai = New System.Windows.Forms.TextBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.txtTienBnDua = New System.Windows.Forms.TextBox()
        Me.lblTienBnDua = New System.Windows.Forms.Label()
        Me.lblTienTraLai = New System.Windows.Forms.Label()
        Me.fnlInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnLineSoPhieu = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtSoPhieu = New System.Windows.Forms.TextBox()
        Me.txtQuyen = New LrSystemCore.ExTextComboBox()
        Me.txtSoHoaDon = New System.Windows.Forms.TextBox()
        Me.fpnLineNgayLap = New System.Windows.Forms.FlowLayoutPanel()
        Me.uctNgayLap = New CommonComponents.DateTimePickerX(Me.components)
        Me.chkNgoaiGio = New LrSystemCore.LrCheckBox()
        Me.fpnSTT = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.lblSTT = New System.Windows.Forms.Label()
        Me.txtSTT = New System.Windows.Forms.TextBox()
        Me.fpnLineKhacHang = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtKhachHang = New LrSystemCore.ExButtonTextBox()
        Me.txtHtThToan = New LrSystemCore.ExTextComboBox()
        Me.fpnLineNgaySinh = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtpNgaySinh = New CommonComponents.DateTimePickerX(Me.components)
        Me.txtDiaChi = New System.Windows.Forms.TextBox()
        Me.fpnLineTenDV = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTenDV = New System.Windows.Forms.TextBox()
        Me.fpnLineMsThue = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtMaSoThue = New System.Windows.Forms.TextBox()
        Me.txtSoTaiKhoan = New System.Windows.Forms.TextBox()
        Me.fpnLineDiaChiDV = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtDiaChiDonVi = New System.Windows.Forms.TextBox()
        Me.fpnLineTkNo = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTkCo = New System.Windows.Forms.TextBox()
        Me.txtTkNo = New System.Windows.Forms.TextBox()
        Me.fpnLineLyDoTK = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtLyDoTK = New LrSystemCore.ExTextComboBox()
        Me.fpnLineGhiChu = New System.Windows.Forms.FlowLayoutPanel()
        Me.rtbGhiChu = New System.Windows.Forms.TextBox()
        Me.fpnPhieuThu = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtPhieuThu = New CommonComponents.ExButtonTextBox()
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.grgChiTiet = New LrSystemCore.GridGrouper(Me.components)
        Me.grgDsPhieu = New LrSystemCore.GridGrouper(Me.components)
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
        Me.grgChiTietGoi = New LrSystemCore.GridGrouper(Me.components)
        Me.pnlFooter.SuspendLayout()
        Me.pnlTimPhieu.SuspendLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fpnButons.SuspendLayout()
        CType(CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnLuu, System.Windows.Forms.Control).SuspendLayout()
        Me.pnlLine1Header.SuspendLayout()
        Me.pnlThongTin.SuspendLayout()
        Me.fpnView.SuspendLayout()
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcContent.Panel1.SuspendLayout()
        Me.spcContent.Panel2.SuspendLayout()
        Me.spcContent.SuspendLayout()
        Me.fpnTuNgayDenNgay.SuspendLayout()
        Me.pnlChiTiet.SuspendLayout()
        CType(Me.mtvChiTiet, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.mtpNhaThuoc, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsActions.SuspendLayout()
        Me.pnlLocTim.SuspendLayout()
        Me.fpnTim.SuspendLayout()
        Me.pnlLoaiPhieu.SuspendLayout()
        Me.fpnConditions.SuspendLayout()
        Me.fpnDkLine1.SuspendLayout()
        Me.fpnDkLine2.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        CType(Me.mtpThuChiKhac, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.dtgChiTietTcKhac, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.fpnPickup.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.mtpGoiThaiSan, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.dtgChiTietGoi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsActionsCtGoi.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.fpnTuNgayDenNgayTs.SuspendLayout()
        Me.FlowLayoutPanel4.SuspendLayout()
        Me.pnlDortalorPhieu.SuspendLayout()
        Me.cmsDortalorPhieu.SuspendLayout()
        Me.pnlSubLine.SuspendLayout()
        Me.fpnExBtnCpLeft.SuspendLayout()
        Me.fpnBottom.SuspendLayout()
        Me.pnlTien.SuspendLayout()
        Me.fnlInfo.SuspendLayout()
        Me.fpnLineSoPhieu.SuspendLayout()
        Me.fpnLineNgayLap.SuspendLayout()
        Me.fpnSTT.SuspendLayout()
        Me.fpnLineKhacHang.SuspendLayout()
        Me.fpnLineNgaySinh.SuspendLayout()
        Me.fpnLineTenDV.SuspendLayout()
        Me.fpnLineMsThue.SuspendLayout()
        Me.fpnLineDiaChiDV.SuspendLayout()
        Me.fpnLineTkNo.SuspendLayout()
        Me.fpnLineLyDoTK.SuspendLayout()
        Me.fpnLineGhiChu.SuspendLayout()
        Me.fpnPhieuThu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pnlTimPhieu)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 625)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 2
        '
        'pnlTimPhieu
        '
        Me.pnlTimPhieu.AutoSize = True
        Me.pnlTimPhieu.Controls.Add(Me.lblTimPhieu)
        Me.pnlTimPhieu.Controls.Add(Me.grsTimPhieu)
        Me.pnlTimPhieu.Controls.Add(Me.Label10)
        Me.pnlTimPhieu.Controls.Add(Me.btnTimPhieuBanLe)
        Me.pnlTimPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTimPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlTimPhieu.Name = "pnlTimPhieu"
        Me.pnlTimPhieu.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlTimPhieu.Size = New System.Drawing.Size(198, 36)
        Me.pnlTimPhieu.TabIndex = 498
        Me.pnlTimPhieu.WrapContents = False
        '
        'lblTimPhieu
        '
        Me.lblTimPhieu.AutoSize = True
        Me.lblTimPhieu.Location = New System.Drawing.Point(3, 9)
        Me.lblTimPhieu.Margin = New System.Windows.Forms.Padding(0, 9, 3, 0)
        Me.lblTimPhieu.Name = "lblTimPhieu"
        Me.lblTimPhieu.Size = New System.Drawing.Size(31, 16)
        Me.lblTimPhieu.TabIndex = 500
        Me.lblTimPhieu.Text = "Tì&m"
        '
        'grsTimPhieu
        '
        Me.grsTimPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimPhieu.DataGridView = Me.dtgDsPhieu
        Me.grsTimPhieu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimPhieu.Location = New System.Drawing.Point(40, 7)
        Me.grsTimPhieu.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.grsTimPhieu.Name = "grsTimPhieu"
        Me.grsTimPhieu.Size = New System.Drawing.Size(120, 22)
        Me.grsTimPhieu.TabIndex = 1
        Me.grsTimPhieu.WatermarkText = "Tìm phiếu..."
        '
        'dtgDsPhieu
        '
        Me.dtgDsPhieu.AllowUserToAddRows = False
        Me.dtgDsPhieu.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dtgDsPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dtgDsPhieu.ColumnHeadersHeight = 28
        Me.dtgDsPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsPhieu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcSoPhieu, Me.dtcKhachHang, Me.dtcNgayLap, Me.dtcSoHoaDon, Me.dtcMaKCBDs})
        Me.dtgDsPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsPhieu.EnableHeadersVisualStyles = False
        Me.dtgDsPhieu.Location = New System.Drawing.Point(0, 0)
        Me.dtgDsPhieu.Name = "dtgDsPhieu"
        Me.dtgDsPhieu.ReadOnly = True
        Me.dtgDsPhieu.RowHeadersWidth = 24
        Me.dtgDsPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsPhieu.Size = New System.Drawing.Size(250, 70)
        Me.dtgDsPhieu.TabIndex = 14
        '
        'dtcSoPhieu
        '
        Me.dtcSoPhieu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.MinimumWidth = 85
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = True
        Me.dtcSoPhieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dtcKhachHang
        '
        Me.dtcKhachHang.DataPropertyName = "khachhang"
        Me.dtcKhachHang.HeaderText = "Khách hàng"
        Me.dtcKhachHang.Name = "dtcKhachHang"
        Me.dtcKhachHang.ReadOnly = True
        '
        'dtcNgayLap
        '
        Me.dtcNgayLap.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle1.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle1
        Me.dtcNgayLap.FillWeight = 110.0!
        Me.dtcNgayLap.HeaderText = "Ngày lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = True
        Me.dtcNgayLap.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayLap.Width = 110
        '
        'dtcSoHoaDon
        '
        Me.dtcSoHoaDon.DataPropertyName = "sohoadon"
        Me.dtcSoHoaDon.HeaderText = "Số hóa đơn"
        Me.dtcSoHoaDon.Name = "dtcSoHoaDon"
        Me.dtcSoHoaDon.ReadOnly = True
        '
        'dtcMaKCBDs
        '
        Me.dtcMaKCBDs.DataPropertyName = "makcb"
        Me.dtcMaKCBDs.HeaderText = "Mã KCB"
        Me.dtcMaKCBDs.Name = "dtcMaKCBDs"
        Me.dtcMaKCBDs.ReadOnly = True
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(166, 11)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(1, 16)
        Me.Label10.TabIndex = 502
        '
        'btnTimPhieuBanLe
        '
        Me.btnTimPhieuBanLe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTimPhieuBanLe.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTimPhieuBanLe.FlatAppearance.BorderSize = 0
        Me.btnTimPhieuBanLe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTimPhieuBanLe.Image = Global.ThuChiKhac.My.Resources.Resources.Search
        Me.btnTimPhieuBanLe.Location = New System.Drawing.Point(170, 5)
        Me.btnTimPhieuBanLe.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnTimPhieuBanLe.Name = "btnTimPhieuBanLe"
        Me.btnTimPhieuBanLe.Size = New System.Drawing.Size(25, 25)
        Me.btnTimPhieuBanLe.TabIndex = 501
        Me.ToolTip.SetToolTip(Me.btnTimPhieuBanLe, "Tìm phiếu thu từ số phiếu bán lẻ")
        Me.btnTimPhieuBanLe.UseVisualStyleBackColor = True
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInPhieu)
        Me.fpnButons.Controls.Add(Me.btnGuiDuyetHuy)
        Me.fpnButons.Controls.Add(Me.btnLuu)
        Me.fpnButons.Controls.Add(Me.btnXoa)
        Me.fpnButons.Controls.Add(Me.btnSua)
        Me.fpnButons.Controls.Add(Me.btnThem)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(505, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(759, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = Global.ThuChiKhac.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(651, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.Text = "Thoát (&Esc)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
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
        '
        'btnInPhieu.chkInLuon
        '
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        '
        'btnInPhieu.ExPanel
        '
        CType(CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        CType(CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(0, 0)
        CType(CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        CType(CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(375, 250)
        CType(CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ExPanel, System.Windows.Forms.Control).TabIndex = 0
        '
        'btnInPhieu.FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(149, 0)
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
        Me.btnInPhieu.Image = CType(resources.GetObject("btnInPhieu.Image"), System.Drawing.Image)
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "btnInPhieu"
        Me.btnInPhieu.KeyMIni = ""
        '
        'btnInPhieu.LinkLeGiay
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
        'btnInPhieu.LinkLichSu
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
        'btnInPhieu.LinkThietLap
        '
        Me.btnInPhieu.LinkThietLap.AutoSize = True
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = True
        Me.btnInPhieu.LinkThietLap.Text = "TL"
        Me.btnInPhieu.Location = New System.Drawing.Point(543, 3)
        Me.btnInPhieu.LuuLanInGiay = True
        Me.btnInPhieu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnInPhieu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.Name = "btnInPhieu"
        '
        'btnInPhieu.PanelFooter
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(375, 28)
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
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'btnInPhieu.PanelRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ShowPopupDirection = LrSystemCore.ShowPopupDirections.Down
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 4
        Me.btnInPhieu.Text = "&In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhieu, "In phiếu (F9 hoặc Control + P)")
        '
        'btnGuiDuyetHuy
        '
        Me.btnGuiDuyetHuy.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnGuiDuyetHuy.Image = Global.ThuChiKhac.My.Resources.Resources.Submit
        Me.btnGuiDuyetHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuiDuyetHuy.Location = New System.Drawing.Point(435, 3)
        Me.btnGuiDuyetHuy.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnGuiDuyetHuy.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnGuiDuyetHuy.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnGuiDuyetHuy.Name = "btnGuiDuyetHuy"
        Me.btnGuiDuyetHuy.Size = New System.Drawing.Size(105, 30)
        Me.btnGuiDuyetHuy.SplitButtonVisible = False
        Me.btnGuiDuyetHuy.SplitImage = CType(resources.GetObject("btnGuiDuyetHuy.SplitImage"), System.Drawing.Image)
        Me.btnGuiDuyetHuy.TabIndex = 12
        Me.btnGuiDuyetHuy.Text = "Gửi D. Hủy"
        Me.btnGuiDuyetHuy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnGuiDuyetHuy, "Gửi duyệt hủy")
        Me.btnGuiDuyetHuy.UseVisualStyleBackColor = True
        '
        'btnLuu.ExPanel
        '
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkTuDongXuatHD)
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkTuDongIn)
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkMacDinh)
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).Controls.Add(Me.chkTdTachPhieu)
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLuu.ExPanel.Location = New System.Drawing.Point(832, 502)
        Me.btnLuu.ExPanel.Name = "ExPanel"
        Me.btnLuu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnLuu.ExPanel.Size = New System.Drawing.Size(319, 126)
        Me.btnLuu.ExPanel.TabIndex = 0
        Me.btnLuu.ExPanelSize = New System.Drawing.Size(319, 126)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.Image = Global.ThuChiKhac.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(327, 3)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLuu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnLuu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.PopupOwnerToolTip = Me.ToolTip
        Me.btnLuu.Size = New System.Drawing.Size(105, 30)
        Me.btnLuu.SplitImage = CType(resources.GetObject("btnLuu.SplitImage"), System.Drawing.Image)
        Me.btnLuu.TabIndex = 3
        Me.btnLuu.Text = "      &Lưu (F2)"
        Me.ToolTip.SetToolTip(Me.btnLuu, "Lưu phiếu (F2 hoặc Control + S)")
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'chkTuDongXuatHD
        '
        Me.chkTuDongXuatHD.AutoSize = True
        Me.chkTuDongXuatHD.Location = New System.Drawing.Point(6, 31)
        Me.chkTuDongXuatHD.Name = "chkTuDongXuatHD"
        Me.chkTuDongXuatHD.Size = New System.Drawing.Size(285, 20)
        Me.chkTuDongXuatHD.TabIndex = 1
        Me.chkTuDongXuatHD.Text = "Tự động &xuất hóa đơn thuế sau khi lưu phiếu"
        Me.chkTuDongXuatHD.UseVisualStyleBackColor = True
        '
        'chkTuDongIn
        '
        Me.chkTuDongIn.AutoSize = True
        Me.chkTuDongIn.Location = New System.Drawing.Point(6, 5)
        Me.chkTuDongIn.Name = "chkTuDongIn"
        Me.chkTuDongIn.Size = New System.Drawing.Size(191, 20)
        Me.chkTuDongIn.TabIndex = 0
        Me.chkTuDongIn.Text = "Tự động &in sau khi lưu phiếu"
        Me.chkTuDongIn.UseVisualStyleBackColor = True
        '
        'chkMacDinh
        '
        Me.chkMacDinh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMacDinh.AutoSize = True
        Me.chkMacDinh.Location = New System.Drawing.Point(234, 102)
        Me.chkMacDinh.Name = "chkMacDinh"
        Me.chkMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.chkMacDinh.TabIndex = 2
        Me.chkMacDinh.Text = "Mặc định"
        Me.chkMacDinh.UseVisualStyleBackColor = True
        '
        'chkTdTachPhieu
        '
        Me.chkTdTachPhieu.AutoSize = True
        Me.chkTdTachPhieu.Location = New System.Drawing.Point(6, 57)
        Me.chkTdTachPhieu.Name = "chkTdTachPhieu"
        Me.chkTdTachPhieu.Size = New System.Drawing.Size(181, 20)
        Me.chkTdTachPhieu.TabIndex = 2
        Me.chkTdTachPhieu.Text = "Tự động tách phiếu khi lưu"
        Me.ToolTip.SetToolTip(Me.chkTdTachPhieu, "Tự động tách ra các phiếu khác nhau theo thiết lập trong danh mục")
        Me.chkTdTachPhieu.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'rbbLapPhieu
        '
        Me.rbbLapPhieu.AutoSize = True
        Me.rbbLapPhieu.Checked = True
        Me.rbbLapPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbLapPhieu.Location = New System.Drawing.Point(7, 5)
        Me.rbbLapPhieu.Name = "rbbLapPhieu"
        Me.rbbLapPhieu.Size = New System.Drawing.Size(94, 20)
        Me.rbbLapPhieu.TabIndex = 3
        Me.rbbLapPhieu.TabStop = True
        Me.rbbLapPhieu.Text = "&Lập phiếu"
        Me.ToolTip.SetToolTip(Me.rbbLapPhieu, "Lập phiếu thu")
        Me.rbbLapPhieu.UseVisualStyleBackColor = True
        '
        'rbbXemPhieu
        '
        Me.rbbXemPhieu.AutoSize = True
        Me.rbbXemPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbXemPhieu.Location = New System.Drawing.Point(107, 5)
        Me.rbbXemPhieu.Name = "rbbXemPhieu"
        Me.rbbXemPhieu.Size = New System.Drawing.Size(98, 20)
        Me.rbbXemPhieu.TabIndex = 4
        Me.rbbXemPhieu.Text = "&Xem phiếu"
        Me.ToolTip.SetToolTip(Me.rbbXemPhieu, "Xem phiếu đã thu của bệnh nhân")
        Me.rbbXemPhieu.UseVisualStyleBackColor = True
        '
        'rbbXemCpChuaThu
        '
        Me.rbbXemCpChuaThu.AutoSize = True
        Me.rbbXemCpChuaThu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbXemCpChuaThu.Location = New System.Drawing.Point(211, 5)
        Me.rbbXemCpChuaThu.Name = "rbbXemCpChuaThu"
        Me.rbbXemCpChuaThu.Size = New System.Drawing.Size(126, 20)
        Me.rbbXemCpChuaThu.TabIndex = 5
        Me.rbbXemCpChuaThu.Text = "Phiếu &chưa thu"
        Me.ToolTip.SetToolTip(Me.rbbXemCpChuaThu, "Xem chi phí chưa thu tiền của bệnh nhân")
        Me.rbbXemCpChuaThu.UseVisualStyleBackColor = True
        '
        'lblTongPhieu
        '
        Me.lblTongPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongPhieu.AutoSize = True
        Me.lblTongPhieu.Location = New System.Drawing.Point(267, 6)
        Me.lblTongPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblTongPhieu.Name = "lblTongPhieu"
        Me.lblTongPhieu.Size = New System.Drawing.Size(76, 16)
        Me.lblTongPhieu.TabIndex = 0
        Me.lblTongPhieu.Text = "Tổng phiếu"
        Me.ToolTip.SetToolTip(Me.lblTongPhieu, "Tổng số phiếu thu của nhân viên trong ngày")
        '
        'Label9
        '
        Me.Label9.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(3, 6)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 6, 14, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 0
        Me.Label9.Text = "Nhân viên"
        Me.ToolTip.SetToolTip(Me.Label9, "Nhân viên đăng nhập")
        '
        'lblSoPhieu
        '
        Me.lblSoPhieu.Location = New System.Drawing.Point(3, 5)
        Me.lblSoPhieu.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(69, 16)
        Me.lblSoPhieu.TabIndex = 0
        Me.lblSoPhieu.Text = "&Số phiếu"
        Me.ToolTip.SetToolTip(Me.lblSoPhieu, "Số phiếu thu")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(3, 5)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(68, 16)
        Me.Label12.TabIndex = 0
        Me.Label12.Text = "Ngà&y lập"
        Me.ToolTip.SetToolTip(Me.Label12, "Ngày lập phiếu")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(3, 5)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(69, 16)
        Me.Label20.TabIndex = 501
        Me.Label20.Text = "&Lý do T.K"
        Me.ToolTip.SetToolTip(Me.Label20, "Lý do thống kê")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(3, 5)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(69, 16)
        Me.Label21.TabIndex = 506
        Me.Label21.Text = "&Ghi chú"
        Me.ToolTip.SetToolTip(Me.Label21, "Nội dung ghi chú")
        '
        'lblTkNo
        '
        Me.lblTkNo.Location = New System.Drawing.Point(3, 5)
        Me.lblTkNo.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTkNo.Name = "lblTkNo"
        Me.lblTkNo.Size = New System.Drawing.Size(69, 16)
        Me.lblTkNo.TabIndex = 0
        Me.lblTkNo.Text = "T.K nợ"
        Me.ToolTip.SetToolTip(Me.lblTkNo, "Tài khoản nợ")
        '
        'lblTkCo
        '
        Me.lblTkCo.Location = New System.Drawing.Point(261, 5)
        Me.lblTkCo.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTkCo.Name = "lblTkCo"
        Me.lblTkCo.Size = New System.Drawing.Size(79, 16)
        Me.lblTkCo.TabIndex = 2
        Me.lblTkCo.Text = "T.K &có"
        Me.ToolTip.SetToolTip(Me.lblTkCo, "Tài khoản có")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 16)
        Me.Label3.TabIndex = 13
        Me.Label3.Text = "Tên ĐV"
        Me.ToolTip.SetToolTip(Me.Label3, "Tên đơn vị của bệnh nhân")
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(3, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(68, 16)
        Me.Label6.TabIndex = 15
        Me.Label6.Text = "MS Thuế"
        Me.ToolTip.SetToolTip(Me.Label6, "Mã số thuế của bệnh nhân")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(188, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub

End Class
