Partial Class frmThietLapPhuThu
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThietLapPhuThu))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnExButton = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnLoc = New System.Windows.Forms.Button()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAiLam = New System.Windows.Forms.LinkLabel()
        Me.txtSoPhieu = New LrSystemCore.ExTextComboBox()
        Me.lblSoPhieu = New System.Windows.Forms.Label()
        Me.pnlHanhChinh = New System.Windows.Forms.Panel()
        Me.uctHanhChinh = New LrHelperCore.uc_HanhChinh_TT()
        Me.fpnSearch = New System.Windows.Forms.FlowLayoutPanel()
        Me.dtgChiPhi = New System.Windows.Forms.DataGridView()
        Me.cmsAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCoPhuThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCoChenhTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCoChenhDangHT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCoChenhDangChon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongCoPhuThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongChenhTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongChenhDangHT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongChenhDangChon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPhuThuTheoDM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoDmTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoDmDangHT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTheoDmDangChon = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.GộpNhómTheoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KhôngNhómToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TheoKhoảnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TheosốPhiếuToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TheongàyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.grgNhom = New LrSystemCore.GridGrouper(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.fpnTimKiem = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.Label1 = New System.Windows.Forms.Label()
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
        Me.dtcTienBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienDC = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDaThu = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTienPhuThu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcCoPhuThu = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcKhongCoPhuThu = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTheoDanhMuc = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.pnlFooter.SuspendLayout()
        Me.fpnExButton.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.pnlHanhChinh.SuspendLayout()
        Me.fpnSearch.SuspendLayout()
        CType(Me.dtgChiPhi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsAction.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.fpnTimKiem.SuspendLayout()
        Me.fpnDieuKien.SuspendLayout()
        Me.fpnDieuKienLine1.SuspendLayout()
        Me.fpnDieuKienLine2.SuspendLayout()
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
        Me.fpnExButton.TabIndex = 502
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
        Me.fpnButons.Controls.Add(Me.btnLuu)
        Me.fpnButons.Controls.Add(Me.btnXoa)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(826, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(438, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(330, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 4
        Me.btnThoat.Text = "      Thoát (&Esc)"
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & ChrW(13) & ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(74, 5)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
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
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(139, 5)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        '
        'btnInPhieu.ExPanel
        '
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(889, 399)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 0
        '
        'btnInPhieu.FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(153, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(220, 26)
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
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = False
        Me.btnInPhieu.Image = CType(resources.GetObject("btnInPhieu.Image"), System.Drawing.Image)
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InThietLapCoChenh"
        Me.btnInPhieu.KeyMIni = "InThietLapCoChenh"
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
        Me.btnInPhieu.Location = New System.Drawing.Point(222, 3)
        Me.btnInPhieu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.Name = "btnInPhieu"
        '
        'btnInPhieu.PanelFooter
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(373, 28)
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
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'btnInPhieu.PanelRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomRight
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 3
        Me.btnInPhieu.Text = "&In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhieu, "In phiếu (F9 hoặc Control + P)")
        '
        'btnLuu
        '
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(111, 3)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnLuu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnLuu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(105, 30)
        Me.btnLuu.TabIndex = 2
        Me.btnLuu.Text = "      &Lưu (F2)"
        Me.ToolTip.SetToolTip(Me.btnLuu, "Lưu (F2 hoặc Control + S)")
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(3, 3)
        Me.btnXoa.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnXoa.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(105, 30)
        Me.btnXoa.TabIndex = 1
        Me.btnXoa.Text = "      &Xóa (F8)"
        Me.ToolTip.SetToolTip(Me.btnXoa, "Xóa (F8 hoặc Control + Delete)" & ChrW(13) & ChrW(10) & "Xóa thiết lập có tiền chênh trên tất cả chi phí và tính lại tiền c" & _
        "ho bệnh nhân.")
        Me.btnXoa.UseVisualStyleBackColor = True
        Me.btnXoa.Visible = False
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
        Me.lblAiLam.Location = New System.Drawing.Point(3, 6)
        Me.lblAiLam.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lblAiLam.Size = New System.Drawing.Size(54, 16)
        Me.lblAiLam.TabIndex = 4
        Me.lblAiLam.TabStop = True
        Me.lblAiLam.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.lblAiLam, "Xem thông tin liên quan đến lịch sử thiết lập tiền chênh cho bệnh nhân.")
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
        Me.txtSoPhieu.EmptyTextValidateAction = LrSystemCore.ExTextComboBox.EmptyTextValidateActions.AcceptAndRaiseValidate
        Me.txtSoPhieu.Image = CType(resources.GetObject("txtSoPhieu.Image"), System.Drawing.Image)
        Me.txtSoPhieu.Location = New System.Drawing.Point(67, 3)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(100, 22)
        Me.txtSoPhieu.Sort = "ngay"
        Me.txtSoPhieu.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.txtSoPhieu, "Chọn phiếu để xem.")
        Me.txtSoPhieu.ValueMember = "mathanhtoan"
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
        'pnlHanhChinh
        '
        Me.pnlHanhChinh.Controls.Add(Me.uctHanhChinh)
        Me.pnlHanhChinh.Controls.Add(Me.fpnSearch)
        Me.pnlHanhChinh.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHanhChinh.Location = New System.Drawing.Point(0, 0)
        Me.pnlHanhChinh.Name = "pnlHanhChinh"
        Me.pnlHanhChinh.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.pnlHanhChinh.Size = New System.Drawing.Size(1264, 29)
        Me.pnlHanhChinh.TabIndex = 3
        '
        'uctHanhChinh
        '
        Me.uctHanhChinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctHanhChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctHanhChinh.Location = New System.Drawing.Point(0, 1)
        Me.uctHanhChinh.Name = "uctHanhChinh"
        Me.uctHanhChinh.Padding = New System.Windows.Forms.Padding(0, 3, 0, 4)
        Me.uctHanhChinh.Size = New System.Drawing.Size(1204, 27)
        Me.uctHanhChinh.TabIndex = 0
        '
        'fpnSearch
        '
        Me.fpnSearch.AutoSize = True
        Me.fpnSearch.Controls.Add(Me.lblAiLam)
        Me.fpnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnSearch.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSearch.Location = New System.Drawing.Point(1204, 1)
        Me.fpnSearch.Name = "fpnSearch"
        Me.fpnSearch.Size = New System.Drawing.Size(60, 27)
        Me.fpnSearch.TabIndex = 503
        Me.fpnSearch.WrapContents = False
        '
        'dtgChiPhi
        '
        Me.dtgChiPhi.AllowUserToAddRows = False
        Me.dtgChiPhi.AllowUserToResizeRows = False
        Me.dtgChiPhi.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiPhi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgChiPhi.ColumnHeadersHeight = 28
        Me.dtgChiPhi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiPhi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcMaHH, Me.dtcTenHH, Me.dtcSoPhieu, Me.dtcNgayLap, Me.dtcKhoan, Me.dtcDonViTinh, Me.dtcSoLuong, Me.dtcDonGia, Me.dtcTyLe, Me.dtcThanhTien, Me.dtcTienBN, Me.dtcTienDC, Me.dtcDaThu, Me.dtcTienPhuThu, Me.dtcCoPhuThu, Me.dtcKhongCoPhuThu, Me.dtcTheoDanhMuc})
        Me.dtgChiPhi.ContextMenuStrip = Me.cmsAction
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiPhi.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgChiPhi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiPhi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiPhi.EnableHeadersVisualStyles = False
        Me.dtgChiPhi.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiPhi.Location = New System.Drawing.Point(0, 94)
        Me.dtgChiPhi.Name = "dtgChiPhi"
        Me.dtgChiPhi.RowHeadersWidth = 24
        Me.dtgChiPhi.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiPhi.Size = New System.Drawing.Size(1264, 552)
        Me.dtgChiPhi.TabIndex = 4
        '
        'cmsAction
        '
        Me.cmsAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCoPhuThu, Me.mnuKhongCoPhuThu, Me.mnuPhuThuTheoDM, Me.ToolStripSeparator1, Me.GộpNhómTheoToolStripMenuItem})
        Me.cmsAction.Name = "cmsChiPhi"
        Me.cmsAction.Size = New System.Drawing.Size(249, 98)
        '
        'mnuCoPhuThu
        '
        Me.mnuCoPhuThu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCoChenhTatCa, Me.mnuCoChenhDangHT, Me.mnuCoChenhDangChon})
        Me.mnuCoPhuThu.Name = "mnuCoPhuThu"
        Me.mnuCoPhuThu.Size = New System.Drawing.Size(248, 22)
        Me.mnuCoPhuThu.Text = "Thiết lập có phụ thu"
        '
        'mnuCoChenhTatCa
        '
        Me.mnuCoChenhTatCa.Name = "mnuCoChenhTatCa"
        Me.mnuCoChenhTatCa.Size = New System.Drawing.Size(278, 22)
        Me.mnuCoChenhTatCa.Text = "Tất cả chi phí"
        '
        'mnuCoChenhDangHT
        '
        Me.mnuCoChenhDangHT.Name = "mnuCoChenhDangHT"
        Me.mnuCoChenhDangHT.Size = New System.Drawing.Size(278, 22)
        Me.mnuCoChenhDangHT.Text = "Tất cả chi phí đang hiển thị trên cửa sổ"
        '
        'mnuCoChenhDangChon
        '
        Me.mnuCoChenhDangChon.Name = "mnuCoChenhDangChon"
        Me.mnuCoChenhDangChon.Size = New System.Drawing.Size(278, 22)
        Me.mnuCoChenhDangChon.Text = "Tất cả chi phí đang chọn"
        '
        'mnuKhongCoPhuThu
        '
        Me.mnuKhongCoPhuThu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhongChenhTatCa, Me.mnuKhongChenhDangHT, Me.mnuKhongChenhDangChon})
        Me.mnuKhongCoPhuThu.Name = "mnuKhongCoPhuThu"
        Me.mnuKhongCoPhuThu.Size = New System.Drawing.Size(248, 22)
        Me.mnuKhongCoPhuThu.Text = "Thiết lập không có phụ thu"
        '
        'mnuKhongChenhTatCa
        '
        Me.mnuKhongChenhTatCa.Name = "mnuKhongChenhTatCa"
        Me.mnuKhongChenhTatCa.Size = New System.Drawing.Size(278, 22)
        Me.mnuKhongChenhTatCa.Text = "Tất cả chi phí"
        '
        'mnuKhongChenhDangHT
        '
        Me.mnuKhongChenhDangHT.Name = "mnuKhongChenhDangHT"
        Me.mnuKhongChenhDangHT.Size = New System.Drawing.Size(278, 22)
        Me.mnuKhongChenhDangHT.Text = "Tất cả chi phí đang hiển thị trên cửa sổ"
        '
        'mnuKhongChenhDangChon
        '
        Me.mnuKhongChenhDangChon.Name = "mnuKhongChenhDangChon"
        Me.mnuKhongChenhDangChon.Size = New System.Drawing.Size(278, 22)
        Me.mnuKhongChenhDangChon.Text = "Tất cả chi phí đang chọn"
        '
        'mnuPhuThuTheoDM
        '
        Me.mnuPhuThuTheoDM.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTheoDmTatCa, Me.mnuTheoDmDangHT, Me.mnuTheoDmDangChon})
        Me.mnuPhuThuTheoDM.Name = "mnuPhuThuTheoDM"
        Me.mnuPhuThuTheoDM.Size = New System.Drawing.Size(248, 22)
        Me.mnuPhuThuTheoDM.Text = "Thiết lập phụ thu theo danh mục"
        '
        'mnuTheoDmTatCa
        '
        Me.mnuTheoDmTatCa.Name = "mnuTheoDmTatCa"
        Me.mnuTheoDmTatCa.Size = New System.Drawing.Size(278, 22)
        Me.mnuTheoDmTatCa.Text = "Tất cả chi phí"
        '
        'mnuTheoDmDangHT
        '
        Me.mnuTheoDmDangHT.Name = "mnuTheoDmDangHT"
        Me.mnuTheoDmDangHT.Size = New System.Drawing.Size(278, 22)
        Me.mnuTheoDmDangHT.Text = "Tất cả chi phí đang hiển thị trên cửa sổ"
        '
        'mnuTheoDmDangChon
        '
        Me.mnuTheoDmDangChon.Name = "mnuTheoDmDangChon"
        Me.mnuTheoDmDangChon.Size = New System.Drawing.Size(278, 22)
        Me.mnuTheoDmDangChon.Text = "Tất cả chi phí đang chọn"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(245, 6)
        '
        'GộpNhómTheoToolStripMenuItem
        '
        Me.GộpNhómTheoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KhôngNhómToolStripMenuItem, Me.TheoKhoảnToolStripMenuItem, Me.TheosốPhiếuToolStripMenuItem, Me.TheongàyToolStripMenuItem})
        Me.GộpNhómTheoToolStripMenuItem.Name = "GộpNhómTheoToolStripMenuItem"
        Me.GộpNhómTheoToolStripMenuItem.Size = New System.Drawing.Size(248, 22)
        Me.GộpNhómTheoToolStripMenuItem.Text = "&Gộp nhóm theo"
        '
        'KhôngNhómToolStripMenuItem
        '
        Me.KhôngNhómToolStripMenuItem.Name = "KhôngNhómToolStripMenuItem"
        Me.KhôngNhómToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.KhôngNhómToolStripMenuItem.Text = "&Không nhóm"
        '
        'TheoKhoảnToolStripMenuItem
        '
        Me.TheoKhoảnToolStripMenuItem.Checked = True
        Me.TheoKhoảnToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TheoKhoảnToolStripMenuItem.Name = "TheoKhoảnToolStripMenuItem"
        Me.TheoKhoảnToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.TheoKhoảnToolStripMenuItem.Text = "Theo khoản"
        '
        'TheosốPhiếuToolStripMenuItem
        '
        Me.TheosốPhiếuToolStripMenuItem.Name = "TheosốPhiếuToolStripMenuItem"
        Me.TheosốPhiếuToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.TheosốPhiếuToolStripMenuItem.Text = "Theo &số phiếu"
        '
        'TheongàyToolStripMenuItem
        '
        Me.TheongàyToolStripMenuItem.Name = "TheongàyToolStripMenuItem"
        Me.TheongàyToolStripMenuItem.Size = New System.Drawing.Size(148, 22)
        Me.TheongàyToolStripMenuItem.Text = "Theo &ngày"
        '
        'grgNhom
        '
        Me.grgNhom.DataGridView = Me.dtgChiPhi
        Me.grgNhom.DisplayOn = "tenkhoan"
        Me.grgNhom.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgNhom.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNhom.GroupHeaderContentColumns = "dtcSoLuong~sum, dtcThanhTien~sum, dtcTienBH~sum, dtcTienBN~sum, dtcTienDC~sum"
        Me.grgNhom.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNhom.GroupOn = "makhoan"
        Me.grgNhom.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fpnTimKiem)
        Me.Panel1.Controls.Add(Me.fpnDieuKien)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 29)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.Panel1.Size = New System.Drawing.Size(1264, 65)
        Me.Panel1.TabIndex = 5
        '
        'fpnTimKiem
        '
        Me.fpnTimKiem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnTimKiem.AutoSize = True
        Me.fpnTimKiem.Controls.Add(Me.grsTimChiTiet)
        Me.fpnTimKiem.Controls.Add(Me.Label1)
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
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(173, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Tì&m"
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
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "maview"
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
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "tenhh"
        Me.DataGridViewTextBoxColumn2.FillWeight = 285.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 200
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Tên chi phí"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn3.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Số phiếu"
        Me.DataGridViewTextBoxColumn3.Width = 85
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ngay"
        DataGridViewCellStyle3.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle3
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
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "tenkhoan"
        Me.DataGridViewTextBoxColumn5.FillWeight = 65.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Khoản"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Khoản thanh toán"
        Me.DataGridViewTextBoxColumn5.Width = 65
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "donvitinh"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn6.FillWeight = 37.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Đ.V"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn6.Width = 37
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "soluong"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn7.FillWeight = 40.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "S.L"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn7.Width = 40
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "dongia"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn8.FillWeight = 70.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn8.Width = 70
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "tyle"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn9.FillWeight = 32.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "T.lệ"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 32
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "thanhtien"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn10.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Th.Tiền"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn10.Width = 75
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "tienbn"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn11.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Tiền BN"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn11.Width = 75
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tiendc"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn12.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Điều chỉnh"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Số tiền điều chỉnh"
        Me.DataGridViewTextBoxColumn12.Width = 85
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "tienphuthu"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn13.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Phụ thu"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Tiền phụ thu của chi phí tại thời điểm hiện tại"
        Me.DataGridViewTextBoxColumn13.Width = 85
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
        Me.dtcTenHH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenHH.DataPropertyName = "tenhh"
        Me.dtcTenHH.FillWeight = 285.0!
        Me.dtcTenHH.HeaderText = "Tên chi phí"
        Me.dtcTenHH.MinimumWidth = 200
        Me.dtcTenHH.Name = "dtcTenHH"
        Me.dtcTenHH.ReadOnly = True
        Me.dtcTenHH.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTenHH.ToolTipText = "Tên chi phí"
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
        DataGridViewCellStyle12.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle12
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
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dtcDonViTinh.DefaultCellStyle = DataGridViewCellStyle13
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
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcSoLuong.DefaultCellStyle = DataGridViewCellStyle14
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
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcDonGia.DefaultCellStyle = DataGridViewCellStyle15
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
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTyLe.DefaultCellStyle = DataGridViewCellStyle16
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
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcThanhTien.DefaultCellStyle = DataGridViewCellStyle17
        Me.dtcThanhTien.FillWeight = 75.0!
        Me.dtcThanhTien.HeaderText = "Th.Tiền"
        Me.dtcThanhTien.Name = "dtcThanhTien"
        Me.dtcThanhTien.ReadOnly = True
        Me.dtcThanhTien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcThanhTien.ToolTipText = "Thành tiền"
        Me.dtcThanhTien.Width = 75
        '
        'dtcTienBN
        '
        Me.dtcTienBN.DataPropertyName = "tienbn"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienBN.DefaultCellStyle = DataGridViewCellStyle18
        Me.dtcTienBN.FillWeight = 75.0!
        Me.dtcTienBN.HeaderText = "Tiền BN"
        Me.dtcTienBN.Name = "dtcTienBN"
        Me.dtcTienBN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienBN.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.dtcTienBN.Width = 75
        '
        'dtcTienDC
        '
        Me.dtcTienDC.DataPropertyName = "tiendc"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienDC.DefaultCellStyle = DataGridViewCellStyle19
        Me.dtcTienDC.FillWeight = 85.0!
        Me.dtcTienDC.HeaderText = "Điều chỉnh"
        Me.dtcTienDC.Name = "dtcTienDC"
        Me.dtcTienDC.ReadOnly = True
        Me.dtcTienDC.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcTienDC.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienDC.ToolTipText = "Số tiền điều chỉnh"
        Me.dtcTienDC.Width = 85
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
        'dtcTienPhuThu
        '
        Me.dtcTienPhuThu.DataPropertyName = "tiendcphuthu"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienPhuThu.DefaultCellStyle = DataGridViewCellStyle20
        Me.dtcTienPhuThu.FillWeight = 85.0!
        Me.dtcTienPhuThu.HeaderText = "Phụ thu"
        Me.dtcTienPhuThu.Name = "dtcTienPhuThu"
        Me.dtcTienPhuThu.ReadOnly = True
        Me.dtcTienPhuThu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienPhuThu.ToolTipText = "Tiền phụ thu của chi phí tại thời điểm hiện tại"
        Me.dtcTienPhuThu.Width = 85
        '
        'dtcCoPhuThu
        '
        Me.dtcCoPhuThu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcCoPhuThu.DataPropertyName = "stcophuthu"
        Me.dtcCoPhuThu.FillWeight = 75.0!
        Me.dtcCoPhuThu.HeaderText = "Có"
        Me.dtcCoPhuThu.Name = "dtcCoPhuThu"
        Me.dtcCoPhuThu.ReadOnly = False
        Me.dtcCoPhuThu.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcCoPhuThu.ToolTipText = "Đánh dấu có tiền chênh"
        Me.dtcCoPhuThu.Width = 75
        '
        'dtcKhongCoPhuThu
        '
        Me.dtcKhongCoPhuThu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcKhongCoPhuThu.DataPropertyName = "stkhongphuthu"
        Me.dtcKhongCoPhuThu.FillWeight = 75.0!
        Me.dtcKhongCoPhuThu.HeaderText = "Không có"
        Me.dtcKhongCoPhuThu.Name = "dtcKhongCoPhuThu"
        Me.dtcKhongCoPhuThu.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcKhongCoPhuThu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcKhongCoPhuThu.ToolTipText = "Đánh dấu không có tiền chênh"
        Me.dtcKhongCoPhuThu.Width = 75
        '
        'dtcTheoDanhMuc
        '
        Me.dtcTheoDanhMuc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcTheoDanhMuc.DataPropertyName = "stphuthutheodm"
        Me.dtcTheoDanhMuc.FillWeight = 75.0!
        Me.dtcTheoDanhMuc.HeaderText = "Theo DM"
        Me.dtcTheoDanhMuc.Name = "dtcTheoDanhMuc"
        Me.dtcTheoDanhMuc.ToolTipText = "Tự động xác định có/không có tiền chênh theo thiết lập trong danh mục"
        Me.dtcTheoDanhMuc.Width = 75
        '
        'frmThietLapPhuThu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoScroll = True
        Me.AutoScrollMinSize = New System.Drawing.Size(875, 450)
        Me.ClientSize = New System.Drawing.Size(1264, 682)
        Me.Controls.Add(Me.dtgChiPhi)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlHanhChinh)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThietLapPhuThu"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thiết lập có tiền phụ thu"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnExButton.ResumeLayout(False)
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
        Me.pnlHanhChinh.ResumeLayout(False)
        Me.pnlHanhChinh.PerformLayout()
        Me.fpnSearch.ResumeLayout(False)
        Me.fpnSearch.PerformLayout()
        CType(Me.dtgChiPhi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsAction.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fpnTimKiem.ResumeLayout(False)
        Me.fpnTimKiem.PerformLayout()
        Me.fpnDieuKien.ResumeLayout(False)
        Me.fpnDieuKien.PerformLayout()
        Me.fpnDieuKienLine1.ResumeLayout(False)
        Me.fpnDieuKienLine2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
