Partial Class frmThanhToanBHYTTuNhan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThanhToanBHYTTuNhan))
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnExButton = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnLoc = New System.Windows.Forms.Button()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New LrSystemCore.SplitButton()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnInPhoi = New LrHelperCore.BtnInPhoi()
        Me.btnThanhToan = New LrHelperCore.BtnThanhToan()
        Me.btnLuu = New LrSystemCore.ExPanelSplitButton()
        Me.chkThanhToanSauLuu = New System.Windows.Forms.CheckBox()
        Me.btnXoa = New LrSystemCore.SplitButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAiLam = New System.Windows.Forms.LinkLabel()
        Me.btnVeKhong = New System.Windows.Forms.Button()
        Me.lblSoPhieu = New System.Windows.Forms.Label()
        Me.btnPhanTram = New System.Windows.Forms.Button()
        Me.lbPhaiNopThem = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lbBnPhaiNop = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSoPhieu = New LrSystemCore.ExTextComboBox()
        Me.btnNhapTheBH = New System.Windows.Forms.Button()
        Me.chkThanhToanTong = New CommonComponents.CheckBoxX()
        Me.pnlHanhChinh = New System.Windows.Forms.Panel()
        Me.uctHanhChinh = New LrHelperCore.uc_HanhChinh_TT()
        Me.fpnSearch = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.dtgChiPhi = New System.Windows.Forms.DataGridView()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcPhanTram = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoTienDC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcLyDoDc = New LrSystemCore.DataGridViewExTextComboBoxColumn()
        Me.dtcGhiChu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaHH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTenHH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonViTinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoLuong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonGia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTyLe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThanhTien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienBH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienCh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienDC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDaThu = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcPhuThu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhuyenMai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTlCoPhuThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCoPhuThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongCoPhuThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPhuThuTheoDm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGopNhom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongGopNhom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomTheoKhoan = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomSoPhieu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomTheoNgay = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTaiSaoKhongTheDC = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuResetThietLapCot = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTimKiem = New System.Windows.Forms.Label()
        Me.fpnTienBN = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTienPhaiNop = New System.Windows.Forms.TextBox()
        Me.txtTienDaNop = New System.Windows.Forms.TextBox()
        Me.txtTienDieuChinh = New System.Windows.Forms.TextBox()
        Me.txtTongPhaiNop = New System.Windows.Forms.TextBox()
        Me.txtTienBH = New System.Windows.Forms.TextBox()
        Me.lblTienBH = New System.Windows.Forms.Label()
        Me.txtTongChiPhi = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fpnTimKiem = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.fpnDieuKien = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnDieuKienLine1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblKhoa = New System.Windows.Forms.Label()
        Me.mtsKhoa = New LrSystemCore.MultiSelect()
        Me.lblPhong = New System.Windows.Forms.Label()
        Me.mtsPhong = New LrSystemCore.MultiSelect()
        Me.lblDonEvrofen = New System.Windows.Forms.Label()
        Me.mtsDonEvrofen = New LrSystemCore.MultiSelect()
        Me.fpnDieuKienLine2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblKhoan = New System.Windows.Forms.Label()
        Me.mtsKhoan = New LrSystemCore.MultiSelect()
        Me.lblLoaiDichVu = New System.Windows.Forms.Label()
        Me.mtsLoaiDichVu = New LrSystemCore.MultiSelect()
        Me.DataGridViewExTextComboBoxColumn1 = New LrSystemCore.DataGridViewExTextComboBoxColumn()
        Me.grgChiPhi = New LrSystemCore.GridGrouper(Me.components)
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.pnlBHTuNhan = New System.Windows.Forms.Panel()
        Me.fpnBHTuNhan = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtSoTheBHTuNhan = New System.Windows.Forms.TextBox()
        Me.lblHanTheTuNgay = New System.Windows.Forms.Label()
        Me.txtHanTheTuNgay = New System.Windows.Forms.TextBox()
        Me.lblHanTheDenNgay = New System.Windows.Forms.Label()
        Me.txtHanTheDenNgay = New System.Windows.Forms.TextBox()
        Me.lblTenCongTy = New System.Windows.Forms.Label()
        Me.txtTenCongTy = New System.Windows.Forms.TextBox()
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
        Me.pnlTienCoDinh = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtTienCoDinh = New System.Windows.Forms.TextBox()
        Me.pnlFooter.SuspendLayout()
        Me.fpnExButton.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).FlowPanelCheck.SuspendLayout()
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).FlowPanelSettings.SuspendLayout()
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).PanelFooter.SuspendLayout()
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).PanelOptions.SuspendLayout()
        CType(Me.btnInPhoi, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnThanhToan, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.btnLuu, System.Windows.Forms.Control).SuspendLayout()
        Me.pnlHanhChinh.SuspendLayout()
        Me.fpnSearch.SuspendLayout()
        CType(Me.dtgChiPhi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsAction.SuspendLayout()
        Me.fpnTienBN.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.fpnTimKiem.SuspendLayout()
        Me.fpnDieuKien.SuspendLayout()
        Me.fpnDieuKienLine1.SuspendLayout()
        Me.fpnDieuKienLine2.SuspendLayout()
        Me.pnlBHTuNhan.SuspendLayout()
        Me.fpnBHTuNhan.SuspendLayout()
        Me.pnlTienCoDinh.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnExButton)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 646)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 2
        '
        'fpnExButton
        '
        Me.fpnExButton.AutoSize = True
        Me.fpnExButton.Controls.Add(Me.btnLoc)
        Me.fpnExButton.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnExButton.Location = New System.Drawing.Point(0, 0)
        Me.fpnExButton.Name = "fpnExButton"
        Me.fpnExButton.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnExButton.Size = New System.Drawing.Size(34, 36)
        Me.fpnExButton.TabIndex = 501
        Me.fpnExButton.WrapContents = False
        '
        'btnLoc
        '
        Me.btnLoc.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLoc.FlatAppearance.BorderSize = 0
        Me.btnLoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoc.Image = CType(resources.GetObject("btnLoc.Image"), System.Drawing.Image)
        Me.btnLoc.Location = New System.Drawing.Point(6, 5)
        Me.btnLoc.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.btnLoc.Name = "btnLoc"
        Me.btnLoc.Size = New System.Drawing.Size(25, 25)
        Me.btnLoc.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnLoc, "Xem các danh sách bệnh nhân (Control + F).")
        Me.btnLoc.UseVisualStyleBackColor = True
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInPhieu)
        Me.fpnButons.Controls.Add(Me.btnInPhoi)
        Me.fpnButons.Controls.Add(Me.btnThanhToan)
        Me.fpnButons.Controls.Add(Me.btnLuu)
        Me.fpnButons.Controls.Add(Me.btnXoa)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(605, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(659, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(551, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 4
        Me.btnThoat.Text = "Thoát (&Esc)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
        '
        '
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
        '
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
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        '
        '
        '
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(0, 0)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        '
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
        '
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
        Me.btnInPhieu.KeyMauIn = "BtnInDieuChinh"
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
        Me.btnInPhieu.Location = New System.Drawing.Point(443, 3)
        Me.btnInPhieu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnInPhieu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.Name = "btnInPhieu"
        '
        '
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(0, 222)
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
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(295, 28)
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
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Up
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 4
        Me.btnInPhieu.Text = "&In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInPhieu.UseVisualStyleBackColor = True
        '
        'btnInPhoi
        '
        '
        '
        '
        Me.btnInPhoi.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhoi.CheckInLuon.AutoSize = True
        Me.btnInPhoi.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.btnInPhoi.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhoi.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhoi.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInPhoi.CheckInLuon.TabIndex = 0
        Me.btnInPhoi.CheckInLuon.Text = "In &luôn"
        Me.btnInPhoi.CheckInLuon.UseVisualStyleBackColor = True
        '
        '
        '
        Me.btnInPhoi.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhoi.CheckMacDinh.AutoSize = True
        Me.btnInPhoi.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInPhoi.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhoi.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhoi.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInPhoi.CheckMacDinh.TabIndex = 0
        Me.btnInPhoi.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhoi.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhoi.chkInLuon = Me.btnInPhoi.CheckInLuon
        '
        '
        '
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhoi.ExPanel.Location = New System.Drawing.Point(827, 237)
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        Me.btnInPhoi.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhoi.ExPanel.Size = New System.Drawing.Size(415, 413)
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        '
        '
        '
        Me.btnInPhoi.FlowPanelCheck.AutoSize = True
        Me.btnInPhoi.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhoi.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhoi.FlowPanelCheck.Location = New System.Drawing.Point(187, 0)
        Me.btnInPhoi.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhoi.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInPhoi.FlowPanelCheck.TabIndex = 0
        Me.btnInPhoi.FlowPanelCheck.WrapContents = False
        '
        '
        '
        Me.btnInPhoi.FlowPanelSettings.AutoSize = True
        Me.btnInPhoi.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhoi.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhoi.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhoi.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhoi.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.btnInPhoi.FlowPanelSettings.TabIndex = 0
        Me.btnInPhoi.FlowPanelSettings.WrapContents = False
        Me.btnInPhoi.Image = CType(resources.GetObject("btnInPhoi.Image"), System.Drawing.Image)
        Me.btnInPhoi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        '
        '
        Me.btnInPhoi.LinkLeGiay.AutoSize = True
        Me.btnInPhoi.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhoi.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoi.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhoi.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInPhoi.LinkLeGiay.TabIndex = 0
        Me.btnInPhoi.LinkLeGiay.TabStop = True
        Me.btnInPhoi.LinkLeGiay.Text = "LG"
        Me.btnInPhoi.LinkLeGiay.Visible = False
        '
        '
        '
        Me.btnInPhoi.LinkLichSu.AutoSize = True
        Me.btnInPhoi.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInPhoi.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoi.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhoi.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhoi.LinkLichSu.TabIndex = 0
        Me.btnInPhoi.LinkLichSu.TabStop = True
        Me.btnInPhoi.LinkLichSu.Text = "LS"
        Me.btnInPhoi.LinkLichSu.Visible = False
        '
        '
        '
        Me.btnInPhoi.LinkThietLap.AutoSize = True
        Me.btnInPhoi.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInPhoi.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoi.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhoi.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhoi.LinkThietLap.TabIndex = 0
        Me.btnInPhoi.LinkThietLap.TabStop = True
        Me.btnInPhoi.LinkThietLap.Text = "TL"
        Me.btnInPhoi.LinkThietLap.Visible = False
        Me.btnInPhoi.Location = New System.Drawing.Point(333, 3)
        Me.btnInPhoi.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInPhoi.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnInPhoi.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnInPhoi.Name = "btnInPhoi"
        Me.btnInPhoi.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        '
        '
        Me.btnInPhoi.PanelFooter.Location = New System.Drawing.Point(1, 384)
        Me.btnInPhoi.PanelFooter.Name = "PnlFooter"
        Me.btnInPhoi.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhoi.PanelFooter.Size = New System.Drawing.Size(413, 28)
        Me.btnInPhoi.PanelFooter.TabIndex = 0
        '
        '
        '
        Me.btnInPhoi.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhoi.PanelHeader.Name = "PnlHeader"
        Me.btnInPhoi.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhoi.PanelHeader.Size = New System.Drawing.Size(375, 28)
        Me.btnInPhoi.PanelHeader.TabIndex = 0
        '
        '
        '
        Me.btnInPhoi.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhoi.PanelLeft.Name = "PnlLeft"
        Me.btnInPhoi.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhoi.PanelLeft.TabIndex = 0
        '
        '
        '
        Me.btnInPhoi.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhoi.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhoi.PanelOptions.Name = "PnlOptions"
        Me.btnInPhoi.PanelOptions.Size = New System.Drawing.Size(413, 26)
        Me.btnInPhoi.PanelOptions.TabIndex = 0
        '
        '
        '
        Me.btnInPhoi.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhoi.PanelRight.Name = "PnlRight"
        Me.btnInPhoi.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhoi.PanelRight.TabIndex = 1
        Me.btnInPhoi.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhoi.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhoi.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Up
        Me.btnInPhoi.Size = New System.Drawing.Size(110, 30)
        Me.btnInPhoi.SplitImage = CType(resources.GetObject("btnInPhoi.SplitImage"), System.Drawing.Image)
        Me.btnInPhoi.TabIndex = 3
        Me.btnInPhoi.Text = "&In bảng kê"
        Me.btnInPhoi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhoi, "In bảng kê thanh toán (F9 hoặc Control + P)")
        '
        'btnThanhToan
        '
        Me.btnThanhToan.BtnInPhoi = Nothing
        '
        '
        '
        CType(Me.btnThanhToan.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        CType(Me.btnThanhToan.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThanhToan.ExPanel.Location = New System.Drawing.Point(0, 0)
        CType(Me.btnThanhToan.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        Me.btnThanhToan.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThanhToan.ExPanel.Size = New System.Drawing.Size(350, 225)
        CType(Me.btnThanhToan.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        Me.btnThanhToan.ExPanelSize = New System.Drawing.Size(350, 225)
        Me.btnThanhToan.Image = CType(resources.GetObject("btnThanhToan.Image"), System.Drawing.Image)
        Me.btnThanhToan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThanhToan.Location = New System.Drawing.Point(219, 3)
        Me.btnThanhToan.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThanhToan.Name = "btnThanhToan"
        Me.btnThanhToan.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.btnThanhToan.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThanhToan.PopupAutoClose = False
        Me.btnThanhToan.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThanhToan.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Up
        Me.btnThanhToan.Size = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.SplitImage = CType(resources.GetObject("btnThanhToan.SplitImage"), System.Drawing.Image)
        Me.btnThanhToan.TabIndex = 2
        Me.btnThanhToan.Text = "Thanh toán"
        Me.btnThanhToan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnLuu
        '
        Me.btnLuu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnLuu.ExPanel.Controls.Add(Me.chkThanhToanSauLuu)
        Me.btnLuu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLuu.ExPanel.Location = New System.Drawing.Point(829, 465)
        Me.btnLuu.ExPanel.Name = "ExPanel"
        Me.btnLuu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnLuu.ExPanel.Size = New System.Drawing.Size(423, 184)
        Me.btnLuu.ExPanel.TabIndex = 0
        Me.btnLuu.ExPanelSize = New System.Drawing.Size(423, 184)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.Image = My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(111, 3)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLuu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnLuu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Up
        Me.btnLuu.Size = New System.Drawing.Size(105, 30)
        Me.btnLuu.SplitImage = CType(resources.GetObject("btnLuu.SplitImage"), System.Drawing.Image)
        Me.btnLuu.TabIndex = 1
        Me.btnLuu.Text = "&Lưu (F2)"
        Me.btnLuu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnLuu, "Lưu thiết lập")
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'chkThanhToanSauLuu
        '
        Me.chkThanhToanSauLuu.AutoSize = True
        Me.chkThanhToanSauLuu.Location = New System.Drawing.Point(6, 5)
        Me.chkThanhToanSauLuu.Name = "chkThanhToanSauLuu"
        Me.chkThanhToanSauLuu.Size = New System.Drawing.Size(230, 20)
        Me.chkThanhToanSauLuu.TabIndex = 0
        Me.chkThanhToanSauLuu.Text = "Thanh toán ra viện luôn sau khi lưu"
        Me.ToolTip.SetToolTip(Me.chkThanhToanSauLuu, "Thực hiện thanh toán ra viện cho bệnh nhân luôn sau khi lưu")
        Me.chkThanhToanSauLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.Image = My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(3, 3)
        Me.btnXoa.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnXoa.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(105, 30)
        Me.btnXoa.SplitButtonVisible = False
        Me.btnXoa.SplitImage = CType(resources.GetObject("btnXoa.SplitImage"), System.Drawing.Image)
        Me.btnXoa.TabIndex = 0
        Me.btnXoa.Text = "&Xóa (F8)"
        Me.btnXoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXoa, "Xóa tất cả điều chỉnh đã nhập")
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'lblAiLam
        '
        Me.lblAiLam.AutoSize = True
        Me.lblAiLam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAiLam.Location = New System.Drawing.Point(64, 6)
        Me.lblAiLam.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lblAiLam.Size = New System.Drawing.Size(54, 16)
        Me.lblAiLam.TabIndex = 4
        Me.lblAiLam.TabStop = True
        Me.lblAiLam.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.lblAiLam, "Xem thông tin liên quan đến lịch sử điều chỉnh chi phí của bệnh nhân.")
        '
        'btnVeKhong
        '
        Me.btnVeKhong.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnVeKhong.FlatAppearance.BorderSize = 0
        Me.btnVeKhong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVeKhong.Image = My.Resources.Resources.DcKhong
        Me.btnVeKhong.Location = New System.Drawing.Point(32, 3)
        Me.btnVeKhong.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnVeKhong.Name = "btnVeKhong"
        Me.btnVeKhong.Size = New System.Drawing.Size(22, 22)
        Me.btnVeKhong.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnVeKhong, resources.GetString("btnVeKhong.ToolTip"))
        Me.btnVeKhong.UseVisualStyleBackColor = True
        '
        'lblSoPhieu
        '
        Me.lblSoPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSoPhieu.AutoSize = True
        Me.lblSoPhieu.Location = New System.Drawing.Point(3, 6)
        Me.lblSoPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(61, 16)
        Me.lblSoPhieu.TabIndex = 0
        Me.lblSoPhieu.Text = "Số &phiếu"
        Me.ToolTip.SetToolTip(Me.lblSoPhieu, "Chọn số phiếu để xem chi phí.")
        '
        'btnPhanTram
        '
        Me.btnPhanTram.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnPhanTram.FlatAppearance.BorderSize = 0
        Me.btnPhanTram.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhanTram.Image = My.Resources.Resources.PhanTram
        Me.btnPhanTram.Location = New System.Drawing.Point(7, 3)
        Me.btnPhanTram.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnPhanTram.Name = "btnPhanTram"
        Me.btnPhanTram.Size = New System.Drawing.Size(22, 22)
        Me.btnPhanTram.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnPhanTram, resources.GetString("btnPhanTram.ToolTip"))
        Me.btnPhanTram.UseVisualStyleBackColor = True
        '
        'lbPhaiNopThem
        '
        Me.lbPhaiNopThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPhaiNopThem.Location = New System.Drawing.Point(1074, 7)
        Me.lbPhaiNopThem.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.lbPhaiNopThem.Name = "lbPhaiNopThem"
        Me.lbPhaiNopThem.Size = New System.Drawing.Size(77, 16)
        Me.lbPhaiNopThem.TabIndex = 10
        Me.lbPhaiNopThem.Text = "Còn P.Nộp"
        Me.ToolTip.SetToolTip(Me.lbPhaiNopThem, "Tổng tiền bệnh nhân còn phải nộp")
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(883, 7)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 16)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "BN đã nộp"
        Me.ToolTip.SetToolTip(Me.Label2, "Tổng tiền bệnh nhân đã nộp (Tiền tạm ứng + tiền thu - tiền chi)")
        '
        'lbBnPhaiNop
        '
        Me.lbBnPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBnPhaiNop.Location = New System.Drawing.Point(481, 7)
        Me.lbBnPhaiNop.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.lbBnPhaiNop.Name = "lbBnPhaiNop"
        Me.lbBnPhaiNop.Size = New System.Drawing.Size(85, 16)
        Me.lbBnPhaiNop.TabIndex = 4
        Me.lbBnPhaiNop.Text = "BN phải nộp"
        Me.ToolTip.SetToolTip(Me.lbBnPhaiNop, "Tổng tiền bệnh nhân phải nộp.")
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.Location = New System.Drawing.Point(87, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(77, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Tổng C.Phí"
        Me.ToolTip.SetToolTip(Me.Label1, "Tổng chi phí đã phát sinh của bệnh nhân")
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(682, 7)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Tiền Đ.Chỉnh"
        Me.ToolTip.SetToolTip(Me.Label3, "Tổng tiền điều chỉnh")
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.AccessibleName = "tenphong"
        Me.txtSoPhieu.AutoFitDropDownWidth = False
        Me.txtSoPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoPhieu.DescriptionColumnWidth = 115
        Me.txtSoPhieu.DescriptionMember = "ngay"
        Me.txtSoPhieu.DisplayMember = "sophieu"
        Me.txtSoPhieu.DropDownWidth = 250
        Me.txtSoPhieu.EmptyTextValidateAction = LrSystemCore.ExTextComboBox.EmptyTextValidateActions.Keep
        Me.txtSoPhieu.Image = CType(resources.GetObject("txtSoPhieu.Image"), System.Drawing.Image)
        Me.txtSoPhieu.Location = New System.Drawing.Point(67, 3)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(100, 22)
        Me.txtSoPhieu.Sort = "ngay"
        Me.txtSoPhieu.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.txtSoPhieu, "Chọn phiếu để xem.")
        Me.txtSoPhieu.ValueMember = "mathanhtoan"
        '
        'btnNhapTheBH
        '
        Me.btnNhapTheBH.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnNhapTheBH.FlatAppearance.BorderSize = 0
        Me.btnNhapTheBH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNhapTheBH.Image = My.Resources.Resources.Edit
        Me.btnNhapTheBH.Location = New System.Drawing.Point(1083, 3)
        Me.btnNhapTheBH.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnNhapTheBH.Name = "btnNhapTheBH"
        Me.btnNhapTheBH.Size = New System.Drawing.Size(22, 22)
        Me.btnNhapTheBH.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.btnNhapTheBH, "Sửa thông tin BHYT tư nhân")
        Me.btnNhapTheBH.UseVisualStyleBackColor = True
        '
        'chkThanhToanTong
        '
        Me.chkThanhToanTong.Location = New System.Drawing.Point(3, 4)
        Me.chkThanhToanTong.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.chkThanhToanTong.Name = "chkThanhToanTong"
        Me.chkThanhToanTong.ReadOnly = True
        Me.chkThanhToanTong.Size = New System.Drawing.Size(334, 19)
        Me.chkThanhToanTong.TabIndex = 1
        Me.chkThanhToanTong.Text = "BHYT tư nhân thanh toán với tổng số tiền cố định"
        Me.ToolTip.SetToolTip(Me.chkThanhToanTong, "Trong trường hợp BHYT tư nhân thanh toán với số tiền cố định thì tích vào đây")
        Me.chkThanhToanTong.UseVisualStyleBackColor = True
        '
        'pnlHanhChinh
        '
        Me.pnlHanhChinh.Controls.Add(Me.uctHanhChinh)
        Me.pnlHanhChinh.Controls.Add(Me.fpnSearch)
        Me.pnlHanhChinh.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHanhChinh.Location = New System.Drawing.Point(0, 0)
        Me.pnlHanhChinh.Name = "pnlHanhChinh"
        Me.pnlHanhChinh.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.pnlHanhChinh.Size = New System.Drawing.Size(1264, 29)
        Me.pnlHanhChinh.TabIndex = 0
        '
        'uctHanhChinh
        '
        Me.uctHanhChinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctHanhChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctHanhChinh.Location = New System.Drawing.Point(0, 1)
        Me.uctHanhChinh.Name = "uctHanhChinh"
        Me.uctHanhChinh.Padding = New System.Windows.Forms.Padding(0, 3, 0, 4)
        Me.uctHanhChinh.Size = New System.Drawing.Size(1143, 27)
        Me.uctHanhChinh.TabIndex = 0
        '
        'fpnSearch
        '
        Me.fpnSearch.AutoSize = True
        Me.fpnSearch.Controls.Add(Me.lblAiLam)
        Me.fpnSearch.Controls.Add(Me.Label6)
        Me.fpnSearch.Controls.Add(Me.btnVeKhong)
        Me.fpnSearch.Controls.Add(Me.btnPhanTram)
        Me.fpnSearch.Controls.Add(Me.Label4)
        Me.fpnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnSearch.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSearch.Location = New System.Drawing.Point(1143, 1)
        Me.fpnSearch.Name = "fpnSearch"
        Me.fpnSearch.Size = New System.Drawing.Size(121, 27)
        Me.fpnSearch.TabIndex = 503
        Me.fpnSearch.WrapContents = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(57, 7)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1, 16)
        Me.Label6.TabIndex = 8
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(3, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1, 16)
        Me.Label4.TabIndex = 9
        '
        'dtgChiPhi
        '
        Me.dtgChiPhi.AllowUserToAddRows = False
        Me.dtgChiPhi.AllowUserToOrderColumns = True
        Me.dtgChiPhi.AllowUserToResizeRows = False
        Me.dtgChiPhi.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle14.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiPhi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle14
        Me.dtgChiPhi.ColumnHeadersHeight = 28
        Me.dtgChiPhi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiPhi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcPhanTram, Me.dtcSoTienDC, Me.dtcLyDoDc, Me.dtcGhiChu, Me.dtcMaHH, Me.dtcTenHH, Me.dtcSoPhieu, Me.dtcNgayLap, Me.dtcKhoan, Me.dtcDonViTinh, Me.dtcSoLuong, Me.dtcDonGia, Me.dtcTyLe, Me.dtcThanhTien, Me.dtcTienBH, Me.dtcTienBN, Me.dtcTienCh, Me.dtcTienDC, Me.dtcDaThu, Me.dtcPhuThu, Me.dtcKhuyenMai})
        Me.dtgChiPhi.ContextMenuStrip = Me.cmsAction
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiPhi.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtgChiPhi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiPhi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiPhi.EnableHeadersVisualStyles = False
        Me.dtgChiPhi.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiPhi.Location = New System.Drawing.Point(0, 150)
        Me.dtgChiPhi.Name = "dtgChiPhi"
        Me.dtgChiPhi.RowHeadersWidth = 24
        Me.dtgChiPhi.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiPhi.Size = New System.Drawing.Size(1264, 467)
        Me.dtgChiPhi.TabIndex = 1
        '
        'dtcChon
        '
        Me.dtcChon.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 40.0!
        Me.dtcChon.HeaderText = "Chọn"
        Me.dtcChon.Name = "dtcChon"
        Me.dtcChon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcChon.Width = 40
        '
        'dtcPhanTram
        '
        Me.dtcPhanTram.DataPropertyName = "phantramabs"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N0"
        Me.dtcPhanTram.DefaultCellStyle = DataGridViewCellStyle15
        Me.dtcPhanTram.FillWeight = 65.0!
        Me.dtcPhanTram.HeaderText = "% Trả"
        Me.dtcPhanTram.Name = "dtcPhanTram"
        Me.dtcPhanTram.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcPhanTram.ToolTipText = "Phần trăm BHYT tư nhân chi trả / Số tiền bệnh nhân phải nộp"
        Me.dtcPhanTram.Width = 65
        '
        'dtcSoTienDC
        '
        Me.dtcSoTienDC.DataPropertyName = "tientunhanabs"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcSoTienDC.DefaultCellStyle = DataGridViewCellStyle1
        Me.dtcSoTienDC.FillWeight = 85.0!
        Me.dtcSoTienDC.HeaderText = "Số tiền"
        Me.dtcSoTienDC.Name = "dtcSoTienDC"
        Me.dtcSoTienDC.ReadOnly = True
        Me.dtcSoTienDC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcSoTienDC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoTienDC.ToolTipText = "Số tiền BHYT chi trả"
        Me.dtcSoTienDC.Width = 85
        '
        'dtcLyDoDc
        '
        Me.dtcLyDoDc.AutoFitDropDownWidth = False
        Me.dtcLyDoDc.CodeMember = "malydodc"
        Me.dtcLyDoDc.DataPropertyName = "malydodc"
        Me.dtcLyDoDc.DisplayMember = "tenlydodc"
        Me.dtcLyDoDc.DisplayStyle = LrSystemCore.DataGridViewExTextComboBoxColumn.DisplayStyles.Description
        Me.dtcLyDoDc.DropDownWidth = 300
        Me.dtcLyDoDc.FillWeight = 150.0!
        Me.dtcLyDoDc.HeaderText = "Lý do"
        Me.dtcLyDoDc.Name = "dtcLyDoDc"
        Me.dtcLyDoDc.ReadOnly = True
        Me.dtcLyDoDc.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcLyDoDc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcLyDoDc.ToolTipText = "Lý do thống kê"
        Me.dtcLyDoDc.ValueMember = "malydodc"
        Me.dtcLyDoDc.Width = 150
        '
        'dtcGhiChu
        '
        Me.dtcGhiChu.DataPropertyName = "ghichu"
        Me.dtcGhiChu.FillWeight = 150.0!
        Me.dtcGhiChu.HeaderText = "Ghi chú"
        Me.dtcGhiChu.Name = "dtcGhiChu"
        Me.dtcGhiChu.ReadOnly = True
        Me.dtcGhiChu.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcGhiChu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcGhiChu.ToolTipText = "Nội dung ghi chú"
        Me.dtcGhiChu.Width = 150
        '
        'dtcMaHH
        '
        Me.dtcMaHH.DataPropertyName = "maview"
        Me.dtcMaHH.FillWeight = 55.0!
        Me.dtcMaHH.HeaderText = "Mã"
        Me.dtcMaHH.Name = "dtcMaHH"
        Me.dtcMaHH.ReadOnly = True
        Me.dtcMaHH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcMaHH.ToolTipText = "Mã khoản"
        Me.dtcMaHH.Width = 55
        '
        'dtcTenHH
        '
        Me.dtcTenHH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcTenHH.DataPropertyName = "tenhh"
        Me.dtcTenHH.FillWeight = 185.0!
        Me.dtcTenHH.HeaderText = "Tên chi phí"
        Me.dtcTenHH.MinimumWidth = 185
        Me.dtcTenHH.Name = "dtcTenHH"
        Me.dtcTenHH.ReadOnly = True
        Me.dtcTenHH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTenHH.ToolTipText = "Tên chi phí"
        Me.dtcTenHH.Width = 185
        '
        'dtcSoPhieu
        '
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.FillWeight = 85.0!
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = True
        Me.dtcSoPhieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoPhieu.ToolTipText = "Số phiếu"
        Me.dtcSoPhieu.Width = 85
        '
        'dtcNgayLap
        '
        Me.dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle16.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle16
        Me.dtcNgayLap.FillWeight = 55.0!
        Me.dtcNgayLap.HeaderText = "Ng.Lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = True
        Me.dtcNgayLap.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayLap.ToolTipText = "Ngày lập phiếu"
        Me.dtcNgayLap.Width = 55
        '
        'dtcKhoan
        '
        Me.dtcKhoan.DataPropertyName = "tenkhoan"
        Me.dtcKhoan.FillWeight = 65.0!
        Me.dtcKhoan.HeaderText = "Khoản"
        Me.dtcKhoan.Name = "dtcKhoan"
        Me.dtcKhoan.ReadOnly = True
        Me.dtcKhoan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcKhoan.ToolTipText = "Khoản thanh toán"
        Me.dtcKhoan.Width = 65
        '
        'dtcDonViTinh
        '
        Me.dtcDonViTinh.DataPropertyName = "donvitinh"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dtcDonViTinh.DefaultCellStyle = DataGridViewCellStyle17
        Me.dtcDonViTinh.FillWeight = 37.0!
        Me.dtcDonViTinh.HeaderText = "Đ.V"
        Me.dtcDonViTinh.Name = "dtcDonViTinh"
        Me.dtcDonViTinh.ReadOnly = True
        Me.dtcDonViTinh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDonViTinh.ToolTipText = "Đơn vị tính"
        Me.dtcDonViTinh.Width = 37
        '
        'dtcSoLuong
        '
        Me.dtcSoLuong.DataPropertyName = "soluong"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcSoLuong.DefaultCellStyle = DataGridViewCellStyle18
        Me.dtcSoLuong.FillWeight = 40.0!
        Me.dtcSoLuong.HeaderText = "S.L"
        Me.dtcSoLuong.Name = "dtcSoLuong"
        Me.dtcSoLuong.ReadOnly = True
        Me.dtcSoLuong.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoLuong.ToolTipText = "Số lượng"
        Me.dtcSoLuong.Width = 40
        '
        'dtcDonGia
        '
        Me.dtcDonGia.DataPropertyName = "dongia"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcDonGia.DefaultCellStyle = DataGridViewCellStyle19
        Me.dtcDonGia.FillWeight = 70.0!
        Me.dtcDonGia.HeaderText = "Đơn giá"
        Me.dtcDonGia.Name = "dtcDonGia"
        Me.dtcDonGia.ReadOnly = True
        Me.dtcDonGia.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDonGia.ToolTipText = "Đơn giá"
        Me.dtcDonGia.Width = 70
        '
        'dtcTyLe
        '
        Me.dtcTyLe.DataPropertyName = "tyle"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTyLe.DefaultCellStyle = DataGridViewCellStyle20
        Me.dtcTyLe.FillWeight = 32.0!
        Me.dtcTyLe.HeaderText = "T.lệ"
        Me.dtcTyLe.Name = "dtcTyLe"
        Me.dtcTyLe.ReadOnly = True
        Me.dtcTyLe.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTyLe.Width = 32
        '
        'dtcThanhTien
        '
        Me.dtcThanhTien.DataPropertyName = "thanhtien"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcThanhTien.DefaultCellStyle = DataGridViewCellStyle21
        Me.dtcThanhTien.FillWeight = 75.0!
        Me.dtcThanhTien.HeaderText = "Th.Tiền"
        Me.dtcThanhTien.Name = "dtcThanhTien"
        Me.dtcThanhTien.ReadOnly = True
        Me.dtcThanhTien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcThanhTien.ToolTipText = "Thành tiền"
        Me.dtcThanhTien.Width = 75
        '
        'dtcTienBH
        '
        Me.dtcTienBH.DataPropertyName = "tienbh"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienBH.DefaultCellStyle = DataGridViewCellStyle22
        Me.dtcTienBH.FillWeight = 75.0!
        Me.dtcTienBH.HeaderText = "Tiền BH"
        Me.dtcTienBH.Name = "dtcTienBH"
        Me.dtcTienBH.ToolTipText = "Tiền BHYT trả"
        Me.dtcTienBH.Width = 75
        '
        'dtcTienBN
        '
        Me.dtcTienBN.DataPropertyName = "tienbn"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienBN.DefaultCellStyle = DataGridViewCellStyle23
        Me.dtcTienBN.FillWeight = 75.0!
        Me.dtcTienBN.HeaderText = "Tiền BN"
        Me.dtcTienBN.Name = "dtcTienBN"
        Me.dtcTienBN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienBN.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.dtcTienBN.Width = 75
        '
        'dtcTienCh
        '
        Me.dtcTienCh.DataPropertyName = "tiench"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienCh.DefaultCellStyle = DataGridViewCellStyle24
        Me.dtcTienCh.FillWeight = 75.0!
        Me.dtcTienCh.HeaderText = "Tiền Ch"
        Me.dtcTienCh.Name = "dtcTienCh"
        Me.dtcTienCh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienCh.ToolTipText = "Tiền chênh"
        Me.dtcTienCh.Width = 75
        '
        'dtcTienDC
        '
        Me.dtcTienDC.DataPropertyName = "tiendc"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienDC.DefaultCellStyle = DataGridViewCellStyle25
        Me.dtcTienDC.FillWeight = 75.0!
        Me.dtcTienDC.HeaderText = "Tiền ĐC"
        Me.dtcTienDC.Name = "dtcTienDC"
        Me.dtcTienDC.ToolTipText = "Tiền điều chỉnh = Tiền phụ thu - Tiền khuyến mại + Tiền điều chỉnh người dùng nhậ" & _
            "p"
        Me.dtcTienDC.Width = 75
        '
        'dtcDaThu
        '
        Me.dtcDaThu.DataPropertyName = "dathu"
        Me.dtcDaThu.FillWeight = 35.0!
        Me.dtcDaThu.HeaderText = "Đ.T"
        Me.dtcDaThu.Name = "dtcDaThu"
        Me.dtcDaThu.ReadOnly = True
        Me.dtcDaThu.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaThu.ToolTipText = "Chi phí đã phát sinh tiền thu"
        Me.dtcDaThu.Width = 35
        '
        'dtcPhuThu
        '
        Me.dtcPhuThu.DataPropertyName = "tiendcphuthu"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcPhuThu.DefaultCellStyle = DataGridViewCellStyle26
        Me.dtcPhuThu.FillWeight = 75.0!
        Me.dtcPhuThu.HeaderText = "Phụ thu"
        Me.dtcPhuThu.Name = "dtcPhuThu"
        Me.dtcPhuThu.ToolTipText = "Tiền phụ thu"
        Me.dtcPhuThu.Width = 75
        '
        'dtcKhuyenMai
        '
        Me.dtcKhuyenMai.DataPropertyName = "tiendckhuyenmaiabs"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcKhuyenMai.DefaultCellStyle = DataGridViewCellStyle27
        Me.dtcKhuyenMai.FillWeight = 75.0!
        Me.dtcKhuyenMai.HeaderText = "Kh.Mại"
        Me.dtcKhuyenMai.Name = "dtcKhuyenMai"
        Me.dtcKhuyenMai.ToolTipText = "Tiền khuyến mại"
        Me.dtcKhuyenMai.Width = 75
        '
        'cmsAction
        '
        Me.cmsAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTlCoPhuThu, Me.ToolStripSeparator1, Me.mnuGopNhom, Me.ToolStripSeparator2, Me.mnuTaiSaoKhongTheDC, Me.ToolStripSeparator3, Me.mnuResetThietLapCot})
        Me.cmsAction.Name = "cmsChiPhi"
        Me.cmsAction.Size = New System.Drawing.Size(321, 110)
        '
        'mnuTlCoPhuThu
        '
        Me.mnuTlCoPhuThu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCoPhuThu, Me.mnuKhongCoPhuThu, Me.mnuPhuThuTheoDm})
        Me.mnuTlCoPhuThu.Name = "mnuTlCoPhuThu"
        Me.mnuTlCoPhuThu.Size = New System.Drawing.Size(320, 22)
        Me.mnuTlCoPhuThu.Text = "Thiết lập có phụ thu"
        '
        'mnuCoPhuThu
        '
        Me.mnuCoPhuThu.Name = "mnuCoPhuThu"
        Me.mnuCoPhuThu.Size = New System.Drawing.Size(157, 22)
        Me.mnuCoPhuThu.Text = "Có"
        '
        'mnuKhongCoPhuThu
        '
        Me.mnuKhongCoPhuThu.Name = "mnuKhongCoPhuThu"
        Me.mnuKhongCoPhuThu.Size = New System.Drawing.Size(157, 22)
        Me.mnuKhongCoPhuThu.Text = "Không"
        '
        'mnuPhuThuTheoDm
        '
        Me.mnuPhuThuTheoDm.Checked = True
        Me.mnuPhuThuTheoDm.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuPhuThuTheoDm.Name = "mnuPhuThuTheoDm"
        Me.mnuPhuThuTheoDm.Size = New System.Drawing.Size(157, 22)
        Me.mnuPhuThuTheoDm.Text = "Theo danh mục"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(317, 6)
        '
        'mnuGopNhom
        '
        Me.mnuGopNhom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhongGopNhom, Me.mnuNhomTheoKhoan, Me.mnuNhomSoPhieu, Me.mnuNhomTheoNgay})
        Me.mnuGopNhom.Name = "mnuGopNhom"
        Me.mnuGopNhom.Size = New System.Drawing.Size(320, 22)
        Me.mnuGopNhom.Text = "&Gộp nhóm theo"
        '
        'mnuKhongGopNhom
        '
        Me.mnuKhongGopNhom.Name = "mnuKhongGopNhom"
        Me.mnuKhongGopNhom.Size = New System.Drawing.Size(148, 22)
        Me.mnuKhongGopNhom.Text = "&Không nhóm"
        '
        'mnuNhomTheoKhoan
        '
        Me.mnuNhomTheoKhoan.Checked = True
        Me.mnuNhomTheoKhoan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuNhomTheoKhoan.Name = "mnuNhomTheoKhoan"
        Me.mnuNhomTheoKhoan.Size = New System.Drawing.Size(148, 22)
        Me.mnuNhomTheoKhoan.Text = "Theo khoản"
        '
        'mnuNhomSoPhieu
        '
        Me.mnuNhomSoPhieu.Name = "mnuNhomSoPhieu"
        Me.mnuNhomSoPhieu.Size = New System.Drawing.Size(148, 22)
        Me.mnuNhomSoPhieu.Text = "Theo &số phiếu"
        '
        'mnuNhomTheoNgay
        '
        Me.mnuNhomTheoNgay.Name = "mnuNhomTheoNgay"
        Me.mnuNhomTheoNgay.Size = New System.Drawing.Size(148, 22)
        Me.mnuNhomTheoNgay.Text = "Theo &ngày"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(317, 6)
        '
        'mnuTaiSaoKhongTheDC
        '
        Me.mnuTaiSaoKhongTheDC.Name = "mnuTaiSaoKhongTheDC"
        Me.mnuTaiSaoKhongTheDC.Size = New System.Drawing.Size(320, 22)
        Me.mnuTaiSaoKhongTheDC.Text = "Tại sao tôi không thể thao tác trên chi phí này?"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(317, 6)
        '
        'mnuResetThietLapCot
        '
        Me.mnuResetThietLapCot.Name = "mnuResetThietLapCot"
        Me.mnuResetThietLapCot.Size = New System.Drawing.Size(320, 22)
        Me.mnuResetThietLapCot.Text = "Reset thiết lập cột về mặc định"
        '
        'lblTimKiem
        '
        Me.lblTimKiem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimKiem.AutoSize = True
        Me.lblTimKiem.Location = New System.Drawing.Point(173, 6)
        Me.lblTimKiem.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblTimKiem.Name = "lblTimKiem"
        Me.lblTimKiem.Size = New System.Drawing.Size(31, 16)
        Me.lblTimKiem.TabIndex = 2
        Me.lblTimKiem.Text = "Tì&m"
        '
        'fpnTienBN
        '
        Me.fpnTienBN.AutoSize = True
        Me.fpnTienBN.Controls.Add(Me.txtTienPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.lbPhaiNopThem)
        Me.fpnTienBN.Controls.Add(Me.txtTienDaNop)
        Me.fpnTienBN.Controls.Add(Me.Label2)
        Me.fpnTienBN.Controls.Add(Me.txtTienDieuChinh)
        Me.fpnTienBN.Controls.Add(Me.Label3)
        Me.fpnTienBN.Controls.Add(Me.txtTongPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.lbBnPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.txtTienBH)
        Me.fpnTienBN.Controls.Add(Me.lblTienBH)
        Me.fpnTienBN.Controls.Add(Me.txtTongChiPhi)
        Me.fpnTienBN.Controls.Add(Me.Label1)
        Me.fpnTienBN.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnTienBN.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnTienBN.Location = New System.Drawing.Point(0, 617)
        Me.fpnTienBN.Name = "fpnTienBN"
        Me.fpnTienBN.Size = New System.Drawing.Size(1264, 29)
        Me.fpnTienBN.TabIndex = 3
        Me.fpnTienBN.WrapContents = False
        '
        'txtTienPhaiNop
        '
        Me.txtTienPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienPhaiNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienPhaiNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienPhaiNop.ForeColor = System.Drawing.Color.Red
        Me.txtTienPhaiNop.Location = New System.Drawing.Point(1154, 4)
        Me.txtTienPhaiNop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtTienPhaiNop.Name = "txtTienPhaiNop"
        Me.txtTienPhaiNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTienPhaiNop.TabIndex = 11
        Me.txtTienPhaiNop.Text = "10.000.000,00"
        Me.txtTienPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienDaNop
        '
        Me.txtTienDaNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienDaNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienDaNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienDaNop.ForeColor = System.Drawing.Color.Blue
        Me.txtTienDaNop.Location = New System.Drawing.Point(961, 4)
        Me.txtTienDaNop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtTienDaNop.Name = "txtTienDaNop"
        Me.txtTienDaNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTienDaNop.TabIndex = 9
        Me.txtTienDaNop.Text = "10.000.000,00"
        Me.txtTienDaNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienDieuChinh
        '
        Me.txtTienDieuChinh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienDieuChinh.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienDieuChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienDieuChinh.Location = New System.Drawing.Point(770, 4)
        Me.txtTienDieuChinh.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtTienDieuChinh.Name = "txtTienDieuChinh"
        Me.txtTienDieuChinh.Size = New System.Drawing.Size(107, 22)
        Me.txtTienDieuChinh.TabIndex = 7
        Me.txtTienDieuChinh.Text = "10.000.000,00"
        Me.txtTienDieuChinh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTongPhaiNop
        '
        Me.txtTongPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongPhaiNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTongPhaiNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongPhaiNop.Location = New System.Drawing.Point(569, 4)
        Me.txtTongPhaiNop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtTongPhaiNop.Name = "txtTongPhaiNop"
        Me.txtTongPhaiNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTongPhaiNop.TabIndex = 5
        Me.txtTongPhaiNop.Text = "10.000.000,00"
        Me.txtTongPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBH
        '
        Me.txtTienBH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienBH.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienBH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienBH.Location = New System.Drawing.Point(368, 4)
        Me.txtTienBH.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtTienBH.Name = "txtTienBH"
        Me.txtTienBH.Size = New System.Drawing.Size(107, 22)
        Me.txtTienBH.TabIndex = 3
        Me.txtTienBH.Text = "10.000.000,00"
        Me.txtTienBH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTienBH
        '
        Me.lblTienBH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTienBH.Location = New System.Drawing.Point(280, 7)
        Me.lblTienBH.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.lblTienBH.Name = "lblTienBH"
        Me.lblTienBH.Size = New System.Drawing.Size(85, 16)
        Me.lblTienBH.TabIndex = 2
        Me.lblTienBH.Text = "Tiền BH trả"
        '
        'txtTongChiPhi
        '
        Me.txtTongChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongChiPhi.BackColor = System.Drawing.SystemColors.Window
        Me.txtTongChiPhi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongChiPhi.Location = New System.Drawing.Point(167, 4)
        Me.txtTongChiPhi.Margin = New System.Windows.Forms.Padding(3, 4, 3, 3)
        Me.txtTongChiPhi.Name = "txtTongChiPhi"
        Me.txtTongChiPhi.Size = New System.Drawing.Size(107, 22)
        Me.txtTongChiPhi.TabIndex = 1
        Me.txtTongChiPhi.Text = "10.000.000,00"
        Me.txtTongChiPhi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fpnTimKiem)
        Me.Panel1.Controls.Add(Me.fpnDieuKien)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 85)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Panel1.Size = New System.Drawing.Size(1264, 65)
        Me.Panel1.TabIndex = 4
        '
        'fpnTimKiem
        '
        Me.fpnTimKiem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnTimKiem.AutoSize = True
        Me.fpnTimKiem.Controls.Add(Me.grsTimChiTiet)
        Me.fpnTimKiem.Controls.Add(Me.lblTimKiem)
        Me.fpnTimKiem.Controls.Add(Me.txtSoPhieu)
        Me.fpnTimKiem.Controls.Add(Me.lblSoPhieu)
        Me.fpnTimKiem.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnTimKiem.Location = New System.Drawing.Point(936, 37)
        Me.fpnTimKiem.Name = "fpnTimKiem"
        Me.fpnTimKiem.Size = New System.Drawing.Size(328, 28)
        Me.fpnTimKiem.TabIndex = 503
        Me.fpnTimKiem.WrapContents = False
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.DataGridView = Me.dtgChiPhi
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(210, 3)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.Size = New System.Drawing.Size(115, 22)
        Me.grsTimChiTiet.TabIndex = 3
        Me.grsTimChiTiet.WatermarkText = "Tìm chi phí..."
        '
        'fpnDieuKien
        '
        Me.fpnDieuKien.Controls.Add(Me.fpnDieuKienLine1)
        Me.fpnDieuKien.Controls.Add(Me.fpnDieuKienLine2)
        Me.fpnDieuKien.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnDieuKien.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnDieuKien.Location = New System.Drawing.Point(0, 1)
        Me.fpnDieuKien.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnDieuKien.Name = "fpnDieuKien"
        Me.fpnDieuKien.Size = New System.Drawing.Size(937, 63)
        Me.fpnDieuKien.TabIndex = 504
        Me.fpnDieuKien.WrapContents = False
        '
        'fpnDieuKienLine1
        '
        Me.fpnDieuKienLine1.AutoSize = True
        Me.fpnDieuKienLine1.Controls.Add(Me.lblKhoa)
        Me.fpnDieuKienLine1.Controls.Add(Me.mtsKhoa)
        Me.fpnDieuKienLine1.Controls.Add(Me.lblPhong)
        Me.fpnDieuKienLine1.Controls.Add(Me.mtsPhong)
        Me.fpnDieuKienLine1.Controls.Add(Me.lblDonEvrofen)
        Me.fpnDieuKienLine1.Controls.Add(Me.mtsDonEvrofen)
        Me.fpnDieuKienLine1.Location = New System.Drawing.Point(3, 3)
        Me.fpnDieuKienLine1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnDieuKienLine1.Name = "fpnDieuKienLine1"
        Me.fpnDieuKienLine1.Size = New System.Drawing.Size(930, 27)
        Me.fpnDieuKienLine1.TabIndex = 0
        Me.fpnDieuKienLine1.WrapContents = False
        '
        'lblKhoa
        '
        Me.lblKhoa.Location = New System.Drawing.Point(3, 5)
        Me.lblKhoa.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblKhoa.Name = "lblKhoa"
        Me.lblKhoa.Size = New System.Drawing.Size(79, 16)
        Me.lblKhoa.TabIndex = 0
        Me.lblKhoa.Text = "Khoa"
        '
        'mtsKhoa
        '
        Me.mtsKhoa.AutoFitDropDownWidth = False
        Me.mtsKhoa.CodeColumnWidth = 35
        Me.mtsKhoa.CodeMember = "makk"
        Me.mtsKhoa.DefaultSelectAll = True
        Me.mtsKhoa.DisplayColumnHeaderText = "Khoa"
        Me.mtsKhoa.DisplayMember = "tenkk"
        Me.mtsKhoa.DropDownWidth = 300
        Me.mtsKhoa.ExCodeColumnWidth = 35
        Me.mtsKhoa.GridSearchTargetColums = ""
        Me.mtsKhoa.Location = New System.Drawing.Point(88, 2)
        Me.mtsKhoa.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsKhoa.Name = "mtsKhoa"
        Me.mtsKhoa.Size = New System.Drawing.Size(219, 22)
        Me.mtsKhoa.TabIndex = 1
        Me.mtsKhoa.Text = "Không chọn"
        Me.mtsKhoa.ValueMember = "makk"
        '
        'lblPhong
        '
        Me.lblPhong.Location = New System.Drawing.Point(313, 5)
        Me.lblPhong.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblPhong.Name = "lblPhong"
        Me.lblPhong.Size = New System.Drawing.Size(79, 16)
        Me.lblPhong.TabIndex = 0
        Me.lblPhong.Text = "Phòng"
        '
        'mtsPhong
        '
        Me.mtsPhong.AutoFitDropDownWidth = False
        Me.mtsPhong.CodeColumnWidth = 30
        Me.mtsPhong.CodeMember = "maphong"
        Me.mtsPhong.DefaultSelectAll = True
        Me.mtsPhong.DescriptionColumnHeaderText = "Khoa"
        Me.mtsPhong.DescriptionMember = "tenkk"
        Me.mtsPhong.DisplayColumnHeaderText = "Phòng"
        Me.mtsPhong.DisplayMember = "tenphong"
        Me.mtsPhong.DropDownWidth = 400
        Me.mtsPhong.ExCodeColumnWidth = 30
        Me.mtsPhong.GridSearchTargetColums = ""
        Me.mtsPhong.Location = New System.Drawing.Point(398, 2)
        Me.mtsPhong.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsPhong.Name = "mtsPhong"
        Me.mtsPhong.Size = New System.Drawing.Size(219, 22)
        Me.mtsPhong.TabIndex = 1
        Me.mtsPhong.Text = "Không chọn"
        Me.mtsPhong.ValueMember = "maphong"
        '
        'lblDonEvrofen
        '
        Me.lblDonEvrofen.Location = New System.Drawing.Point(623, 5)
        Me.lblDonEvrofen.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblDonEvrofen.Name = "lblDonEvrofen"
        Me.lblDonEvrofen.Size = New System.Drawing.Size(79, 17)
        Me.lblDonEvrofen.TabIndex = 0
        Me.lblDonEvrofen.Text = "Đơn nguyên"
        '
        'mtsDonEvrofen
        '
        Me.mtsDonEvrofen.AutoFitDropDownWidth = False
        Me.mtsDonEvrofen.DefaultSelectAll = True
        Me.mtsDonEvrofen.DisplayColumnHeaderText = "Đơn nguyên"
        Me.mtsDonEvrofen.DisplayMember = "tendonnguyen"
        Me.mtsDonEvrofen.DropDownWidth = 300
        Me.mtsDonEvrofen.GridSearchTargetColums = ""
        Me.mtsDonEvrofen.Location = New System.Drawing.Point(708, 2)
        Me.mtsDonEvrofen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsDonEvrofen.Name = "mtsDonEvrofen"
        Me.mtsDonEvrofen.Size = New System.Drawing.Size(219, 22)
        Me.mtsDonEvrofen.TabIndex = 1
        Me.mtsDonEvrofen.Text = "Không chọn"
        Me.mtsDonEvrofen.ValueMember = "madonnguyen"
        '
        'fpnDieuKienLine2
        '
        Me.fpnDieuKienLine2.Controls.Add(Me.lblKhoan)
        Me.fpnDieuKienLine2.Controls.Add(Me.mtsKhoan)
        Me.fpnDieuKienLine2.Controls.Add(Me.lblLoaiDichVu)
        Me.fpnDieuKienLine2.Controls.Add(Me.mtsLoaiDichVu)
        Me.fpnDieuKienLine2.Location = New System.Drawing.Point(3, 33)
        Me.fpnDieuKienLine2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnDieuKienLine2.Name = "fpnDieuKienLine2"
        Me.fpnDieuKienLine2.Size = New System.Drawing.Size(930, 27)
        Me.fpnDieuKienLine2.TabIndex = 1
        '
        'lblKhoan
        '
        Me.lblKhoan.Location = New System.Drawing.Point(3, 5)
        Me.lblKhoan.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblKhoan.Name = "lblKhoan"
        Me.lblKhoan.Size = New System.Drawing.Size(79, 16)
        Me.lblKhoan.TabIndex = 0
        Me.lblKhoan.Text = "Khoản"
        '
        'mtsKhoan
        '
        Me.mtsKhoan.AutoFitDropDownWidth = False
        Me.mtsKhoan.CodeColumnWidth = 35
        Me.mtsKhoan.CodeMember = "makhoan"
        Me.mtsKhoan.DefaultSelectAll = True
        Me.mtsKhoan.DisplayColumnHeaderText = ""
        Me.mtsKhoan.DisplayMember = "tenkhoan"
        Me.mtsKhoan.DropDownWidth = 300
        Me.mtsKhoan.ExCodeColumnWidth = 35
        Me.mtsKhoan.GridSearchTargetColums = ""
        Me.mtsKhoan.Location = New System.Drawing.Point(88, 2)
        Me.mtsKhoan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsKhoan.Name = "mtsKhoan"
        Me.mtsKhoan.Size = New System.Drawing.Size(219, 22)
        Me.mtsKhoan.TabIndex = 1
        Me.mtsKhoan.Text = "Không chọn"
        Me.mtsKhoan.ValueMember = "makhoan"
        '
        'lblLoaiDichVu
        '
        Me.lblLoaiDichVu.Location = New System.Drawing.Point(313, 5)
        Me.lblLoaiDichVu.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblLoaiDichVu.Name = "lblLoaiDichVu"
        Me.lblLoaiDichVu.Size = New System.Drawing.Size(79, 16)
        Me.lblLoaiDichVu.TabIndex = 0
        Me.lblLoaiDichVu.Text = "Loại dịch vụ"
        '
        'mtsLoaiDichVu
        '
        Me.mtsLoaiDichVu.AutoFitDropDownWidth = False
        Me.mtsLoaiDichVu.CodeColumnWidth = 35
        Me.mtsLoaiDichVu.CodeMember = "maloaidichvu"
        Me.mtsLoaiDichVu.DefaultSelectAll = True
        Me.mtsLoaiDichVu.DisplayColumnHeaderText = ""
        Me.mtsLoaiDichVu.DisplayMember = "tenloaidichvu"
        Me.mtsLoaiDichVu.DropDownWidth = 300
        Me.mtsLoaiDichVu.ExCodeColumnWidth = 35
        Me.mtsLoaiDichVu.GridSearchTargetColums = ""
        Me.mtsLoaiDichVu.Location = New System.Drawing.Point(398, 2)
        Me.mtsLoaiDichVu.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsLoaiDichVu.Name = "mtsLoaiDichVu"
        Me.mtsLoaiDichVu.Size = New System.Drawing.Size(219, 22)
        Me.mtsLoaiDichVu.TabIndex = 1
        Me.mtsLoaiDichVu.Text = "Không chọn"
        Me.mtsLoaiDichVu.ValueMember = "maloaidichvu"
        '
        'DataGridViewExTextComboBoxColumn1
        '
        Me.DataGridViewExTextComboBoxColumn1.AutoFitDropDownWidth = False
        Me.DataGridViewExTextComboBoxColumn1.CodeMember = "malydodc"
        Me.DataGridViewExTextComboBoxColumn1.DataPropertyName = "malydodc"
        Me.DataGridViewExTextComboBoxColumn1.DisplayMember = "tenlydodc"
        Me.DataGridViewExTextComboBoxColumn1.DisplayStyle = LrSystemCore.DataGridViewExTextComboBoxColumn.DisplayStyles.Description
        Me.DataGridViewExTextComboBoxColumn1.DropDownWidth = 300
        Me.DataGridViewExTextComboBoxColumn1.FillWeight = 150.0!
        Me.DataGridViewExTextComboBoxColumn1.HeaderText = "Lý do điều chỉnh"
        Me.DataGridViewExTextComboBoxColumn1.Name = "DataGridViewExTextComboBoxColumn1"
        Me.DataGridViewExTextComboBoxColumn1.ReadOnly = True
        Me.DataGridViewExTextComboBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewExTextComboBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewExTextComboBoxColumn1.ToolTipText = "Lý do điều chỉnh"
        Me.DataGridViewExTextComboBoxColumn1.ValueMember = "malydodc"
        Me.DataGridViewExTextComboBoxColumn1.Width = 150
        '
        'grgChiPhi
        '
        Me.grgChiPhi.DataGridView = Me.dtgChiPhi
        Me.grgChiPhi.DisplayOn = "tenkhoan"
        Me.grgChiPhi.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiPhi.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiPhi.GroupHeaderContentColumns = "dtcSoLuong~sum, dtcThanhTien~sum, dtcTienBH~sum, dtcTienBN~sum, dtcTienCh~sum"
        Me.grgChiPhi.GroupHeaderRowSelectable = False
        Me.grgChiPhi.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiPhi.GroupOn = "makhoan"
        Me.grgChiPhi.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = False
        '
        'pnlBHTuNhan
        '
        Me.pnlBHTuNhan.Controls.Add(Me.fpnBHTuNhan)
        Me.pnlBHTuNhan.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlBHTuNhan.Location = New System.Drawing.Point(0, 29)
        Me.pnlBHTuNhan.Name = "pnlBHTuNhan"
        Me.pnlBHTuNhan.Size = New System.Drawing.Size(1264, 28)
        Me.pnlBHTuNhan.TabIndex = 5
        '
        'fpnBHTuNhan
        '
        Me.fpnBHTuNhan.AutoSize = True
        Me.fpnBHTuNhan.Controls.Add(Me.Label5)
        Me.fpnBHTuNhan.Controls.Add(Me.txtSoTheBHTuNhan)
        Me.fpnBHTuNhan.Controls.Add(Me.lblHanTheTuNgay)
        Me.fpnBHTuNhan.Controls.Add(Me.txtHanTheTuNgay)
        Me.fpnBHTuNhan.Controls.Add(Me.lblHanTheDenNgay)
        Me.fpnBHTuNhan.Controls.Add(Me.txtHanTheDenNgay)
        Me.fpnBHTuNhan.Controls.Add(Me.lblTenCongTy)
        Me.fpnBHTuNhan.Controls.Add(Me.txtTenCongTy)
        Me.fpnBHTuNhan.Controls.Add(Me.btnNhapTheBH)
        Me.fpnBHTuNhan.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnBHTuNhan.Location = New System.Drawing.Point(0, 0)
        Me.fpnBHTuNhan.Name = "fpnBHTuNhan"
        Me.fpnBHTuNhan.Size = New System.Drawing.Size(1106, 28)
        Me.fpnBHTuNhan.TabIndex = 0
        Me.fpnBHTuNhan.WrapContents = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(117, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Số thẻ BH tư nhân"
        '
        'txtSoTheBHTuNhan
        '
        Me.txtSoTheBHTuNhan.Location = New System.Drawing.Point(126, 3)
        Me.txtSoTheBHTuNhan.Name = "txtSoTheBHTuNhan"
        Me.txtSoTheBHTuNhan.ReadOnly = True
        Me.txtSoTheBHTuNhan.Size = New System.Drawing.Size(139, 22)
        Me.txtSoTheBHTuNhan.TabIndex = 1
        '
        'lblHanTheTuNgay
        '
        Me.lblHanTheTuNgay.Location = New System.Drawing.Point(271, 6)
        Me.lblHanTheTuNgay.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblHanTheTuNgay.Name = "lblHanTheTuNgay"
        Me.lblHanTheTuNgay.Size = New System.Drawing.Size(66, 16)
        Me.lblHanTheTuNgay.TabIndex = 2
        Me.lblHanTheTuNgay.Text = "Từ ngày"
        '
        'txtHanTheTuNgay
        '
        Me.txtHanTheTuNgay.Location = New System.Drawing.Point(343, 3)
        Me.txtHanTheTuNgay.Name = "txtHanTheTuNgay"
        Me.txtHanTheTuNgay.ReadOnly = True
        Me.txtHanTheTuNgay.Size = New System.Drawing.Size(100, 22)
        Me.txtHanTheTuNgay.TabIndex = 3
        '
        'lblHanTheDenNgay
        '
        Me.lblHanTheDenNgay.Location = New System.Drawing.Point(449, 6)
        Me.lblHanTheDenNgay.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblHanTheDenNgay.Name = "lblHanTheDenNgay"
        Me.lblHanTheDenNgay.Size = New System.Drawing.Size(66, 16)
        Me.lblHanTheDenNgay.TabIndex = 4
        Me.lblHanTheDenNgay.Text = "Đến ngày"
        '
        'txtHanTheDenNgay
        '
        Me.txtHanTheDenNgay.Location = New System.Drawing.Point(521, 3)
        Me.txtHanTheDenNgay.Name = "txtHanTheDenNgay"
        Me.txtHanTheDenNgay.ReadOnly = True
        Me.txtHanTheDenNgay.Size = New System.Drawing.Size(100, 22)
        Me.txtHanTheDenNgay.TabIndex = 5
        '
        'lblTenCongTy
        '
        Me.lblTenCongTy.Location = New System.Drawing.Point(627, 6)
        Me.lblTenCongTy.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblTenCongTy.Name = "lblTenCongTy"
        Me.lblTenCongTy.Size = New System.Drawing.Size(85, 16)
        Me.lblTenCongTy.TabIndex = 6
        Me.lblTenCongTy.Text = "Tên công ty"
        '
        'txtTenCongTy
        '
        Me.txtTenCongTy.Location = New System.Drawing.Point(718, 3)
        Me.txtTenCongTy.Name = "txtTenCongTy"
        Me.txtTenCongTy.ReadOnly = True
        Me.txtTenCongTy.Size = New System.Drawing.Size(359, 22)
        Me.txtTenCongTy.TabIndex = 7
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "maview"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N0"
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn1.FillWeight = 55.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Mã khoản"
        Me.DataGridViewTextBoxColumn1.Width = 55
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "tenhh"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn2.FillWeight = 285.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn2.Width = 175
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn3.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Số phiếu"
        Me.DataGridViewTextBoxColumn3.Width = 85
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ngay"
        DataGridViewCellStyle8.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn4.FillWeight = 55.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Ng.Lập"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Ngày lập phiếu"
        Me.DataGridViewTextBoxColumn4.Width = 55
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "tenkhoan"
        Me.DataGridViewTextBoxColumn5.FillWeight = 65.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Khoản"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 185
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Khoản thanh toán"
        Me.DataGridViewTextBoxColumn5.Width = 185
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "donvitinh"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn6.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Đ.V.T"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn6.Width = 45
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "soluong"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn7.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "S.L"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn7.Width = 35
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "dongia"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn8.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn8.Width = 80
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "tyle"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn9.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "T.lệ"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn9.Width = 35
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "thanhtien"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn10.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn10.Width = 85
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "tienbh"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn11.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Tiền B.H"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.DataGridViewTextBoxColumn11.Width = 80
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tienbn"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn12.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Tiền B.N"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn12.Width = 75
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "tiench"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn13.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "T. chênh"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Tiền chênh"
        Me.DataGridViewTextBoxColumn13.Width = 75
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "tiendc"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn14.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Đ. chỉnh"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Tiền điều chỉnh = Tiền phụ thu - Tiền khuyến mại + Tiền điều chỉnh người dùng nhậ" & _
            "p"
        Me.DataGridViewTextBoxColumn14.Width = 75
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "soluongchuyen"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn15.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "S.L.C"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.ToolTipText = "Số lượng cần chuyển khoản"
        Me.DataGridViewTextBoxColumn15.Width = 45
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "tiendckhuyenmaiabs"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn16.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn16.HeaderText = "Kh.Mại"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Tiền khuyến mại"
        Me.DataGridViewTextBoxColumn16.Width = 75
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "phantramdcabs"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle31.Format = "N0"
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn17.FillWeight = 65.0!
        Me.DataGridViewTextBoxColumn17.HeaderText = "% giảm"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.ToolTipText = "Nhập phần trăm giảm vào để phần mềm tự tính số tiền"
        Me.DataGridViewTextBoxColumn17.Width = 65
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "tiendcbnnhapabs"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn18.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn18.HeaderText = "Số tiền"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Số tiền điều chỉnh"
        Me.DataGridViewTextBoxColumn18.Width = 85
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "ghichu"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn19.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn19.HeaderText = "Ghi chú"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn19.ToolTipText = "Nội dung ghi chú"
        Me.DataGridViewTextBoxColumn19.Width = 150
        '
        'pnlTienCoDinh
        '
        Me.pnlTienCoDinh.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlTienCoDinh.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTienCoDinh.Location = New System.Drawing.Point(0, 57)
        Me.pnlTienCoDinh.Name = "pnlTienCoDinh"
        Me.pnlTienCoDinh.Size = New System.Drawing.Size(1264, 28)
        Me.pnlTienCoDinh.TabIndex = 6
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.chkThanhToanTong)
        Me.FlowLayoutPanel1.Controls.Add(Me.txtTienCoDinh)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(446, 28)
        Me.FlowLayoutPanel1.TabIndex = 0
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'txtTienCoDinh
        '
        Me.txtTienCoDinh.Location = New System.Drawing.Point(343, 3)
        Me.txtTienCoDinh.Name = "txtTienCoDinh"
        Me.txtTienCoDinh.ReadOnly = True
        Me.txtTienCoDinh.Size = New System.Drawing.Size(100, 22)
        Me.txtTienCoDinh.TabIndex = 2
        Me.txtTienCoDinh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'frmThanhToanBHYTTuNhan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(1000, 300)
        Me.ClientSize = New System.Drawing.Size(1264, 682)
        Me.Controls.Add(Me.dtgChiPhi)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlTienCoDinh)
        Me.Controls.Add(Me.fpnTienBN)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlBHTuNhan)
        Me.Controls.Add(Me.pnlHanhChinh)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThanhToanBHYTTuNhan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thanh toán BHYT tư nhân"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnExButton.ResumeLayout(False)
        Me.fpnButons.ResumeLayout(False)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.btnInPhoi.ExPanel, System.Windows.Forms.Control).PerformLayout()
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).FlowPanelCheck.ResumeLayout(False)
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).FlowPanelCheck.PerformLayout()
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).FlowPanelSettings.ResumeLayout(False)
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).FlowPanelSettings.PerformLayout()
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).PanelFooter.ResumeLayout(False)
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).PanelOptions.ResumeLayout(False)
        CType(Me.btnInPhoi, LrHelperCore.BtnPrint).PanelOptions.PerformLayout()
        CType(Me.btnInPhoi, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.btnThanhToan, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.btnLuu.ExPanel, System.Windows.Forms.Control).PerformLayout()
        CType(Me.btnLuu, System.Windows.Forms.Control).ResumeLayout(False)
        Me.pnlHanhChinh.ResumeLayout(False)
        Me.pnlHanhChinh.PerformLayout()
        Me.fpnSearch.ResumeLayout(False)
        Me.fpnSearch.PerformLayout()
        CType(Me.dtgChiPhi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsAction.ResumeLayout(False)
        Me.fpnTienBN.ResumeLayout(False)
        Me.fpnTienBN.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fpnTimKiem.ResumeLayout(False)
        Me.fpnTimKiem.PerformLayout()
        Me.fpnDieuKien.ResumeLayout(False)
        Me.fpnDieuKien.PerformLayout()
        Me.fpnDieuKienLine1.ResumeLayout(False)
        Me.fpnDieuKienLine2.ResumeLayout(False)
        Me.pnlBHTuNhan.ResumeLayout(False)
        Me.pnlBHTuNhan.PerformLayout()
        Me.fpnBHTuNhan.ResumeLayout(False)
        Me.fpnBHTuNhan.PerformLayout()
        Me.pnlTienCoDinh.ResumeLayout(False)
        Me.pnlTienCoDinh.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
