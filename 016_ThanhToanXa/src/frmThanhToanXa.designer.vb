Partial Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThanhToanXa))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.pnlTimPhieu = New System.Windows.Forms.FlowLayoutPanel
        Me.lblTimPhieu = New System.Windows.Forms.Label
        Me.grsTimPhieu = New LrSystemCore.GridSearch
        Me.dtgDsPhieu = New System.Windows.Forms.DataGridView
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTuyenDuoiDs = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDaThanhToan = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel
        Me.btnThoat = New System.Windows.Forms.Button
        Me.btnInPhieu = New LrHelperCore.BtnPrint
        Me.btnRefresh = New System.Windows.Forms.Button
        Me.btnThanhToan = New System.Windows.Forms.Button
        Me.btnLuu = New LrSystemCore.ExPanelSplitButton
        Me.btnXoa = New System.Windows.Forms.Button
        Me.btnSua = New System.Windows.Forms.Button
        Me.btnThem = New System.Windows.Forms.Button
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.rbbLapPhieu = New System.Windows.Forms.RadioButton
        Me.rbbXemPhieu = New System.Windows.Forms.RadioButton
        Me.rbbXemTongHop = New System.Windows.Forms.RadioButton
        Me.btnXoaDong = New System.Windows.Forms.Button
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTamThu = New System.Windows.Forms.Label
        Me.lblAiLam = New System.Windows.Forms.LinkLabel
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.lblSoPhieu = New System.Windows.Forms.Label
        Me.txtSoPhieu = New LrSystemCore.ExTextComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.lblAiLamTh = New System.Windows.Forms.LinkLabel
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.pnlLine1Header = New System.Windows.Forms.Panel
        Me.fpnView = New System.Windows.Forms.FlowLayoutPanel
        Me.mtvContent = New LrSystemCore.MultiView
        Me.mtpThaoTacPhieu = New LrSystemCore.MultiPanePage
        Me.spcContent = New System.Windows.Forms.SplitContainer
        Me.fpnTuNgayDenNgay = New System.Windows.Forms.FlowLayoutPanel
        Me.lblTuNgay = New System.Windows.Forms.Label
        Me.uctTuNgay = New LrSystemCore.uc_NgayGio
        Me.lblDenNgay = New System.Windows.Forms.Label
        Me.uctDenNgay = New LrSystemCore.uc_NgayGio
        Me.dtgLuoiTienIch = New System.Windows.Forms.DataGridView
        Me.dtcMaViewTi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTenHHTi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonViTinhTi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonGiaTi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcHamLuong = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcLoSX = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcHanSD = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTonKho = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtgChiTiet = New System.Windows.Forms.DataGridView
        Me.dtcMaHH = New LrSystemCore.DataGridViewExTextComboBoxColumn
        Me.dtcTenHH = New LrSystemCore.DataGridViewExTextComboBoxColumn
        Me.dtcKhoan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonViTinh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoLuong = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonGia = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTyLe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcThanhTien = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienBH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienBN = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcGhiChu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlCacLoaiTien = New System.Windows.Forms.Panel
        Me.txtTienBNPhaiNop = New System.Windows.Forms.TextBox
        Me.txtTongChiPhi = New System.Windows.Forms.TextBox
        Me.txtTienBHPt = New System.Windows.Forms.TextBox
        Me.txtTienBH100 = New System.Windows.Forms.TextBox
        Me.txtTienBNPt = New System.Windows.Forms.TextBox
        Me.txtTienBN100 = New System.Windows.Forms.TextBox
        Me.txtTienTru = New System.Windows.Forms.TextBox
        Me.pnlLocTim = New System.Windows.Forms.Panel
        Me.fpnSoPhieu = New System.Windows.Forms.FlowLayoutPanel
        Me.grsTimChiTiet = New LrSystemCore.GridSearch
        Me.lblTimChiPhi = New System.Windows.Forms.Label
        Me.lblChiTietPhieu = New System.Windows.Forms.Label
        Me.pnlDortalorPhieu = New System.Windows.Forms.Panel
        Me.txtSoLuot = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label36 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtNhomThe = New LrSystemCore.ExTextComboBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtMaQuyenLoi = New LrSystemCore.ExTextComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMaThe = New LrSystemCore.ExTextComboBox
        Me.txtDangDieuTri = New LrSystemCore.ExTextComboBox
        Me.txtDoiTuong = New LrSystemCore.ExTextComboBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtNguoiThanhToan = New LrSystemCore.ExTextComboBox
        Me.txtNoiDangKy = New LrSystemCore.ExTextComboBox
        Me.txtNoiCap = New LrSystemCore.ExTextComboBox
        Me.txtTuyenDangKy = New LrSystemCore.ExTextComboBox
        Me.txtTuyenDuoi = New LrSystemCore.ExTextComboBox
        Me.uctNgayTT = New LrSystemCore.uc_NgayGio
        Me.Label3 = New System.Windows.Forms.Label
        Me.uctNgayLap = New LrSystemCore.uc_NgayGio
        Me.Label16 = New System.Windows.Forms.Label
        Me.mtpXemTongHop = New LrSystemCore.MultiPanePage
        Me.dtgTongHop = New System.Windows.Forms.DataGridView
        Me.dtcTuyenDuoi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNhomThe = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoPhieuTH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcKhoanTH = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcMaHHTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTenHHTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTenKhoan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonViTinhTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoLuongTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcDonGiaTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTyLeTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcThanhTienTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienBHTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcTienBNTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcGhiChuTh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlCacLoaiTienTh = New System.Windows.Forms.Panel
        Me.txtTienBNNopTh = New System.Windows.Forms.TextBox
        Me.txtTongChiPhiTh = New System.Windows.Forms.TextBox
        Me.txtTienBHptTh = New System.Windows.Forms.TextBox
        Me.txtTienBH100Th = New System.Windows.Forms.TextBox
        Me.txtTienBNptTh = New System.Windows.Forms.TextBox
        Me.txtTienBN100Th = New System.Windows.Forms.TextBox
        Me.txtTienTruTh = New System.Windows.Forms.TextBox
        Me.pnlLine2Header = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel
        Me.grsTimKiem = New LrSystemCore.GridSearch
        Me.Label20 = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.mtsTuyenDangKy = New LrSystemCore.MultiSelect
        Me.mtsMaQuyenLoi = New LrSystemCore.MultiSelect
        Me.mtsNoiDKKCB = New LrSystemCore.MultiSelect
        Me.mtsDangDieuTri = New LrSystemCore.MultiSelect
        Me.mtsNhomThe = New LrSystemCore.MultiSelect
        Me.mtsMaThe = New LrSystemCore.MultiSelect
        Me.mtsNoiCapThe = New LrSystemCore.MultiSelect
        Me.mtsDoiTuong = New LrSystemCore.MultiSelect
        Me.Label38 = New System.Windows.Forms.Label
        Me.mtsTuyenDuoi = New LrSystemCore.MultiSelect
        Me.Label37 = New System.Windows.Forms.Label
        Me.uctNgayLapDen = New LrSystemCore.uc_NgayGio
        Me.uctNgayLapTu = New LrSystemCore.uc_NgayGio
        Me.grgDsPhieu = New LrSystemCore.GridGrouper(Me.components)
        Me.grgChiTiet = New LrSystemCore.GridGrouper(Me.components)
        Me.grgTongHop = New LrSystemCore.GridGrouper(Me.components)
        Me.pnlFooter.SuspendLayout()
        Me.pnlTimPhieu.SuspendLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fpnButons.SuspendLayout()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.btnLuu.SuspendLayout()
        Me.pnlLine1Header.SuspendLayout()
        Me.fpnView.SuspendLayout()
        Me.mtvContent.SuspendLayout()
        Me.mtpThaoTacPhieu.SuspendLayout()
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcContent.Panel1.SuspendLayout()
        Me.spcContent.Panel2.SuspendLayout()
        Me.spcContent.SuspendLayout()
        Me.fpnTuNgayDenNgay.SuspendLayout()
        CType(Me.dtgLuoiTienIch, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCacLoaiTien.SuspendLayout()
        Me.pnlLocTim.SuspendLayout()
        Me.fpnSoPhieu.SuspendLayout()
        Me.pnlDortalorPhieu.SuspendLayout()
        Me.mtpXemTongHop.SuspendLayout()
        CType(Me.dtgTongHop, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCacLoaiTienTh.SuspendLayout()
        Me.pnlLine2Header.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pnlTimPhieu)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 646)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 1
        '
        'pnlTimPhieu
        '
        Me.pnlTimPhieu.AutoSize = True
        Me.pnlTimPhieu.Controls.Add(Me.lblTimPhieu)
        Me.pnlTimPhieu.Controls.Add(Me.grsTimPhieu)
        Me.pnlTimPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTimPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlTimPhieu.Name = "pnlTimPhieu"
        Me.pnlTimPhieu.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlTimPhieu.Size = New System.Drawing.Size(163, 36)
        Me.pnlTimPhieu.TabIndex = 499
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
        Me.grsTimPhieu.Margin = New System.Windows.Forms.Padding(3, 7, 0, 3)
        Me.grsTimPhieu.Name = "grsTimPhieu"
        Me.grsTimPhieu.Size = New System.Drawing.Size(120, 22)
        Me.grsTimPhieu.TabIndex = 1
        Me.grsTimPhieu.WatermarkText = "Tìm phiếu..."
        '
        'dtgDsPhieu
        '
        Me.dtgDsPhieu.AllowUserToAddRows = False
        Me.dtgDsPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgDsPhieu.ColumnHeadersHeight = 28
        Me.dtgDsPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsPhieu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcSoPhieu, Me.dtcNgayLap, Me.dtcTuyenDuoiDs, Me.dtcDaThanhToan})
        Me.dtgDsPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsPhieu.EnableHeadersVisualStyles = False
        Me.dtgDsPhieu.Location = New System.Drawing.Point(0, 0)
        Me.dtgDsPhieu.Name = "dtgDsPhieu"
        Me.dtgDsPhieu.ReadOnly = True
        Me.dtgDsPhieu.RowHeadersWidth = 24
        Me.dtgDsPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsPhieu.Size = New System.Drawing.Size(265, 586)
        Me.dtgDsPhieu.TabIndex = 15
        '
        'dtcSoPhieu
        '
        Me.dtcSoPhieu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.MinimumWidth = 100
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = True
        Me.dtcSoPhieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dtcNgayLap
        '
        Me.dtcNgayLap.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle2.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtcNgayLap.FillWeight = 110.0!
        Me.dtcNgayLap.HeaderText = "Ngày lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = True
        Me.dtcNgayLap.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayLap.Width = 110
        '
        'dtcTuyenDuoiDs
        '
        Me.dtcTuyenDuoiDs.DataPropertyName = "tuyenduoi"
        Me.dtcTuyenDuoiDs.HeaderText = "Tuyến dưới"
        Me.dtcTuyenDuoiDs.Name = "dtcTuyenDuoiDs"
        Me.dtcTuyenDuoiDs.ReadOnly = True
        '
        'dtcDaThanhToan
        '
        Me.dtcDaThanhToan.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcDaThanhToan.DataPropertyName = "datt"
        Me.dtcDaThanhToan.FillWeight = 35.0!
        Me.dtcDaThanhToan.HeaderText = "TT"
        Me.dtcDaThanhToan.Name = "dtcDaThanhToan"
        Me.dtcDaThanhToan.ReadOnly = True
        Me.dtcDaThanhToan.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaThanhToan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcDaThanhToan.ToolTipText = "Đã thanh toán"
        Me.dtcDaThanhToan.Width = 35
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInPhieu)
        Me.fpnButons.Controls.Add(Me.btnRefresh)
        Me.fpnButons.Controls.Add(Me.btnThanhToan)
        Me.fpnButons.Controls.Add(Me.btnLuu)
        Me.fpnButons.Controls.Add(Me.btnXoa)
        Me.fpnButons.Controls.Add(Me.btnSua)
        Me.fpnButons.Controls.Add(Me.btnThem)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(389, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(875, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(767, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 7
        Me.btnThoat.Text = "      Thoát (&Esc)"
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
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 0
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
        '
        'btnInPhieu
        '
        Me.btnInPhieu.Image = CType(resources.GetObject("btnInPhieu.Image"), System.Drawing.Image)
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InPhieuXa"
        Me.btnInPhieu.KeyMIni = ""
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
        Me.btnInPhieu.Location = New System.Drawing.Point(659, 3)
        Me.btnInPhieu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnInPhieu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.Name = "btnInPhieu"
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.btnInPhieu.PanelFooter.TabIndex = 0
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInPhieu.PanelHeader.TabIndex = 0
        Me.btnInPhieu.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieu.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelLeft.TabIndex = 0
        Me.btnInPhieu.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieu.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieu.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BotLeft
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 6
        Me.btnInPhieu.Text = "&In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhieu, "In phiếu (F9 hoặc Control + P)")
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(546, 3)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnRefresh.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnRefresh.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(110, 30)
        Me.btnRefresh.TabIndex = 5
        Me.btnRefresh.Text = "      &Refresh (F5)"
        Me.ToolTip.SetToolTip(Me.btnRefresh, "Refresh (F5)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nạp lại dữ liệu trên cửa sổ.")
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'btnThanhToan
        '
        Me.btnThanhToan.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThanhToan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThanhToan.Image = My.Resources.Resources.ThanhToan
        Me.btnThanhToan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThanhToan.Location = New System.Drawing.Point(435, 3)
        Me.btnThanhToan.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThanhToan.MaximumSize = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.MinimumSize = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.Name = "btnThanhToan"
        Me.btnThanhToan.Size = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.TabIndex = 4
        Me.btnThanhToan.Text = "      &Thanh toán"
        Me.ToolTip.SetToolTip(Me.btnThanhToan, "Thanh toán (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đánh dấu phiếu đã thanh toán")
        Me.btnThanhToan.UseVisualStyleBackColor = True
        '
        'btnLuu.ExPanel
        '
        Me.btnLuu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnLuu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLuu.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnLuu.ExPanel.Name = "ExPanel"
        Me.btnLuu.ExPanel.Size = New System.Drawing.Size(300, 250)
        Me.btnLuu.ExPanel.TabIndex = 0
        Me.btnLuu.ExPanelSize = New System.Drawing.Size(300, 250)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.Image = My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(327, 3)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLuu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnLuu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.Size = New System.Drawing.Size(105, 30)
        Me.btnLuu.SplitImage = CType(resources.GetObject("btnLuu.SplitImage"), System.Drawing.Image)
        Me.btnLuu.TabIndex = 3
        Me.btnLuu.Text = "      &Lưu (F2)"
        Me.ToolTip.SetToolTip(Me.btnLuu, "Lưu phiếu (F2 hoặc Control + S)")
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(219, 3)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnXoa.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnXoa.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(105, 30)
        Me.btnXoa.TabIndex = 2
        Me.btnXoa.Text = "      &Xóa (F8)"
        Me.ToolTip.SetToolTip(Me.btnXoa, "Xóa phiếu (F8 hoặc Control + Delete)")
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(111, 3)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnSua.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnSua.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(105, 30)
        Me.btnSua.TabIndex = 1
        Me.btnSua.Text = "      &Sửa (F4)"
        Me.ToolTip.SetToolTip(Me.btnSua, "Sửa phiếu (F4 hoặc Control + M)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sửa phiếu thu của bện" & _
                        "h nhân.")
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'btnThem
        '
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(3, 3)
        Me.btnThem.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThem.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(105, 30)
        Me.btnThem.TabIndex = 0
        Me.btnThem.Text = "      &Thêm (F3)"
        Me.ToolTip.SetToolTip(Me.btnThem, "Thêm phiếu (F3 hoặc Control + N)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thêm phiếu thu mới c" & _
                        "ho bệnh nhân.")
        Me.btnThem.UseVisualStyleBackColor = True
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
        'rbbXemTongHop
        '
        Me.rbbXemTongHop.AutoSize = True
        Me.rbbXemTongHop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbXemTongHop.Location = New System.Drawing.Point(211, 5)
        Me.rbbXemTongHop.Name = "rbbXemTongHop"
        Me.rbbXemTongHop.Size = New System.Drawing.Size(120, 20)
        Me.rbbXemTongHop.TabIndex = 6
        Me.rbbXemTongHop.Text = "Xem tổng &hợp"
        Me.ToolTip.SetToolTip(Me.rbbXemTongHop, "Xem chi phí chưa thu tiền của bệnh nhân")
        Me.rbbXemTongHop.UseVisualStyleBackColor = True
        '
        'btnXoaDong
        '
        Me.btnXoaDong.BackColor = System.Drawing.Color.Transparent
        Me.btnXoaDong.FlatAppearance.BorderSize = 0
        Me.btnXoaDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoaDong.Image = My.Resources.Resources.Xoa
        Me.btnXoaDong.Location = New System.Drawing.Point(260, 178)
        Me.btnXoaDong.Name = "btnXoaDong"
        Me.btnXoaDong.Size = New System.Drawing.Size(22, 22)
        Me.btnXoaDong.TabIndex = 21
        Me.btnXoaDong.TabStop = False
        Me.ToolTip.SetToolTip(Me.btnXoaDong, "Xóa dòng hiện tại (F7)")
        Me.btnXoaDong.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label14.Location = New System.Drawing.Point(799, 37)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 17)
        Me.Label14.TabIndex = 2
        Me.Label14.Text = "BN phải nộp"
        Me.ToolTip.SetToolTip(Me.Label14, "Tổng tiền bệnh nhân phải nộp")
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.Location = New System.Drawing.Point(799, 9)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 17)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "Tổng chi phí"
        Me.ToolTip.SetToolTip(Me.Label11, "Tổng chi phí")
        '
        'Label13
        '
        Me.Label13.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label13.Location = New System.Drawing.Point(621, 37)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 17)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "BH TT%"
        Me.ToolTip.SetToolTip(Me.Label13, "Tổng tiền BHYT cùng chi trả")
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(621, 9)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 17)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "BH100%"
        Me.ToolTip.SetToolTip(Me.Label2, "Tổng tiền BHYT thanh toán 100%")
        '
        'Label12
        '
        Me.Label12.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label12.Location = New System.Drawing.Point(435, 37)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(70, 17)
        Me.Label12.TabIndex = 2
        Me.Label12.Text = "BN TT%"
        Me.ToolTip.SetToolTip(Me.Label12, "Tổng tiền bệnh nhân cùng chi trả")
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(435, 9)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(70, 17)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "BN100%"
        Me.ToolTip.SetToolTip(Me.Label1, "Tổng tiền bệnh nhân trả 100%")
        '
        'lblTamThu
        '
        Me.lblTamThu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTamThu.Location = New System.Drawing.Point(253, 9)
        Me.lblTamThu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTamThu.Name = "lblTamThu"
        Me.lblTamThu.Size = New System.Drawing.Size(70, 17)
        Me.lblTamThu.TabIndex = 2
        Me.lblTamThu.Text = "Tiền trừ"
        Me.ToolTip.SetToolTip(Me.lblTamThu, "Tổng tiền tạm thu")
        '
        'lblAiLam
        '
        Me.lblAiLam.AutoSize = True
        Me.lblAiLam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAiLam.Location = New System.Drawing.Point(161, 8)
        Me.lblAiLam.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblAiLam.Size = New System.Drawing.Size(55, 16)
        Me.lblAiLam.TabIndex = 4
        Me.lblAiLam.TabStop = True
        Me.lblAiLam.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.lblAiLam, "Xem thông tin liên quan đến người lập phiếu." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bấm chọn " & _
                        "vào một dòng chi tiết trên phiếu sau đó bấm vào đây để xem.")
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(439, 65)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(78, 16)
        Me.Label10.TabIndex = 16
        Me.Label10.Text = "Nơi ĐK KCB"
        Me.ToolTip.SetToolTip(Me.Label10, "Nơi đăng ký khám chữa bệnh ban đầu")
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(439, 93)
        Me.Label34.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(78, 16)
        Me.Label34.TabIndex = 22
        Me.Label34.Text = "Số lượt KCB"
        Me.ToolTip.SetToolTip(Me.Label34, "Số lượt khám chữa bệnh của bệnh nhân")
        '
        'lblSoPhieu
        '
        Me.lblSoPhieu.AutoSize = True
        Me.lblSoPhieu.Location = New System.Drawing.Point(4, 9)
        Me.lblSoPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(61, 16)
        Me.lblSoPhieu.TabIndex = 0
        Me.lblSoPhieu.Text = "Số &phiếu"
        Me.ToolTip.SetToolTip(Me.lblSoPhieu, "Số phiếu")
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.AccessibleName = "sophieu"
        Me.txtSoPhieu.AutoFitDropDownWidth = False
        Me.txtSoPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoPhieu.DisplayMember = "sophieu"
        Me.txtSoPhieu.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.AutoSuggest
        Me.txtSoPhieu.DropDownWidth = 185
        Me.txtSoPhieu.ForeColor = System.Drawing.Color.Red
        Me.txtSoPhieu.Image = CType(resources.GetObject("txtSoPhieu.Image"), System.Drawing.Image)
        Me.txtSoPhieu.Location = New System.Drawing.Point(101, 6)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(111, 22)
        Me.txtSoPhieu.TabIndex = 1
        Me.txtSoPhieu.Text = "XA19000003"
        Me.ToolTip.SetToolTip(Me.txtSoPhieu, "Chọn phiếu để xem.")
        Me.txtSoPhieu.ValueMember = "mathanhtoan"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 121)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(91, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Người T.Toán"
        Me.ToolTip.SetToolTip(Me.Label5, "Người thanh toán")
        '
        'Label27
        '
        Me.Label27.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label27.Location = New System.Drawing.Point(1068, 37)
        Me.Label27.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(85, 17)
        Me.Label27.TabIndex = 2
        Me.Label27.Text = "BN phải nộp"
        Me.ToolTip.SetToolTip(Me.Label27, "Tổng tiền bệnh nhân phải nộp")
        '
        'Label28
        '
        Me.Label28.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label28.Location = New System.Drawing.Point(1068, 9)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(85, 17)
        Me.Label28.TabIndex = 2
        Me.Label28.Text = "Tổng chi phí"
        Me.ToolTip.SetToolTip(Me.Label28, "Tổng chi phí")
        '
        'Label29
        '
        Me.Label29.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label29.Location = New System.Drawing.Point(890, 37)
        Me.Label29.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(70, 17)
        Me.Label29.TabIndex = 2
        Me.Label29.Text = "BH TT%"
        Me.ToolTip.SetToolTip(Me.Label29, "Tổng tiền BHYT cùng chi trả")
        '
        'Label30
        '
        Me.Label30.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label30.Location = New System.Drawing.Point(890, 9)
        Me.Label30.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(70, 17)
        Me.Label30.TabIndex = 2
        Me.Label30.Text = "BH100%"
        Me.ToolTip.SetToolTip(Me.Label30, "Tổng tiền BHYT thanh toán 100%")
        '
        'Label31
        '
        Me.Label31.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label31.Location = New System.Drawing.Point(704, 37)
        Me.Label31.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(70, 17)
        Me.Label31.TabIndex = 2
        Me.Label31.Text = "BN TT%"
        Me.ToolTip.SetToolTip(Me.Label31, "Tổng tiền bệnh nhân cùng chi trả")
        '
        'Label32
        '
        Me.Label32.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label32.Location = New System.Drawing.Point(704, 9)
        Me.Label32.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(70, 17)
        Me.Label32.TabIndex = 2
        Me.Label32.Text = "BN100%"
        Me.ToolTip.SetToolTip(Me.Label32, "Tổng tiền bệnh nhân trả 100%")
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.Location = New System.Drawing.Point(522, 9)
        Me.Label33.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(70, 17)
        Me.Label33.TabIndex = 2
        Me.Label33.Text = "Tiền trừ"
        Me.ToolTip.SetToolTip(Me.Label33, "Tổng tiền tạm thu")
        '
        'lblAiLamTh
        '
        Me.lblAiLamTh.AutoSize = True
        Me.lblAiLamTh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAiLamTh.Location = New System.Drawing.Point(161, 6)
        Me.lblAiLamTh.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.lblAiLamTh.Name = "lblAiLamTh"
        Me.lblAiLamTh.Padding = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.lblAiLamTh.Size = New System.Drawing.Size(55, 16)
        Me.lblAiLamTh.TabIndex = 4
        Me.lblAiLamTh.TabStop = True
        Me.lblAiLamTh.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.lblAiLamTh, "Xem thông tin liên quan đến người lập phiếu." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bấm chọn " & _
                        "vào một dòng chi tiết trên phiếu sau đó bấm vào đây để xem.")
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(638, 33)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(66, 16)
        Me.Label23.TabIndex = 2
        Me.Label23.Text = "Tuyến ĐK"
        Me.ToolTip.SetToolTip(Me.Label23, "Tuyến đăng ký")
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(3, 117)
        Me.Label26.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(78, 16)
        Me.Label26.TabIndex = 2
        Me.Label26.Text = "Nơi ĐK KCB"
        Me.ToolTip.SetToolTip(Me.Label26, "Nơi đăng ký khám chữa bệnh ban đầu")
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(320, 59)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(83, 16)
        Me.Label22.TabIndex = 2
        Me.Label22.Text = "Dạng điều trị"
        Me.ToolTip.SetToolTip(Me.Label22, "Dạng điều trị")
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(638, 59)
        Me.Label24.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(65, 16)
        Me.Label24.TabIndex = 2
        Me.Label24.Text = "Nhóm thẻ"
        Me.ToolTip.SetToolTip(Me.Label24, "Nhóm thẻ")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(638, 87)
        Me.Label25.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(76, 16)
        Me.Label25.TabIndex = 2
        Me.Label25.Text = "Nơi cấp thẻ"
        Me.ToolTip.SetToolTip(Me.Label25, "Nơi cấp thẻ")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(234, 7)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(65, 16)
        Me.Label17.TabIndex = 2
        Me.Label17.Text = "Đến n&gày"
        Me.ToolTip.SetToolTip(Me.Label17, "Ngày lập phiếu đến ngày")
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(3, 61)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "Đối tượng"
        Me.ToolTip.SetToolTip(Me.Label21, "Đối tượng")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 34)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(75, 16)
        Me.Label19.TabIndex = 2
        Me.Label19.Text = "Tuyến dưới"
        Me.ToolTip.SetToolTip(Me.Label19, "Tuyến dưới")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(4, 7)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 16)
        Me.Label18.TabIndex = 2
        Me.Label18.Text = "Từ &ngày"
        Me.ToolTip.SetToolTip(Me.Label18, "Ngày lập phiếu từ ngày")
        '
        'pnlLine1Header
        '
        Me.pnlLine1Header.Controls.Add(Me.fpnView)
        Me.pnlLine1Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine1Header.Location = New System.Drawing.Point(0, 0)
        Me.pnlLine1Header.Name = "pnlLine1Header"
        Me.pnlLine1Header.Size = New System.Drawing.Size(1264, 30)
        Me.pnlLine1Header.TabIndex = 0
        '
        'fpnView
        '
        Me.fpnView.AutoSize = True
        Me.fpnView.Controls.Add(Me.rbbLapPhieu)
        Me.fpnView.Controls.Add(Me.rbbXemPhieu)
        Me.fpnView.Controls.Add(Me.rbbXemTongHop)
        Me.fpnView.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnView.Location = New System.Drawing.Point(0, 0)
        Me.fpnView.Name = "fpnView"
        Me.fpnView.Padding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.fpnView.Size = New System.Drawing.Size(334, 30)
        Me.fpnView.TabIndex = 3
        Me.fpnView.WrapContents = False
        '
        'mtvContent
        '
        Me.mtvContent.BackColor = System.Drawing.Color.Transparent
        Me.mtvContent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mtvContent.Controls.Add(Me.mtpThaoTacPhieu)
        Me.mtvContent.Controls.Add(Me.mtpXemTongHop)
        Me.mtvContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtvContent.Location = New System.Drawing.Point(0, 30)
        Me.mtvContent.Name = "mtvContent"
        Me.mtvContent.SelectedPage = Me.mtpThaoTacPhieu
        Me.mtvContent.Size = New System.Drawing.Size(1264, 616)
        Me.mtvContent.TabIndex = 12
        Me.mtvContent.Text = "MultiView1"
        '
        'mtpThaoTacPhieu
        '
        Me.mtpThaoTacPhieu.Controls.Add(Me.spcContent)
        Me.mtpThaoTacPhieu.Name = "mtpThaoTacPhieu"
        Me.mtpThaoTacPhieu.Size = New System.Drawing.Size(1264, 616)
        Me.mtpThaoTacPhieu.TabIndex = 0
        '
        'spcContent
        '
        Me.spcContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcContent.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcContent.Location = New System.Drawing.Point(0, 0)
        Me.spcContent.Name = "spcContent"
        '
        'spcContent.Panel1
        '
        Me.spcContent.Panel1.Controls.Add(Me.dtgDsPhieu)
        Me.spcContent.Panel1.Controls.Add(Me.fpnTuNgayDenNgay)
        '
        'spcContent.Panel2
        '
        Me.spcContent.Panel2.Controls.Add(Me.btnXoaDong)
        Me.spcContent.Panel2.Controls.Add(Me.dtgLuoiTienIch)
        Me.spcContent.Panel2.Controls.Add(Me.dtgChiTiet)
        Me.spcContent.Panel2.Controls.Add(Me.pnlCacLoaiTien)
        Me.spcContent.Panel2.Controls.Add(Me.pnlLocTim)
        Me.spcContent.Panel2.Controls.Add(Me.pnlDortalorPhieu)
        Me.spcContent.Size = New System.Drawing.Size(1264, 616)
        Me.spcContent.SplitterDistance = 265
        Me.spcContent.TabIndex = 0
        '
        'fpnTuNgayDenNgay
        '
        Me.fpnTuNgayDenNgay.AutoSize = True
        Me.fpnTuNgayDenNgay.Controls.Add(Me.lblTuNgay)
        Me.fpnTuNgayDenNgay.Controls.Add(Me.uctTuNgay)
        Me.fpnTuNgayDenNgay.Controls.Add(Me.lblDenNgay)
        Me.fpnTuNgayDenNgay.Controls.Add(Me.uctDenNgay)
        Me.fpnTuNgayDenNgay.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnTuNgayDenNgay.Location = New System.Drawing.Point(0, 586)
        Me.fpnTuNgayDenNgay.Name = "fpnTuNgayDenNgay"
        Me.fpnTuNgayDenNgay.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnTuNgayDenNgay.Size = New System.Drawing.Size(265, 30)
        Me.fpnTuNgayDenNgay.TabIndex = 16
        '
        'lblTuNgay
        '
        Me.lblTuNgay.Location = New System.Drawing.Point(3, 7)
        Me.lblTuNgay.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(32, 15)
        Me.lblTuNgay.TabIndex = 502
        Me.lblTuNgay.Text = "&Từ"
        '
        'uctTuNgay
        '
        Me.uctTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctTuNgay.Location = New System.Drawing.Point(35, 4)
        Me.uctTuNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.MMyy
        Me.uctTuNgay.Margin = New System.Windows.Forms.Padding(0, 2, 3, 4)
        Me.uctTuNgay.Name = "uctTuNgay"
        Me.uctTuNgay.Size = New System.Drawing.Size(87, 22)
        Me.uctTuNgay.TabIndex = 503
        Me.uctTuNgay.Value = New Date(CType(0, Long))
        '
        'lblDenNgay
        '
        Me.lblDenNgay.Location = New System.Drawing.Point(128, 7)
        Me.lblDenNgay.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(32, 15)
        Me.lblDenNgay.TabIndex = 504
        Me.lblDenNgay.Text = "Đế&n"
        '
        'uctDenNgay
        '
        Me.uctDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctDenNgay.Location = New System.Drawing.Point(160, 4)
        Me.uctDenNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.MMyy
        Me.uctDenNgay.Margin = New System.Windows.Forms.Padding(0, 2, 3, 4)
        Me.uctDenNgay.Name = "uctDenNgay"
        Me.uctDenNgay.Size = New System.Drawing.Size(87, 22)
        Me.uctDenNgay.TabIndex = 505
        Me.uctDenNgay.Value = New Date(CType(0, Long))
        '
        'dtgLuoiTienIch
        '
        Me.dtgLuoiTienIch.AllowUserToAddRows = False
        Me.dtgLuoiTienIch.AllowUserToResizeColumns = False
        Me.dtgLuoiTienIch.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgLuoiTienIch.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtgLuoiTienIch.ColumnHeadersHeight = 28
        Me.dtgLuoiTienIch.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgLuoiTienIch.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcMaViewTi, Me.dtcTenHHTi, Me.dtcDonViTinhTi, Me.dtcDonGiaTi, Me.dtcHamLuong, Me.dtcLoSX, Me.dtcHanSD, Me.dtcTonKho})
        Me.dtgLuoiTienIch.EnableHeadersVisualStyles = False
        Me.dtgLuoiTienIch.Location = New System.Drawing.Point(100, 268)
        Me.dtgLuoiTienIch.Name = "dtgLuoiTienIch"
        Me.dtgLuoiTienIch.ReadOnly = True
        Me.dtgLuoiTienIch.RowHeadersVisible = False
        Me.dtgLuoiTienIch.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgLuoiTienIch.Size = New System.Drawing.Size(815, 240)
        Me.dtgLuoiTienIch.TabIndex = 20
        Me.dtgLuoiTienIch.Visible = False
        '
        'dtcMaViewTi
        '
        Me.dtcMaViewTi.DataPropertyName = "maview"
        Me.dtcMaViewTi.FillWeight = 75.0!
        Me.dtcMaViewTi.HeaderText = "Mã HH"
        Me.dtcMaViewTi.Name = "dtcMaViewTi"
        Me.dtcMaViewTi.ReadOnly = True
        Me.dtcMaViewTi.Width = 75
        '
        'dtcTenHHTi
        '
        Me.dtcTenHHTi.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenHHTi.DataPropertyName = "tenhh"
        Me.dtcTenHHTi.HeaderText = "Tên HH"
        Me.dtcTenHHTi.Name = "dtcTenHHTi"
        Me.dtcTenHHTi.ReadOnly = True
        '
        'dtcDonViTinhTi
        '
        Me.dtcDonViTinhTi.DataPropertyName = "tendonvitinh"
        Me.dtcDonViTinhTi.FillWeight = 50.0!
        Me.dtcDonViTinhTi.HeaderText = "ĐVT"
        Me.dtcDonViTinhTi.Name = "dtcDonViTinhTi"
        Me.dtcDonViTinhTi.ReadOnly = True
        Me.dtcDonViTinhTi.ToolTipText = "Đơn vị tính"
        Me.dtcDonViTinhTi.Width = 50
        '
        'dtcDonGiaTi
        '
        Me.dtcDonGiaTi.DataPropertyName = "dongia"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        Me.dtcDonGiaTi.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtcDonGiaTi.HeaderText = "Đơn giá"
        Me.dtcDonGiaTi.Name = "dtcDonGiaTi"
        Me.dtcDonGiaTi.ReadOnly = True
        Me.dtcDonGiaTi.ToolTipText = "Đơn giá"
        '
        'dtcHamLuong
        '
        Me.dtcHamLuong.DataPropertyName = "hamluong"
        Me.dtcHamLuong.FillWeight = 85.0!
        Me.dtcHamLuong.HeaderText = "Hàm lượng"
        Me.dtcHamLuong.Name = "dtcHamLuong"
        Me.dtcHamLuong.ReadOnly = True
        Me.dtcHamLuong.Width = 85
        '
        'dtcLoSX
        '
        Me.dtcLoSX.DataPropertyName = "losx"
        Me.dtcLoSX.FillWeight = 70.0!
        Me.dtcLoSX.HeaderText = "Lô SX"
        Me.dtcLoSX.Name = "dtcLoSX"
        Me.dtcLoSX.ReadOnly = True
        Me.dtcLoSX.Width = 70
        '
        'dtcHanSD
        '
        Me.dtcHanSD.DataPropertyName = "handung"
        Me.dtcHanSD.FillWeight = 85.0!
        Me.dtcHanSD.HeaderText = "Hạn SD"
        Me.dtcHanSD.Name = "dtcHanSD"
        Me.dtcHanSD.ReadOnly = True
        Me.dtcHanSD.Width = 85
        '
        'dtcTonKho
        '
        Me.dtcTonKho.DataPropertyName = "tonkho"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.dtcTonKho.DefaultCellStyle = DataGridViewCellStyle5
        Me.dtcTonKho.FillWeight = 75.0!
        Me.dtcTonKho.HeaderText = "Tồn kho"
        Me.dtcTonKho.Name = "dtcTonKho"
        Me.dtcTonKho.ReadOnly = True
        Me.dtcTonKho.Width = 75
        '
        'dtgChiTiet
        '
        Me.dtgChiTiet.AllowUserToAddRows = False
        Me.dtgChiTiet.AllowUserToResizeRows = False
        Me.dtgChiTiet.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiTiet.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dtgChiTiet.ColumnHeadersHeight = 28
        Me.dtgChiTiet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiTiet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcMaHH, Me.dtcTenHH, Me.dtcKhoan, Me.dtcDonViTinh, Me.dtcSoLuong, Me.dtcDonGia, Me.dtcTyLe, Me.dtcThanhTien, Me.dtcTienBH, Me.dtcTienBN, Me.dtcGhiChu})
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiTiet.DefaultCellStyle = DataGridViewCellStyle7
        Me.dtgChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTiet.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTiet.EnableHeadersVisualStyles = False
        Me.dtgChiTiet.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiTiet.Location = New System.Drawing.Point(0, 175)
        Me.dtgChiTiet.Name = "dtgChiTiet"
        Me.dtgChiTiet.RowHeadersWidth = 24
        Me.dtgChiTiet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTiet.Size = New System.Drawing.Size(995, 379)
        Me.dtgChiTiet.TabIndex = 1
        '
        'dtcMaHH
        '
        Me.dtcMaHH.AutoFitDropDownWidth = False
        Me.dtcMaHH.DataPropertyName = "maview"
        Me.dtcMaHH.DisplayMember = "maview"
        Me.dtcMaHH.DisplayStyle = LrSystemCore.DataGridViewExTextComboBoxColumn.DisplayStyles.Value
        Me.dtcMaHH.DropDownWidth = 815
        Me.dtcMaHH.ExtendedSetValueMethod = LrSystemCore.ExTextComboBox.ExtendedSetValueMethods.ComboBoxValue
        Me.dtcMaHH.FillWeight = 75.0!
        Me.dtcMaHH.HeaderText = "Mã HH"
        Me.dtcMaHH.Name = "dtcMaHH"
        Me.dtcMaHH.ReadOnly = True
        Me.dtcMaHH.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcMaHH.TargetSearchColumns = "maview, tenhh"
        Me.dtcMaHH.ToolTipText = "Mã HH"
        Me.dtcMaHH.ValueMember = "maview"
        Me.dtcMaHH.Width = 75
        '
        'dtcTenHH
        '
        Me.dtcTenHH.AutoFitDropDownWidth = False
        Me.dtcTenHH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenHH.DataPropertyName = "tenhh"
        Me.dtcTenHH.DisplayMember = "tenhh"
        Me.dtcTenHH.DisplayStyle = LrSystemCore.DataGridViewExTextComboBoxColumn.DisplayStyles.Value
        Me.dtcTenHH.DropDownWidth = 815
        Me.dtcTenHH.ExtendedSetValueMethod = LrSystemCore.ExTextComboBox.ExtendedSetValueMethods.ComboBoxValue
        Me.dtcTenHH.FillWeight = 250.0!
        Me.dtcTenHH.HeaderText = "Tên chi phí"
        Me.dtcTenHH.MinimumWidth = 150
        Me.dtcTenHH.Name = "dtcTenHH"
        Me.dtcTenHH.ReadOnly = True
        Me.dtcTenHH.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcTenHH.TargetSearchColumns = "maview, tenhh"
        Me.dtcTenHH.ToolTipText = "Tên chi phí"
        Me.dtcTenHH.ValueMember = "tenhh"
        '
        'dtcKhoan
        '
        Me.dtcKhoan.DataPropertyName = "tenkhoan"
        Me.dtcKhoan.FillWeight = 75.0!
        Me.dtcKhoan.HeaderText = "Khoản"
        Me.dtcKhoan.Name = "dtcKhoan"
        Me.dtcKhoan.ReadOnly = True
        Me.dtcKhoan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcKhoan.ToolTipText = "Khoản thanh toán"
        Me.dtcKhoan.Width = 75
        '
        'dtcDonViTinh
        '
        Me.dtcDonViTinh.DataPropertyName = "tendonvitinh"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dtcDonViTinh.DefaultCellStyle = DataGridViewCellStyle8
        Me.dtcDonViTinh.FillWeight = 65.0!
        Me.dtcDonViTinh.HeaderText = "ĐVT"
        Me.dtcDonViTinh.Name = "dtcDonViTinh"
        Me.dtcDonViTinh.ReadOnly = True
        Me.dtcDonViTinh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDonViTinh.ToolTipText = "Đơn vị tính"
        Me.dtcDonViTinh.Width = 65
        '
        'dtcSoLuong
        '
        Me.dtcSoLuong.DataPropertyName = "soluong"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        Me.dtcSoLuong.DefaultCellStyle = DataGridViewCellStyle9
        Me.dtcSoLuong.FillWeight = 65.0!
        Me.dtcSoLuong.HeaderText = "S.L"
        Me.dtcSoLuong.Name = "dtcSoLuong"
        Me.dtcSoLuong.ReadOnly = True
        Me.dtcSoLuong.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoLuong.ToolTipText = "Số lượng"
        Me.dtcSoLuong.Width = 65
        '
        'dtcDonGia
        '
        Me.dtcDonGia.DataPropertyName = "dongia"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        Me.dtcDonGia.DefaultCellStyle = DataGridViewCellStyle10
        Me.dtcDonGia.HeaderText = "Đơn giá"
        Me.dtcDonGia.Name = "dtcDonGia"
        Me.dtcDonGia.ReadOnly = True
        Me.dtcDonGia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDonGia.ToolTipText = "Đơn giá"
        '
        'dtcTyLe
        '
        Me.dtcTyLe.DataPropertyName = "tyle"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N0"
        Me.dtcTyLe.DefaultCellStyle = DataGridViewCellStyle11
        Me.dtcTyLe.FillWeight = 35.0!
        Me.dtcTyLe.HeaderText = "T.lệ"
        Me.dtcTyLe.Name = "dtcTyLe"
        Me.dtcTyLe.ReadOnly = True
        Me.dtcTyLe.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTyLe.Width = 35
        '
        'dtcThanhTien
        '
        Me.dtcThanhTien.DataPropertyName = "thanhtien"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        Me.dtcThanhTien.DefaultCellStyle = DataGridViewCellStyle12
        Me.dtcThanhTien.HeaderText = "Thành tiền"
        Me.dtcThanhTien.Name = "dtcThanhTien"
        Me.dtcThanhTien.ReadOnly = True
        Me.dtcThanhTien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcThanhTien.ToolTipText = "Thành tiền BHYT"
        '
        'dtcTienBH
        '
        Me.dtcTienBH.DataPropertyName = "tienbh"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        Me.dtcTienBH.DefaultCellStyle = DataGridViewCellStyle13
        Me.dtcTienBH.HeaderText = "Tiền BH"
        Me.dtcTienBH.Name = "dtcTienBH"
        Me.dtcTienBH.ReadOnly = True
        Me.dtcTienBH.ToolTipText = "Tiền BHYT thanh toán"
        '
        'dtcTienBN
        '
        Me.dtcTienBN.DataPropertyName = "tienbn"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        Me.dtcTienBN.DefaultCellStyle = DataGridViewCellStyle14
        Me.dtcTienBN.HeaderText = "Tiền BN"
        Me.dtcTienBN.Name = "dtcTienBN"
        Me.dtcTienBN.ReadOnly = True
        Me.dtcTienBN.ToolTipText = "Tiền bệnh nhân thanh toán"
        '
        'dtcGhiChu
        '
        Me.dtcGhiChu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcGhiChu.DataPropertyName = "ghichu"
        Me.dtcGhiChu.FillWeight = 75.0!
        Me.dtcGhiChu.HeaderText = "Ghi chú"
        Me.dtcGhiChu.MinimumWidth = 75
        Me.dtcGhiChu.Name = "dtcGhiChu"
        Me.dtcGhiChu.ReadOnly = True
        Me.dtcGhiChu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'pnlCacLoaiTien
        '
        Me.pnlCacLoaiTien.Controls.Add(Me.Label14)
        Me.pnlCacLoaiTien.Controls.Add(Me.Label11)
        Me.pnlCacLoaiTien.Controls.Add(Me.Label13)
        Me.pnlCacLoaiTien.Controls.Add(Me.Label2)
        Me.pnlCacLoaiTien.Controls.Add(Me.txtTienBNPhaiNop)
        Me.pnlCacLoaiTien.Controls.Add(Me.txtTongChiPhi)
        Me.pnlCacLoaiTien.Controls.Add(Me.Label12)
        Me.pnlCacLoaiTien.Controls.Add(Me.Label1)
        Me.pnlCacLoaiTien.Controls.Add(Me.txtTienBHPt)
        Me.pnlCacLoaiTien.Controls.Add(Me.txtTienBH100)
        Me.pnlCacLoaiTien.Controls.Add(Me.lblTamThu)
        Me.pnlCacLoaiTien.Controls.Add(Me.txtTienBNPt)
        Me.pnlCacLoaiTien.Controls.Add(Me.txtTienBN100)
        Me.pnlCacLoaiTien.Controls.Add(Me.txtTienTru)
        Me.pnlCacLoaiTien.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCacLoaiTien.Location = New System.Drawing.Point(0, 554)
        Me.pnlCacLoaiTien.Name = "pnlCacLoaiTien"
        Me.pnlCacLoaiTien.Size = New System.Drawing.Size(995, 62)
        Me.pnlCacLoaiTien.TabIndex = 3
        '
        'txtTienBNPhaiNop
        '
        Me.txtTienBNPhaiNop.AccessibleName = "tongtienbntt"
        Me.txtTienBNPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBNPhaiNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienBNPhaiNop.ForeColor = System.Drawing.Color.Red
        Me.txtTienBNPhaiNop.Location = New System.Drawing.Point(887, 34)
        Me.txtTienBNPhaiNop.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBNPhaiNop.Name = "txtTienBNPhaiNop"
        Me.txtTienBNPhaiNop.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBNPhaiNop.TabIndex = 3
        Me.txtTienBNPhaiNop.Text = "99.999.999,99"
        Me.txtTienBNPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTongChiPhi
        '
        Me.txtTongChiPhi.AccessibleName = "tongchiphi"
        Me.txtTongChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongChiPhi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongChiPhi.Location = New System.Drawing.Point(887, 6)
        Me.txtTongChiPhi.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTongChiPhi.Name = "txtTongChiPhi"
        Me.txtTongChiPhi.Size = New System.Drawing.Size(100, 22)
        Me.txtTongChiPhi.TabIndex = 3
        Me.txtTongChiPhi.Text = "99.999.999,99"
        Me.txtTongChiPhi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBHPt
        '
        Me.txtTienBHPt.AccessibleName = "tongtienbhpt"
        Me.txtTienBHPt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBHPt.Location = New System.Drawing.Point(694, 34)
        Me.txtTienBHPt.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBHPt.Name = "txtTienBHPt"
        Me.txtTienBHPt.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBHPt.TabIndex = 3
        Me.txtTienBHPt.Text = "99.999.999,99"
        Me.txtTienBHPt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBH100
        '
        Me.txtTienBH100.AccessibleName = "tongtienbh100"
        Me.txtTienBH100.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBH100.Location = New System.Drawing.Point(694, 6)
        Me.txtTienBH100.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBH100.Name = "txtTienBH100"
        Me.txtTienBH100.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBH100.TabIndex = 3
        Me.txtTienBH100.Text = "99.999.999,99"
        Me.txtTienBH100.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBNPt
        '
        Me.txtTienBNPt.AccessibleName = "tongtienbnpt"
        Me.txtTienBNPt.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBNPt.Location = New System.Drawing.Point(508, 34)
        Me.txtTienBNPt.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBNPt.Name = "txtTienBNPt"
        Me.txtTienBNPt.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBNPt.TabIndex = 3
        Me.txtTienBNPt.Text = "99.999.999,99"
        Me.txtTienBNPt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBN100
        '
        Me.txtTienBN100.AccessibleName = "tongtienbn100"
        Me.txtTienBN100.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBN100.Location = New System.Drawing.Point(508, 6)
        Me.txtTienBN100.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBN100.Name = "txtTienBN100"
        Me.txtTienBN100.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBN100.TabIndex = 3
        Me.txtTienBN100.Text = "99.999.999,99"
        Me.txtTienBN100.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienTru
        '
        Me.txtTienTru.AccessibleName = "tongtientru"
        Me.txtTienTru.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienTru.Location = New System.Drawing.Point(326, 6)
        Me.txtTienTru.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienTru.Name = "txtTienTru"
        Me.txtTienTru.Size = New System.Drawing.Size(100, 22)
        Me.txtTienTru.TabIndex = 3
        Me.txtTienTru.Text = "99.999.999,99"
        Me.txtTienTru.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlLocTim
        '
        Me.pnlLocTim.Controls.Add(Me.fpnSoPhieu)
        Me.pnlLocTim.Controls.Add(Me.lblChiTietPhieu)
        Me.pnlLocTim.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLocTim.Location = New System.Drawing.Point(0, 145)
        Me.pnlLocTim.Name = "pnlLocTim"
        Me.pnlLocTim.Size = New System.Drawing.Size(995, 30)
        Me.pnlLocTim.TabIndex = 2
        '
        'fpnSoPhieu
        '
        Me.fpnSoPhieu.AutoSize = True
        Me.fpnSoPhieu.Controls.Add(Me.lblAiLam)
        Me.fpnSoPhieu.Controls.Add(Me.grsTimChiTiet)
        Me.fpnSoPhieu.Controls.Add(Me.lblTimChiPhi)
        Me.fpnSoPhieu.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnSoPhieu.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSoPhieu.Location = New System.Drawing.Point(776, 0)
        Me.fpnSoPhieu.Name = "fpnSoPhieu"
        Me.fpnSoPhieu.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnSoPhieu.Size = New System.Drawing.Size(219, 30)
        Me.fpnSoPhieu.TabIndex = 2
        Me.fpnSoPhieu.WrapContents = False
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(40, 5)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.SetGridCurrentCell = False
        Me.grsTimChiTiet.Size = New System.Drawing.Size(115, 22)
        Me.grsTimChiTiet.TabIndex = 3
        Me.grsTimChiTiet.WatermarkText = "Tìm chi phí..."
        '
        'lblTimChiPhi
        '
        Me.lblTimChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimChiPhi.AutoSize = True
        Me.lblTimChiPhi.Location = New System.Drawing.Point(3, 8)
        Me.lblTimChiPhi.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblTimChiPhi.Name = "lblTimChiPhi"
        Me.lblTimChiPhi.Size = New System.Drawing.Size(31, 16)
        Me.lblTimChiPhi.TabIndex = 2
        Me.lblTimChiPhi.Text = "Tì&m"
        '
        'lblChiTietPhieu
        '
        Me.lblChiTietPhieu.AutoSize = True
        Me.lblChiTietPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChiTietPhieu.Location = New System.Drawing.Point(4, 7)
        Me.lblChiTietPhieu.Name = "lblChiTietPhieu"
        Me.lblChiTietPhieu.Size = New System.Drawing.Size(121, 16)
        Me.lblChiTietPhieu.TabIndex = 0
        Me.lblChiTietPhieu.Text = "CHI TIẾT PHIẾU"
        '
        'pnlDortalorPhieu
        '
        Me.pnlDortalorPhieu.Controls.Add(Me.txtSoLuot)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label8)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label36)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label7)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtNhomThe)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label35)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtMaQuyenLoi)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label6)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtMaThe)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtDangDieuTri)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtDoiTuong)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label10)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label34)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label9)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label15)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label4)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtNguoiThanhToan)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtNoiDangKy)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtNoiCap)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtTuyenDangKy)
        Me.pnlDortalorPhieu.Controls.Add(Me.lblSoPhieu)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtTuyenDuoi)
        Me.pnlDortalorPhieu.Controls.Add(Me.txtSoPhieu)
        Me.pnlDortalorPhieu.Controls.Add(Me.uctNgayTT)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label3)
        Me.pnlDortalorPhieu.Controls.Add(Me.uctNgayLap)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label5)
        Me.pnlDortalorPhieu.Controls.Add(Me.Label16)
        Me.pnlDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlDortalorPhieu.Name = "pnlDortalorPhieu"
        Me.pnlDortalorPhieu.Size = New System.Drawing.Size(995, 145)
        Me.pnlDortalorPhieu.TabIndex = 0
        '
        'txtSoLuot
        '
        Me.txtSoLuot.AccessibleName = ""
        Me.txtSoLuot.Location = New System.Drawing.Point(540, 90)
        Me.txtSoLuot.Name = "txtSoLuot"
        Me.txtSoLuot.Size = New System.Drawing.Size(111, 22)
        Me.txtSoLuot.TabIndex = 23
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(670, 37)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(65, 16)
        Me.Label8.TabIndex = 12
        Me.Label8.Text = "Nhóm thẻ"
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(218, 93)
        Me.Label36.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(84, 16)
        Me.Label36.TabIndex = 20
        Me.Label36.Text = "Mã quyền lợi"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(218, 37)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(83, 16)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "Dạng điều trị"
        '
        'txtNhomThe
        '
        Me.txtNhomThe.AccessibleName = "tennhomthe"
        Me.txtNhomThe.AutoFitDropDownWidth = False
        Me.txtNhomThe.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhomThe.CodeColumnWidth = 35
        Me.txtNhomThe.CodeMember = "manhomthe"
        Me.txtNhomThe.DisplayMember = "tennhomthe"
        Me.txtNhomThe.DropDownWidth = 250
        Me.txtNhomThe.ExCodeColumnWidth = 35
        Me.txtNhomThe.ExGridEatKeyOnSelectValue = False
        Me.txtNhomThe.Image = CType(resources.GetObject("txtNhomThe.Image"), System.Drawing.Image)
        Me.txtNhomThe.Location = New System.Drawing.Point(745, 34)
        Me.txtNhomThe.Name = "txtNhomThe"
        Me.txtNhomThe.Size = New System.Drawing.Size(82, 22)
        Me.txtNhomThe.TabIndex = 13
        Me.txtNhomThe.ValueMember = "manhomthe"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Location = New System.Drawing.Point(3, 93)
        Me.Label35.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(48, 16)
        Me.Label35.TabIndex = 18
        Me.Label35.Text = "Mã thẻ"
        '
        'txtMaQuyenLoi
        '
        Me.txtMaQuyenLoi.AccessibleName = ""
        Me.txtMaQuyenLoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaQuyenLoi.DisplayMember = "maquyenloi"
        Me.txtMaQuyenLoi.ExGridEatKeyOnSelectValue = False
        Me.txtMaQuyenLoi.Image = CType(resources.GetObject("txtMaQuyenLoi.Image"), System.Drawing.Image)
        Me.txtMaQuyenLoi.Location = New System.Drawing.Point(306, 90)
        Me.txtMaQuyenLoi.Name = "txtMaQuyenLoi"
        Me.txtMaQuyenLoi.Size = New System.Drawing.Size(124, 22)
        Me.txtMaQuyenLoi.TabIndex = 21
        Me.txtMaQuyenLoi.ValueMember = "maquyenloi"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 37)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(64, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "Đối tượng"
        '
        'txtMaThe
        '
        Me.txtMaThe.AccessibleName = "mathe"
        Me.txtMaThe.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaThe.DisplayMember = "mathe"
        Me.txtMaThe.ExGridEatKeyOnSelectValue = False
        Me.txtMaThe.Image = CType(resources.GetObject("txtMaThe.Image"), System.Drawing.Image)
        Me.txtMaThe.Location = New System.Drawing.Point(100, 90)
        Me.txtMaThe.Name = "txtMaThe"
        Me.txtMaThe.Size = New System.Drawing.Size(111, 22)
        Me.txtMaThe.TabIndex = 19
        Me.txtMaThe.ValueMember = "mathe"
        '
        'txtDangDieuTri
        '
        Me.txtDangDieuTri.AccessibleName = "tendangdieutri"
        Me.txtDangDieuTri.AutoFitDropDownWidth = False
        Me.txtDangDieuTri.BackColor = System.Drawing.SystemColors.Window
        Me.txtDangDieuTri.CodeColumnWidth = 35
        Me.txtDangDieuTri.CodeMember = "dangdieutri"
        Me.txtDangDieuTri.DisplayMember = "tendangdieutri"
        Me.txtDangDieuTri.DropDownWidth = 250
        Me.txtDangDieuTri.ExCodeColumnWidth = 35
        Me.txtDangDieuTri.ExGridEatKeyOnSelectValue = False
        Me.txtDangDieuTri.Image = CType(resources.GetObject("txtDangDieuTri.Image"), System.Drawing.Image)
        Me.txtDangDieuTri.Location = New System.Drawing.Point(306, 34)
        Me.txtDangDieuTri.Name = "txtDangDieuTri"
        Me.txtDangDieuTri.Size = New System.Drawing.Size(124, 22)
        Me.txtDangDieuTri.TabIndex = 9
        Me.txtDangDieuTri.ValueMember = "dangdieutri"
        '
        'txtDoiTuong
        '
        Me.txtDoiTuong.AccessibleName = "tendoituong"
        Me.txtDoiTuong.AutoFitDropDownWidth = False
        Me.txtDoiTuong.BackColor = System.Drawing.SystemColors.Window
        Me.txtDoiTuong.CodeColumnWidth = 35
        Me.txtDoiTuong.CodeMember = "madoituong"
        Me.txtDoiTuong.DisplayMember = "tendoituong"
        Me.txtDoiTuong.DropDownWidth = 250
        Me.txtDoiTuong.ExCodeColumnWidth = 35
        Me.txtDoiTuong.ExGridEatKeyOnSelectValue = False
        Me.txtDoiTuong.Image = CType(resources.GetObject("txtDoiTuong.Image"), System.Drawing.Image)
        Me.txtDoiTuong.Location = New System.Drawing.Point(101, 34)
        Me.txtDoiTuong.Name = "txtDoiTuong"
        Me.txtDoiTuong.Size = New System.Drawing.Size(111, 22)
        Me.txtDoiTuong.TabIndex = 7
        Me.txtDoiTuong.ValueMember = "madoituong"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(4, 65)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(55, 16)
        Me.Label9.TabIndex = 14
        Me.Label9.Text = "Nơi cấp"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(439, 37)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(97, 16)
        Me.Label15.TabIndex = 10
        Me.Label15.Text = "Tuyến đăng ký"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(439, 9)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(75, 16)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "Tuyến dưới"
        '
        'txtNguoiThanhToan
        '
        Me.txtNguoiThanhToan.AccessibleName = "tennguoithanhtoan"
        Me.txtNguoiThanhToan.AutoFitDropDownWidth = False
        Me.txtNguoiThanhToan.BackColor = System.Drawing.SystemColors.Window
        Me.txtNguoiThanhToan.CodeMember = "manv"
        Me.txtNguoiThanhToan.DisplayMember = "tennv"
        Me.txtNguoiThanhToan.DropDownWidth = 300
        Me.txtNguoiThanhToan.ExGridEatKeyOnSelectValue = False
        Me.txtNguoiThanhToan.Image = CType(resources.GetObject("txtNguoiThanhToan.Image"), System.Drawing.Image)
        Me.txtNguoiThanhToan.Location = New System.Drawing.Point(100, 118)
        Me.txtNguoiThanhToan.Name = "txtNguoiThanhToan"
        Me.txtNguoiThanhToan.Size = New System.Drawing.Size(206, 22)
        Me.txtNguoiThanhToan.TabIndex = 25
        Me.txtNguoiThanhToan.ValueMember = "manv"
        '
        'txtNoiDangKy
        '
        Me.txtNoiDangKy.AccessibleName = "tennoidangky"
        Me.txtNoiDangKy.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoiDangKy.CodeColumnWidth = 50
        Me.txtNoiDangKy.CodeMember = "mahanhchinhndk"
        Me.txtNoiDangKy.DisplayMember = "tennoidangky"
        Me.txtNoiDangKy.ExCodeColumnWidth = 50
        Me.txtNoiDangKy.ExGridEatKeyOnSelectValue = False
        Me.txtNoiDangKy.Image = CType(resources.GetObject("txtNoiDangKy.Image"), System.Drawing.Image)
        Me.txtNoiDangKy.Location = New System.Drawing.Point(540, 62)
        Me.txtNoiDangKy.Name = "txtNoiDangKy"
        Me.txtNoiDangKy.Size = New System.Drawing.Size(287, 22)
        Me.txtNoiDangKy.TabIndex = 17
        Me.txtNoiDangKy.ValueMember = "manoidangky"
        '
        'txtNoiCap
        '
        Me.txtNoiCap.AccessibleName = "tennoicapthe"
        Me.txtNoiCap.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoiCap.CodeColumnWidth = 35
        Me.txtNoiCap.CodeMember = "manoicapthe"
        Me.txtNoiCap.DisplayMember = "tennoicapthe"
        Me.txtNoiCap.ExCodeColumnWidth = 35
        Me.txtNoiCap.ExGridEatKeyOnSelectValue = False
        Me.txtNoiCap.Image = CType(resources.GetObject("txtNoiCap.Image"), System.Drawing.Image)
        Me.txtNoiCap.Location = New System.Drawing.Point(101, 62)
        Me.txtNoiCap.Name = "txtNoiCap"
        Me.txtNoiCap.Size = New System.Drawing.Size(329, 22)
        Me.txtNoiCap.TabIndex = 15
        Me.txtNoiCap.ValueMember = "manoicapthe"
        '
        'txtTuyenDangKy
        '
        Me.txtTuyenDangKy.AccessibleName = "tentuyendangky"
        Me.txtTuyenDangKy.AutoFitDropDownWidth = False
        Me.txtTuyenDangKy.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuyenDangKy.CodeColumnWidth = 35
        Me.txtTuyenDangKy.CodeMember = "matuyendangky"
        Me.txtTuyenDangKy.DisplayMember = "tentuyendangky"
        Me.txtTuyenDangKy.DropDownWidth = 250
        Me.txtTuyenDangKy.ExCodeColumnWidth = 35
        Me.txtTuyenDangKy.ExGridEatKeyOnSelectValue = False
        Me.txtTuyenDangKy.Image = CType(resources.GetObject("txtTuyenDangKy.Image"), System.Drawing.Image)
        Me.txtTuyenDangKy.Location = New System.Drawing.Point(540, 34)
        Me.txtTuyenDangKy.Name = "txtTuyenDangKy"
        Me.txtTuyenDangKy.Size = New System.Drawing.Size(124, 22)
        Me.txtTuyenDangKy.TabIndex = 11
        Me.txtTuyenDangKy.ValueMember = "matuyendangky"
        '
        'txtTuyenDuoi
        '
        Me.txtTuyenDuoi.AccessibleName = "tentuyenduoi"
        Me.txtTuyenDuoi.AutoFitDropDownWidth = False
        Me.txtTuyenDuoi.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuyenDuoi.CodeColumnWidth = 35
        Me.txtTuyenDuoi.CodeMember = "makk"
        Me.txtTuyenDuoi.DescriptionColumnWidth = 50
        Me.txtTuyenDuoi.DescriptionMember = "macskcb"
        Me.txtTuyenDuoi.DisplayMember = "tenkk"
        Me.txtTuyenDuoi.DropDownWidth = 350
        Me.txtTuyenDuoi.ExCodeColumnWidth = 35
        Me.txtTuyenDuoi.ExGridEatKeyOnSelectValue = False
        Me.txtTuyenDuoi.Image = CType(resources.GetObject("txtTuyenDuoi.Image"), System.Drawing.Image)
        Me.txtTuyenDuoi.Location = New System.Drawing.Point(540, 6)
        Me.txtTuyenDuoi.Name = "txtTuyenDuoi"
        Me.txtTuyenDuoi.Size = New System.Drawing.Size(287, 22)
        Me.txtTuyenDuoi.TabIndex = 5
        Me.txtTuyenDuoi.ValueMember = "makk"
        '
        'uctNgayTT
        '
        Me.uctNgayTT.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayTT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayTT.Location = New System.Drawing.Point(403, 119)
        Me.uctNgayTT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayTT.Name = "uctNgayTT"
        Me.uctNgayTT.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayTT.TabIndex = 27
        Me.uctNgayTT.Value = New Date(CType(0, Long))
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(218, 9)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(63, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Ngà&y lập"
        '
        'uctNgayLap
        '
        Me.uctNgayLap.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayLap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayLap.Location = New System.Drawing.Point(306, 7)
        Me.uctNgayLap.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayLap.Name = "uctNgayLap"
        Me.uctNgayLap.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayLap.TabIndex = 3
        Me.uctNgayLap.Value = New Date(CType(0, Long))
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(312, 121)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 26
        Me.Label16.Text = "Ngày T.Toán"
        '
        'mtpXemTongHop
        '
        Me.mtpXemTongHop.Controls.Add(Me.dtgTongHop)
        Me.mtpXemTongHop.Controls.Add(Me.pnlCacLoaiTienTh)
        Me.mtpXemTongHop.Controls.Add(Me.pnlLine2Header)
        Me.mtpXemTongHop.Controls.Add(Me.pnlHeader)
        Me.mtpXemTongHop.Name = "mtpXemTongHop"
        Me.mtpXemTongHop.Size = New System.Drawing.Size(1264, 616)
        Me.mtpXemTongHop.TabIndex = 1
        '
        'dtgTongHop
        '
        Me.dtgTongHop.AllowUserToAddRows = False
        Me.dtgTongHop.AllowUserToResizeRows = False
        Me.dtgTongHop.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgTongHop.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.dtgTongHop.ColumnHeadersHeight = 28
        Me.dtgTongHop.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgTongHop.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcTuyenDuoi, Me.dtcNhomThe, Me.dtcSoPhieuTH, Me.dtcKhoanTH, Me.dtcMaHHTh, Me.dtcTenHHTh, Me.dtcTenKhoan, Me.dtcDonViTinhTh, Me.dtcSoLuongTh, Me.dtcDonGiaTh, Me.dtcTyLeTh, Me.dtcThanhTienTh, Me.dtcTienBHTh, Me.dtcTienBNTh, Me.dtcGhiChuTh})
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle16.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle16.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle16.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgTongHop.DefaultCellStyle = DataGridViewCellStyle16
        Me.dtgTongHop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgTongHop.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgTongHop.EnableHeadersVisualStyles = False
        Me.dtgTongHop.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgTongHop.Location = New System.Drawing.Point(0, 167)
        Me.dtgTongHop.Name = "dtgTongHop"
        Me.dtgTongHop.RowHeadersWidth = 38
        Me.dtgTongHop.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgTongHop.Size = New System.Drawing.Size(1264, 387)
        Me.dtgTongHop.TabIndex = 8
        '
        'dtcTuyenDuoi
        '
        Me.dtcTuyenDuoi.DataPropertyName = "tentuyenduoi"
        Me.dtcTuyenDuoi.HeaderText = "Tuyến dưới"
        Me.dtcTuyenDuoi.Name = "dtcTuyenDuoi"
        '
        'dtcNhomThe
        '
        Me.dtcNhomThe.DataPropertyName = "tennhomthe"
        Me.dtcNhomThe.HeaderText = "Nhóm thẻ"
        Me.dtcNhomThe.Name = "dtcNhomThe"
        '
        'dtcSoPhieuTH
        '
        Me.dtcSoPhieuTH.DataPropertyName = "sophieu"
        Me.dtcSoPhieuTH.HeaderText = "Số phiếu"
        Me.dtcSoPhieuTH.Name = "dtcSoPhieuTH"
        Me.dtcSoPhieuTH.Visible = False
        '
        'dtcKhoanTH
        '
        Me.dtcKhoanTH.DataPropertyName = "tenkhoan"
        Me.dtcKhoanTH.HeaderText = "Khoản"
        Me.dtcKhoanTH.Name = "dtcKhoanTH"
        Me.dtcKhoanTH.ToolTipText = "Khoản thanh toán"
        Me.dtcKhoanTH.Visible = False
        '
        'dtcMaHHTh
        '
        Me.dtcMaHHTh.DataPropertyName = "maview"
        Me.dtcMaHHTh.FillWeight = 75.0!
        Me.dtcMaHHTh.HeaderText = "Mã HH"
        Me.dtcMaHHTh.Name = "dtcMaHHTh"
        Me.dtcMaHHTh.ReadOnly = True
        Me.dtcMaHHTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcMaHHTh.ToolTipText = "Mã HH"
        Me.dtcMaHHTh.Width = 75
        '
        'dtcTenHHTh
        '
        Me.dtcTenHHTh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenHHTh.DataPropertyName = "tenhh"
        Me.dtcTenHHTh.FillWeight = 250.0!
        Me.dtcTenHHTh.HeaderText = "Tên chi phí"
        Me.dtcTenHHTh.MinimumWidth = 150
        Me.dtcTenHHTh.Name = "dtcTenHHTh"
        Me.dtcTenHHTh.ReadOnly = True
        Me.dtcTenHHTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTenHHTh.ToolTipText = "Tên chi phí"
        '
        'dtcTenKhoan
        '
        Me.dtcTenKhoan.DataPropertyName = "tenkhoan"
        Me.dtcTenKhoan.FillWeight = 75.0!
        Me.dtcTenKhoan.HeaderText = "Khoản"
        Me.dtcTenKhoan.Name = "dtcTenKhoan"
        Me.dtcTenKhoan.ReadOnly = True
        Me.dtcTenKhoan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTenKhoan.ToolTipText = "Khoản thanh toán"
        Me.dtcTenKhoan.Width = 75
        '
        'dtcDonViTinhTh
        '
        Me.dtcDonViTinhTh.DataPropertyName = "tendonvitinh"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dtcDonViTinhTh.DefaultCellStyle = DataGridViewCellStyle17
        Me.dtcDonViTinhTh.FillWeight = 55.0!
        Me.dtcDonViTinhTh.HeaderText = "ĐVT"
        Me.dtcDonViTinhTh.Name = "dtcDonViTinhTh"
        Me.dtcDonViTinhTh.ReadOnly = True
        Me.dtcDonViTinhTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDonViTinhTh.ToolTipText = "Đơn vị tính"
        Me.dtcDonViTinhTh.Width = 55
        '
        'dtcSoLuongTh
        '
        Me.dtcSoLuongTh.DataPropertyName = "soluong"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N1"
        Me.dtcSoLuongTh.DefaultCellStyle = DataGridViewCellStyle18
        Me.dtcSoLuongTh.FillWeight = 45.0!
        Me.dtcSoLuongTh.HeaderText = "S.L"
        Me.dtcSoLuongTh.Name = "dtcSoLuongTh"
        Me.dtcSoLuongTh.ReadOnly = True
        Me.dtcSoLuongTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoLuongTh.ToolTipText = "Số lượng"
        Me.dtcSoLuongTh.Width = 45
        '
        'dtcDonGiaTh
        '
        Me.dtcDonGiaTh.DataPropertyName = "dongia"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N2"
        Me.dtcDonGiaTh.DefaultCellStyle = DataGridViewCellStyle19
        Me.dtcDonGiaTh.HeaderText = "Đơn giá"
        Me.dtcDonGiaTh.Name = "dtcDonGiaTh"
        Me.dtcDonGiaTh.ReadOnly = True
        Me.dtcDonGiaTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDonGiaTh.ToolTipText = "Đơn giá"
        '
        'dtcTyLeTh
        '
        Me.dtcTyLeTh.DataPropertyName = "tyle"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N0"
        Me.dtcTyLeTh.DefaultCellStyle = DataGridViewCellStyle20
        Me.dtcTyLeTh.FillWeight = 35.0!
        Me.dtcTyLeTh.HeaderText = "T.lệ"
        Me.dtcTyLeTh.Name = "dtcTyLeTh"
        Me.dtcTyLeTh.ReadOnly = True
        Me.dtcTyLeTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTyLeTh.Width = 35
        '
        'dtcThanhTienTh
        '
        Me.dtcThanhTienTh.DataPropertyName = "thanhtien"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N2"
        Me.dtcThanhTienTh.DefaultCellStyle = DataGridViewCellStyle21
        Me.dtcThanhTienTh.HeaderText = "Thành tiền"
        Me.dtcThanhTienTh.Name = "dtcThanhTienTh"
        Me.dtcThanhTienTh.ReadOnly = True
        Me.dtcThanhTienTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcThanhTienTh.ToolTipText = "Thành tiền BHYT"
        '
        'dtcTienBHTh
        '
        Me.dtcTienBHTh.DataPropertyName = "tienbh"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "N2"
        Me.dtcTienBHTh.DefaultCellStyle = DataGridViewCellStyle22
        Me.dtcTienBHTh.HeaderText = "Tiền BH"
        Me.dtcTienBHTh.Name = "dtcTienBHTh"
        Me.dtcTienBHTh.ToolTipText = "Tiền BHYT thanh toán"
        '
        'dtcTienBNTh
        '
        Me.dtcTienBNTh.DataPropertyName = "tienbn"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N2"
        Me.dtcTienBNTh.DefaultCellStyle = DataGridViewCellStyle23
        Me.dtcTienBNTh.HeaderText = "Tiền BN"
        Me.dtcTienBNTh.Name = "dtcTienBNTh"
        Me.dtcTienBNTh.ToolTipText = "Tiền bệnh nhân thanh toán"
        '
        'dtcGhiChuTh
        '
        Me.dtcGhiChuTh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcGhiChuTh.DataPropertyName = "ghichu"
        Me.dtcGhiChuTh.FillWeight = 75.0!
        Me.dtcGhiChuTh.HeaderText = "Ghi chú"
        Me.dtcGhiChuTh.MinimumWidth = 75
        Me.dtcGhiChuTh.Name = "dtcGhiChuTh"
        Me.dtcGhiChuTh.ReadOnly = True
        Me.dtcGhiChuTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'pnlCacLoaiTienTh
        '
        Me.pnlCacLoaiTienTh.Controls.Add(Me.Label27)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.Label28)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.Label29)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.Label30)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.txtTienBNNopTh)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.txtTongChiPhiTh)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.Label31)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.Label32)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.txtTienBHptTh)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.txtTienBH100Th)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.Label33)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.txtTienBNptTh)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.txtTienBN100Th)
        Me.pnlCacLoaiTienTh.Controls.Add(Me.txtTienTruTh)
        Me.pnlCacLoaiTienTh.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlCacLoaiTienTh.Location = New System.Drawing.Point(0, 554)
        Me.pnlCacLoaiTienTh.Name = "pnlCacLoaiTienTh"
        Me.pnlCacLoaiTienTh.Size = New System.Drawing.Size(1264, 62)
        Me.pnlCacLoaiTienTh.TabIndex = 20
        '
        'txtTienBNNopTh
        '
        Me.txtTienBNNopTh.AccessibleName = "tongtienbntt"
        Me.txtTienBNNopTh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBNNopTh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienBNNopTh.ForeColor = System.Drawing.Color.Red
        Me.txtTienBNNopTh.Location = New System.Drawing.Point(1156, 34)
        Me.txtTienBNNopTh.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBNNopTh.Name = "txtTienBNNopTh"
        Me.txtTienBNNopTh.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBNNopTh.TabIndex = 3
        Me.txtTienBNNopTh.Text = "99.999.999,99"
        Me.txtTienBNNopTh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTongChiPhiTh
        '
        Me.txtTongChiPhiTh.AccessibleName = "tongchiphi"
        Me.txtTongChiPhiTh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongChiPhiTh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongChiPhiTh.Location = New System.Drawing.Point(1156, 6)
        Me.txtTongChiPhiTh.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTongChiPhiTh.Name = "txtTongChiPhiTh"
        Me.txtTongChiPhiTh.Size = New System.Drawing.Size(100, 22)
        Me.txtTongChiPhiTh.TabIndex = 3
        Me.txtTongChiPhiTh.Text = "99.999.999,99"
        Me.txtTongChiPhiTh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBHptTh
        '
        Me.txtTienBHptTh.AccessibleName = "tongtienbhpt"
        Me.txtTienBHptTh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBHptTh.Location = New System.Drawing.Point(963, 34)
        Me.txtTienBHptTh.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBHptTh.Name = "txtTienBHptTh"
        Me.txtTienBHptTh.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBHptTh.TabIndex = 3
        Me.txtTienBHptTh.Text = "99.999.999,99"
        Me.txtTienBHptTh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBH100Th
        '
        Me.txtTienBH100Th.AccessibleName = "tongtienbh100"
        Me.txtTienBH100Th.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBH100Th.Location = New System.Drawing.Point(963, 6)
        Me.txtTienBH100Th.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBH100Th.Name = "txtTienBH100Th"
        Me.txtTienBH100Th.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBH100Th.TabIndex = 3
        Me.txtTienBH100Th.Text = "99.999.999,99"
        Me.txtTienBH100Th.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBNptTh
        '
        Me.txtTienBNptTh.AccessibleName = "tongtienbnpt"
        Me.txtTienBNptTh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBNptTh.Location = New System.Drawing.Point(777, 34)
        Me.txtTienBNptTh.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBNptTh.Name = "txtTienBNptTh"
        Me.txtTienBNptTh.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBNptTh.TabIndex = 3
        Me.txtTienBNptTh.Text = "99.999.999,99"
        Me.txtTienBNptTh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBN100Th
        '
        Me.txtTienBN100Th.AccessibleName = "tongtienbn100"
        Me.txtTienBN100Th.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBN100Th.Location = New System.Drawing.Point(777, 6)
        Me.txtTienBN100Th.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBN100Th.Name = "txtTienBN100Th"
        Me.txtTienBN100Th.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBN100Th.TabIndex = 3
        Me.txtTienBN100Th.Text = "99.999.999,99"
        Me.txtTienBN100Th.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienTruTh
        '
        Me.txtTienTruTh.AccessibleName = "tongtientru"
        Me.txtTienTruTh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienTruTh.Location = New System.Drawing.Point(595, 6)
        Me.txtTienTruTh.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienTruTh.Name = "txtTienTruTh"
        Me.txtTienTruTh.Size = New System.Drawing.Size(100, 22)
        Me.txtTienTruTh.TabIndex = 3
        Me.txtTienTruTh.Text = "99.999.999,99"
        Me.txtTienTruTh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'pnlLine2Header
        '
        Me.pnlLine2Header.Controls.Add(Me.FlowLayoutPanel2)
        Me.pnlLine2Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine2Header.Location = New System.Drawing.Point(0, 139)
        Me.pnlLine2Header.Name = "pnlLine2Header"
        Me.pnlLine2Header.Size = New System.Drawing.Size(1264, 28)
        Me.pnlLine2Header.TabIndex = 7
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.lblAiLamTh)
        Me.FlowLayoutPanel2.Controls.Add(Me.grsTimKiem)
        Me.FlowLayoutPanel2.Controls.Add(Me.Label20)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(1045, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(219, 28)
        Me.FlowLayoutPanel2.TabIndex = 1
        Me.FlowLayoutPanel2.WrapContents = False
        '
        'grsTimKiem
        '
        Me.grsTimKiem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimKiem.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimKiem.DataGridView = Me.dtgTongHop
        Me.grsTimKiem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimKiem.IgnoreInvisibleColumns = False
        Me.grsTimKiem.Location = New System.Drawing.Point(40, 3)
        Me.grsTimKiem.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.grsTimKiem.Name = "grsTimKiem"
        Me.grsTimKiem.SetGridCurrentCell = False
        Me.grsTimKiem.Size = New System.Drawing.Size(115, 22)
        Me.grsTimKiem.TabIndex = 3
        '
        'Label20
        '
        Me.Label20.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(3, 6)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(31, 16)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Tì&m"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.mtsTuyenDangKy)
        Me.pnlHeader.Controls.Add(Me.mtsMaQuyenLoi)
        Me.pnlHeader.Controls.Add(Me.mtsNoiDKKCB)
        Me.pnlHeader.Controls.Add(Me.mtsDangDieuTri)
        Me.pnlHeader.Controls.Add(Me.mtsNhomThe)
        Me.pnlHeader.Controls.Add(Me.mtsMaThe)
        Me.pnlHeader.Controls.Add(Me.mtsNoiCapThe)
        Me.pnlHeader.Controls.Add(Me.mtsDoiTuong)
        Me.pnlHeader.Controls.Add(Me.Label23)
        Me.pnlHeader.Controls.Add(Me.Label38)
        Me.pnlHeader.Controls.Add(Me.Label26)
        Me.pnlHeader.Controls.Add(Me.mtsTuyenDuoi)
        Me.pnlHeader.Controls.Add(Me.Label22)
        Me.pnlHeader.Controls.Add(Me.Label24)
        Me.pnlHeader.Controls.Add(Me.Label37)
        Me.pnlHeader.Controls.Add(Me.Label25)
        Me.pnlHeader.Controls.Add(Me.Label17)
        Me.pnlHeader.Controls.Add(Me.Label21)
        Me.pnlHeader.Controls.Add(Me.uctNgayLapDen)
        Me.pnlHeader.Controls.Add(Me.Label19)
        Me.pnlHeader.Controls.Add(Me.Label18)
        Me.pnlHeader.Controls.Add(Me.uctNgayLapTu)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1264, 139)
        Me.pnlHeader.TabIndex = 6
        '
        'mtsTuyenDangKy
        '
        Me.mtsTuyenDangKy.DefaultSelectAll = True
        Me.mtsTuyenDangKy.DisplayMember = "tentuyendangky"
        Me.mtsTuyenDangKy.GridSearchTargetColums = ""
        Me.mtsTuyenDangKy.Location = New System.Drawing.Point(731, 30)
        Me.mtsTuyenDangKy.Name = "mtsTuyenDangKy"
        Me.mtsTuyenDangKy.Size = New System.Drawing.Size(215, 22)
        Me.mtsTuyenDangKy.TabIndex = 4
        Me.mtsTuyenDangKy.Text = "Không chọn"
        Me.mtsTuyenDangKy.ValueMember = "matuyendangky"
        '
        'mtsMaQuyenLoi
        '
        Me.mtsMaQuyenLoi.DefaultSelectAll = True
        Me.mtsMaQuyenLoi.DisplayMember = "maquyenloi"
        Me.mtsMaQuyenLoi.GridSearchTargetColums = ""
        Me.mtsMaQuyenLoi.Location = New System.Drawing.Point(413, 84)
        Me.mtsMaQuyenLoi.Name = "mtsMaQuyenLoi"
        Me.mtsMaQuyenLoi.Size = New System.Drawing.Size(215, 22)
        Me.mtsMaQuyenLoi.TabIndex = 4
        Me.mtsMaQuyenLoi.Text = "Không chọn"
        Me.mtsMaQuyenLoi.ValueMember = "maquyenloi"
        '
        'mtsNoiDKKCB
        '
        Me.mtsNoiDKKCB.AutoFitDropDownWidth = False
        Me.mtsNoiDKKCB.CodeColumnWidth = 50
        Me.mtsNoiDKKCB.CodeMember = "mahanhchinhndk"
        Me.mtsNoiDKKCB.DefaultSelectAll = True
        Me.mtsNoiDKKCB.DisplayMember = "tennoidangky"
        Me.mtsNoiDKKCB.DropDownWidth = 500
        Me.mtsNoiDKKCB.ExCodeColumnWidth = 50
        Me.mtsNoiDKKCB.GridSearchTargetColums = ""
        Me.mtsNoiDKKCB.Location = New System.Drawing.Point(92, 114)
        Me.mtsNoiDKKCB.Name = "mtsNoiDKKCB"
        Me.mtsNoiDKKCB.Size = New System.Drawing.Size(215, 22)
        Me.mtsNoiDKKCB.TabIndex = 4
        Me.mtsNoiDKKCB.Text = "Không chọn"
        Me.mtsNoiDKKCB.ValueMember = "manoidangky"
        '
        'mtsDangDieuTri
        '
        Me.mtsDangDieuTri.DefaultSelectAll = True
        Me.mtsDangDieuTri.DisplayMember = "tendangdieutri"
        Me.mtsDangDieuTri.GridSearchTargetColums = ""
        Me.mtsDangDieuTri.Location = New System.Drawing.Point(413, 56)
        Me.mtsDangDieuTri.Name = "mtsDangDieuTri"
        Me.mtsDangDieuTri.Size = New System.Drawing.Size(215, 22)
        Me.mtsDangDieuTri.TabIndex = 4
        Me.mtsDangDieuTri.Text = "Không chọn"
        Me.mtsDangDieuTri.ValueMember = "dangdieutri"
        '
        'mtsNhomThe
        '
        Me.mtsNhomThe.DefaultSelectAll = True
        Me.mtsNhomThe.DisplayMember = "tennhomthe"
        Me.mtsNhomThe.GridSearchTargetColums = ""
        Me.mtsNhomThe.Location = New System.Drawing.Point(731, 56)
        Me.mtsNhomThe.Name = "mtsNhomThe"
        Me.mtsNhomThe.Size = New System.Drawing.Size(215, 22)
        Me.mtsNhomThe.TabIndex = 4
        Me.mtsNhomThe.Text = "Không chọn"
        Me.mtsNhomThe.ValueMember = "manhomthe"
        '
        'mtsMaThe
        '
        Me.mtsMaThe.DefaultSelectAll = True
        Me.mtsMaThe.DisplayMember = "mathe"
        Me.mtsMaThe.GridSearchTargetColums = ""
        Me.mtsMaThe.Location = New System.Drawing.Point(92, 86)
        Me.mtsMaThe.Name = "mtsMaThe"
        Me.mtsMaThe.Size = New System.Drawing.Size(215, 22)
        Me.mtsMaThe.TabIndex = 4
        Me.mtsMaThe.Text = "Không chọn"
        Me.mtsMaThe.ValueMember = "mathe"
        '
        'mtsNoiCapThe
        '
        Me.mtsNoiCapThe.CodeMember = "manoicapthe"
        Me.mtsNoiCapThe.DefaultSelectAll = True
        Me.mtsNoiCapThe.DisplayMember = "tennoicapthe"
        Me.mtsNoiCapThe.GridSearchTargetColums = ""
        Me.mtsNoiCapThe.Location = New System.Drawing.Point(731, 84)
        Me.mtsNoiCapThe.Name = "mtsNoiCapThe"
        Me.mtsNoiCapThe.Size = New System.Drawing.Size(215, 22)
        Me.mtsNoiCapThe.TabIndex = 4
        Me.mtsNoiCapThe.Text = "Không chọn"
        Me.mtsNoiCapThe.ValueMember = "manoicapthe"
        '
        'mtsDoiTuong
        '
        Me.mtsDoiTuong.DefaultSelectAll = True
        Me.mtsDoiTuong.DisplayMember = "tendoituong"
        Me.mtsDoiTuong.GridSearchTargetColums = ""
        Me.mtsDoiTuong.Location = New System.Drawing.Point(92, 58)
        Me.mtsDoiTuong.Name = "mtsDoiTuong"
        Me.mtsDoiTuong.Size = New System.Drawing.Size(215, 22)
        Me.mtsDoiTuong.TabIndex = 4
        Me.mtsDoiTuong.Text = "Không chọn"
        Me.mtsDoiTuong.ValueMember = "madoituong"
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Location = New System.Drawing.Point(320, 87)
        Me.Label38.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(84, 16)
        Me.Label38.TabIndex = 2
        Me.Label38.Text = "Mã quyền lợi"
        '
        'mtsTuyenDuoi
        '
        Me.mtsTuyenDuoi.CodeMember = "makk"
        Me.mtsTuyenDuoi.DefaultSelectAll = True
        Me.mtsTuyenDuoi.DisplayMember = "tenkk"
        Me.mtsTuyenDuoi.GridSearchTargetColums = ""
        Me.mtsTuyenDuoi.Location = New System.Drawing.Point(92, 30)
        Me.mtsTuyenDuoi.Name = "mtsTuyenDuoi"
        Me.mtsTuyenDuoi.Size = New System.Drawing.Size(536, 22)
        Me.mtsTuyenDuoi.TabIndex = 4
        Me.mtsTuyenDuoi.Text = "Không chọn"
        Me.mtsTuyenDuoi.ValueMember = "makk"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Location = New System.Drawing.Point(3, 89)
        Me.Label37.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(48, 16)
        Me.Label37.TabIndex = 2
        Me.Label37.Text = "Mã thẻ"
        '
        'uctNgayLapDen
        '
        Me.uctNgayLapDen.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayLapDen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayLapDen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayLapDen.Location = New System.Drawing.Point(320, 4)
        Me.uctNgayLapDen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayLapDen.Name = "uctNgayLapDen"
        Me.uctNgayLapDen.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayLapDen.TabIndex = 3
        Me.uctNgayLapDen.Value = New Date(CType(0, Long))
        '
        'uctNgayLapTu
        '
        Me.uctNgayLapTu.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayLapTu.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayLapTu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayLapTu.Location = New System.Drawing.Point(92, 4)
        Me.uctNgayLapTu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayLapTu.Name = "uctNgayLapTu"
        Me.uctNgayLapTu.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayLapTu.TabIndex = 3
        Me.uctNgayLapTu.Value = New Date(CType(0, Long))
        '
        'grgDsPhieu
        '
        Me.grgDsPhieu.DataGridView = Me.dtgDsPhieu
        Me.grgDsPhieu.DisplayOn = "txtngaygr"
        Me.grgDsPhieu.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDsPhieu.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupOn = "ngaygr"
        Me.grgDsPhieu.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'grgChiTiet
        '
        Me.grgChiTiet.DataGridView = Me.dtgChiTiet
        Me.grgChiTiet.DisplayOn = "tenkhoan"
        Me.grgChiTiet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiTiet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupHeaderContentColumns = "dtcSoLuong~sum, dtcThanhTien~sum, dtcTienBH~sum, dtcTienBN~sum"
        Me.grgChiTiet.GroupHeaderRowSelectable = False
        Me.grgChiTiet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupOn = "makhoangr"
        Me.grgChiTiet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grgChiTiet.Sort = "mathanhtoanxact"
        '
        'grgTongHop
        '
        Me.grgTongHop.DataGridView = Me.dtgTongHop
        Me.grgTongHop.DisplayOn = "sophieu, tenkhoan"
        Me.grgTongHop.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgTongHop.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgTongHop.GroupHeaderContentColumns = "dtcSoLuongTh~sum, dtcThanhTienTh~sum, dtcTienBHTh~sum, dtcTienBNTh~sum"
        Me.grgTongHop.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgTongHop.GroupOn = "sophieu, makhoan"
        Me.grgTongHop.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'frmThanhToanXa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(985, 385)
        Me.ClientSize = New System.Drawing.Size(1264, 682)
        Me.Controls.Add(Me.mtvContent)
        Me.Controls.Add(Me.pnlLine1Header)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThanhToanXa"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thanh toán tuyến dưới"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlTimPhieu.ResumeLayout(False)
        Me.pnlTimPhieu.PerformLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fpnButons.ResumeLayout(False)
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.btnLuu.ResumeLayout(False)
        Me.pnlLine1Header.ResumeLayout(False)
        Me.pnlLine1Header.PerformLayout()
        Me.fpnView.ResumeLayout(False)
        Me.fpnView.PerformLayout()
        Me.mtvContent.ResumeLayout(False)
        Me.mtpThaoTacPhieu.ResumeLayout(False)
        Me.spcContent.Panel1.ResumeLayout(False)
        Me.spcContent.Panel1.PerformLayout()
        Me.spcContent.Panel2.ResumeLayout(False)
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcContent.ResumeLayout(False)
        Me.fpnTuNgayDenNgay.ResumeLayout(False)
        CType(Me.dtgLuoiTienIch, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCacLoaiTien.ResumeLayout(False)
        Me.pnlCacLoaiTien.PerformLayout()
        Me.pnlLocTim.ResumeLayout(False)
        Me.pnlLocTim.PerformLayout()
        Me.fpnSoPhieu.ResumeLayout(False)
        Me.fpnSoPhieu.PerformLayout()
        Me.pnlDortalorPhieu.ResumeLayout(False)
        Me.pnlDortalorPhieu.PerformLayout()
        Me.mtpXemTongHop.ResumeLayout(False)
        CType(Me.dtgTongHop, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCacLoaiTienTh.ResumeLayout(False)
        Me.pnlCacLoaiTienTh.PerformLayout()
        Me.pnlLine2Header.ResumeLayout(False)
        Me.pnlLine2Header.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
