Partial Class frmSCYK
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSCYK))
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
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.btnKhoaSCYK = New System.Windows.Forms.Button
        Me.btnInPhieu = New LrHelperCore.BtnPrint
        Me.btnThoat = New System.Windows.Forms.Button
        Me.btnThem = New System.Windows.Forms.Button
        Me.btnInDSSC = New LrHelperCore.BtnPrint
        Me.btnLuu = New System.Windows.Forms.Button
        Me.btnXoa = New System.Windows.Forms.Button
        Me.btnSua = New System.Windows.Forms.Button
        Me.fpnExButton = New System.Windows.Forms.FlowLayoutPanel
        Me.btnCaidat = New System.Windows.Forms.Button
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAiThanhToan = New System.Windows.Forms.LinkLabel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblTongChiPhi = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.lblTienTru = New System.Windows.Forms.Label
        Me.lblTamThu = New System.Windows.Forms.Label
        Me.btnKiemTra = New System.Windows.Forms.Button
        Me.btnShowMore = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.lblTienChenh = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.lblthongbao = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.pnlHeader = New System.Windows.Forms.Panel
        Me.uctHanhChinh = New LrHelperCore.uc_HanhChinh_TT
        Me.fpnExButtons = New System.Windows.Forms.FlowLayoutPanel
        Me.lblSperator = New System.Windows.Forms.Label
        Me.fpnThanhToan = New System.Windows.Forms.FlowLayoutPanel
        Me.Label4 = New System.Windows.Forms.Label
        Me.uctNgayTt = New LrSystemCore.uc_NgayGio
        Me.dtgDS = New System.Windows.Forms.DataGridView
        Me.dtcSC = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcmakcb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.hoten = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tensuco = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.vitri = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtctenloaisc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtctennhomsc = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcnguyennhan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcgiaiphap = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.fpnTienBN = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnLine1 = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnTongChiPhi = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnTienTru = New System.Windows.Forms.FlowLayoutPanel
        Me.fpnTamThu = New System.Windows.Forms.FlowLayoutPanel
        Me.txtsophieu = New System.Windows.Forms.TextBox
        Me.txtgiaiphap = New System.Windows.Forms.TextBox
        Me.pnlHanhChinh = New System.Windows.Forms.Panel
        Me.pnlKiemTra = New System.Windows.Forms.Panel
        Me.uctNgayRv = New LrSystemCore.uc_NgayGio
        Me.fpnExtend = New System.Windows.Forms.FlowLayoutPanel
        Me.uctHanhChinhkp = New LrHelperCore.uc_HanhChinh
        Me.pnlLine = New System.Windows.Forms.Panel
        Me.dtgnguyennhan = New LrSystemCore.MultiSelect
        Me.dtgnhom = New LrSystemCore.MultiSelect
        Me.dtgloai = New LrSystemCore.MultiSelect
        Me.dtgvitri = New LrSystemCore.MultiSelect
        Me.btnNaplai = New System.Windows.Forms.Button
        Me.txtdenngay = New LrSystemCore.uc_NgayGio
        Me.txttungay = New LrSystemCore.uc_NgayGio
        Me.Label5 = New System.Windows.Forms.Label
        Me.fpnSoPhieu = New System.Windows.Forms.FlowLayoutPanel
        Me.dtgDSSC = New System.Windows.Forms.DataGridView
        Me.object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.Label18 = New System.Windows.Forms.Label
        Me.txttensuco = New System.Windows.Forms.TextBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.txtngaysuco = New LrSystemCore.uc_NgayGio
        Me.txtloaisuco = New LrSystemCore.LrTextBox
        Me.txtnhomsuco = New LrSystemCore.LrTextBox
        Me.txtnguyennhan = New LrSystemCore.LrTextBox
        Me.txtngay = New LrSystemCore.uc_NgayGio
        Me.FlowLayoutPanel9 = New System.Windows.Forms.FlowLayoutPanel
        Me.txtvitri = New LrSystemCore.LrTextBox
        Me.object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.object_561137de_953f_410c_b225_45b26d755691 = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Uc_NgayGio3 = New LrSystemCore.uc_NgayGio
        Me.grgChiPhi = New LrSystemCore.GridGrouper(Me.components)
        Me.txtnguyennhan1 = New LrSystemCore.LrTextBox
        Me.object_2c1e39fb_de64_41d6_bd7f_b8d518077e03 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.object_5292acc7_dbf0_46a8_8330_167d51adbc85 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.object_30ea285f_8903_4cb1_b36d_7eda606dbd3c = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.object_8ebb1787_f954_4053_82bf_008fc06b4ef3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.object_7b93633f_968b_438f_9589_3a33f7882454 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.object_72b09e88_8db2_4bc5_99ea_047628156e1e = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.object_801f6807_1b44_4197_b02c_b74ed7a8c2e4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlFooter.SuspendLayout()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.btnInDSSC.ExPanel.SuspendLayout()
        Me.btnInDSSC.FlowPanelCheck.SuspendLayout()
        Me.btnInDSSC.FlowPanelSettings.SuspendLayout()
        Me.btnInDSSC.PanelFooter.SuspendLayout()
        Me.btnInDSSC.PanelOptions.SuspendLayout()
        Me.btnInDSSC.SuspendLayout()
        Me.fpnExButton.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.fpnExButtons.SuspendLayout()
        Me.fpnThanhToan.SuspendLayout()
        CType(Me.dtgDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fpnTienBN.SuspendLayout()
        Me.fpnLine1.SuspendLayout()
        Me.pnlHanhChinh.SuspendLayout()
        Me.pnlKiemTra.SuspendLayout()
        Me.pnlLine.SuspendLayout()
        CType(Me.dtgDSSC, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.btnKhoaSCYK)
        Me.pnlFooter.Controls.Add(Me.btnInPhieu)
        Me.pnlFooter.Controls.Add(Me.btnThoat)
        Me.pnlFooter.Controls.Add(Me.btnThem)
        Me.pnlFooter.Controls.Add(Me.btnInDSSC)
        Me.pnlFooter.Controls.Add(Me.btnLuu)
        Me.pnlFooter.Controls.Add(Me.btnXoa)
        Me.pnlFooter.Controls.Add(Me.btnSua)
        Me.pnlFooter.Controls.Add(Me.fpnExButton)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 645)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 5
        '
        'btnKhoaSCYK
        '
        Me.btnKhoaSCYK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnKhoaSCYK.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKhoaSCYK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKhoaSCYK.Image = Global.My.Resources.Resources.KhoaSo
        Me.btnKhoaSCYK.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKhoaSCYK.Location = New System.Drawing.Point(37, 3)
        Me.btnKhoaSCYK.Name = "btnKhoaSCYK"
        Me.btnKhoaSCYK.Size = New System.Drawing.Size(104, 30)
        Me.btnKhoaSCYK.TabIndex = 7
        Me.btnKhoaSCYK.Text = "Khóa SCYK"
        Me.btnKhoaSCYK.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnKhoaSCYK.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
        Me.btnInPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'btnInPhieu.CheckInLuon
        '
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(3, 4)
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
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(71, 4)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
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
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 0
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInPhieu.FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(223, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(152, 26)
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
        Me.btnInPhieu.Image = Global.My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InPhieuSC"
        Me.btnInPhieu.KeyMIni = "BtnInPhieuSC"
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
        Me.btnInPhieu.Location = New System.Drawing.Point(941, 3)
        Me.btnInPhieu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnInPhieu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.Name = "btnInPhieu"
        Me.btnInPhieu.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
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
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(375, 28)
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
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupAutoHide = LrSystemCore.PopupAutoHides.AutoHideWhenLostFocus
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.TopLeft
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 6
        Me.btnInPhieu.Text = "      &In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhieu, "In phiếu sự cố")
        Me.btnInPhieu.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1153, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 3
        Me.btnThoat.Text = "      Thoát (&Esc)"
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnThem
        '
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(653, 3)
        Me.btnThem.MaximumSize = New System.Drawing.Size(95, 30)
        Me.btnThem.MinimumSize = New System.Drawing.Size(95, 30)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(95, 30)
        Me.btnThem.TabIndex = 4
        Me.btnThem.Text = "Thêm mới"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'btnInDSSC
        '
        Me.btnInDSSC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'btnInDSSC.CheckInLuon
        '
        Me.btnInDSSC.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInDSSC.CheckInLuon.AutoSize = True
        Me.btnInDSSC.CheckInLuon.Location = New System.Drawing.Point(3, 4)
        Me.btnInDSSC.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInDSSC.CheckInLuon.Name = "ChkInLuon"
        Me.btnInDSSC.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInDSSC.CheckInLuon.TabIndex = 0
        Me.btnInDSSC.CheckInLuon.Text = "In &luôn"
        Me.btnInDSSC.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInDSSC.CheckMacDinh
        '
        Me.btnInDSSC.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInDSSC.CheckMacDinh.AutoSize = True
        Me.btnInDSSC.CheckMacDinh.Location = New System.Drawing.Point(71, 4)
        Me.btnInDSSC.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInDSSC.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInDSSC.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInDSSC.CheckMacDinh.TabIndex = 0
        Me.btnInDSSC.CheckMacDinh.Text = "&Mặc định"
        Me.btnInDSSC.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInDSSC.chkInLuon = Me.btnInDSSC.CheckInLuon
        '
        'btnInDSSC.ExPanel
        '
        Me.btnInDSSC.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInDSSC.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInDSSC.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnInDSSC.ExPanel.Name = "ExPanel"
        Me.btnInDSSC.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInDSSC.ExPanel.TabIndex = 0
        Me.btnInDSSC.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInDSSC.FlowPanelCheck
        '
        Me.btnInDSSC.FlowPanelCheck.AutoSize = True
        Me.btnInDSSC.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInDSSC.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInDSSC.FlowPanelCheck.Location = New System.Drawing.Point(223, 0)
        Me.btnInDSSC.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInDSSC.FlowPanelCheck.Size = New System.Drawing.Size(152, 26)
        Me.btnInDSSC.FlowPanelCheck.TabIndex = 0
        Me.btnInDSSC.FlowPanelCheck.WrapContents = False
        '
        'btnInDSSC.FlowPanelSettings
        '
        Me.btnInDSSC.FlowPanelSettings.AutoSize = True
        Me.btnInDSSC.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInDSSC.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInDSSC.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInDSSC.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInDSSC.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.btnInDSSC.FlowPanelSettings.TabIndex = 0
        Me.btnInDSSC.FlowPanelSettings.WrapContents = False
        Me.btnInDSSC.Image = Global.My.Resources.Resources.Print
        Me.btnInDSSC.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInDSSC.KeyMauIn = "InDSSC"
        Me.btnInDSSC.KeyMIni = "BtnInDSSC"
        '
        'btnInDSSC.LinkLeGiay
        '
        Me.btnInDSSC.LinkLeGiay.AutoSize = True
        Me.btnInDSSC.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInDSSC.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInDSSC.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInDSSC.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInDSSC.LinkLeGiay.TabIndex = 0
        Me.btnInDSSC.LinkLeGiay.TabStop = True
        Me.btnInDSSC.LinkLeGiay.Text = "LG"
        '
        'btnInDSSC.LinkLichSu
        '
        Me.btnInDSSC.LinkLichSu.AutoSize = True
        Me.btnInDSSC.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInDSSC.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInDSSC.LinkLichSu.Name = "LblLichSu"
        Me.btnInDSSC.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInDSSC.LinkLichSu.TabIndex = 0
        Me.btnInDSSC.LinkLichSu.TabStop = True
        Me.btnInDSSC.LinkLichSu.Text = "LS"
        '
        'btnInDSSC.LinkThietLap
        '
        Me.btnInDSSC.LinkThietLap.AutoSize = True
        Me.btnInDSSC.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInDSSC.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInDSSC.LinkThietLap.Name = "LblThietLap"
        Me.btnInDSSC.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInDSSC.LinkThietLap.TabIndex = 0
        Me.btnInDSSC.LinkThietLap.TabStop = True
        Me.btnInDSSC.LinkThietLap.Text = "TL"
        Me.btnInDSSC.Location = New System.Drawing.Point(1047, 3)
        Me.btnInDSSC.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnInDSSC.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInDSSC.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInDSSC.Name = "btnInDSSC"
        Me.btnInDSSC.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnInDSSC.PanelFooter
        '
        Me.btnInDSSC.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnInDSSC.PanelFooter.Name = "PnlFooter"
        Me.btnInDSSC.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInDSSC.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.btnInDSSC.PanelFooter.TabIndex = 0
        '
        'btnInDSSC.PanelHeader
        '
        Me.btnInDSSC.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.btnInDSSC.PanelHeader.Name = "PnlHeader"
        Me.btnInDSSC.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInDSSC.PanelHeader.Size = New System.Drawing.Size(375, 28)
        Me.btnInDSSC.PanelHeader.TabIndex = 0
        '
        'btnInDSSC.PanelLeft
        '
        Me.btnInDSSC.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInDSSC.PanelLeft.Name = "PnlLeft"
        Me.btnInDSSC.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInDSSC.PanelLeft.TabIndex = 0
        '
        'btnInDSSC.PanelOptions
        '
        Me.btnInDSSC.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInDSSC.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInDSSC.PanelOptions.Name = "PnlOptions"
        Me.btnInDSSC.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInDSSC.PanelOptions.TabIndex = 0
        '
        'btnInDSSC.PanelRight
        '
        Me.btnInDSSC.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInDSSC.PanelRight.Name = "PnlRight"
        Me.btnInDSSC.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInDSSC.PanelRight.TabIndex = 1
        Me.btnInDSSC.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInDSSC.PopupAutoHide = LrSystemCore.PopupAutoHides.AutoHideWhenLostFocus
        Me.btnInDSSC.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInDSSC.ShowPopupDirection = LrSystemCore.ShowPopupDirections.TopLeft
        Me.btnInDSSC.Size = New System.Drawing.Size(105, 30)
        Me.btnInDSSC.SplitImage = CType(resources.GetObject("btnInDSSC.SplitImage"), System.Drawing.Image)
        Me.btnInDSSC.TabIndex = 2
        Me.btnInDSSC.Text = "      &In DS"
        Me.btnInDSSC.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInDSSC, "In danh sách sự cố")
        Me.btnInDSSC.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(815, 3)
        Me.btnLuu.MaximumSize = New System.Drawing.Size(62, 30)
        Me.btnLuu.MinimumSize = New System.Drawing.Size(62, 30)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(62, 30)
        Me.btnLuu.TabIndex = 5
        Me.btnLuu.Text = "Lưu"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(878, 3)
        Me.btnXoa.MaximumSize = New System.Drawing.Size(62, 30)
        Me.btnXoa.MinimumSize = New System.Drawing.Size(62, 30)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(62, 30)
        Me.btnXoa.TabIndex = 2
        Me.btnXoa.Text = "Xóa"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(749, 3)
        Me.btnSua.MaximumSize = New System.Drawing.Size(65, 30)
        Me.btnSua.MinimumSize = New System.Drawing.Size(65, 30)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(65, 30)
        Me.btnSua.TabIndex = 3
        Me.btnSua.Text = "Sửa"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'fpnExButton
        '
        Me.fpnExButton.AutoSize = True
        Me.fpnExButton.Controls.Add(Me.btnCaidat)
        Me.fpnExButton.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnExButton.Location = New System.Drawing.Point(0, 0)
        Me.fpnExButton.Name = "fpnExButton"
        Me.fpnExButton.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnExButton.Size = New System.Drawing.Size(31, 36)
        Me.fpnExButton.TabIndex = 1
        Me.fpnExButton.WrapContents = False
        '
        'btnCaidat
        '
        Me.btnCaidat.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnCaidat.FlatAppearance.BorderSize = 0
        Me.btnCaidat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCaidat.Image = Global.My.Resources.Resources.config
        Me.btnCaidat.Location = New System.Drawing.Point(3, 5)
        Me.btnCaidat.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnCaidat.Name = "btnCaidat"
        Me.btnCaidat.Size = New System.Drawing.Size(25, 25)
        Me.btnCaidat.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnCaidat, "Kiểm tra hàng ngày")
        Me.btnCaidat.UseVisualStyleBackColor = True
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(1264, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(0, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'lblAiThanhToan
        '
        Me.lblAiThanhToan.AutoSize = True
        Me.lblAiThanhToan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAiThanhToan.Location = New System.Drawing.Point(211, 6)
        Me.lblAiThanhToan.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblAiThanhToan.Name = "lblAiThanhToan"
        Me.lblAiThanhToan.Size = New System.Drawing.Size(52, 16)
        Me.lblAiThanhToan.TabIndex = 3
        Me.lblAiThanhToan.TabStop = True
        Me.lblAiThanhToan.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.lblAiThanhToan, "Xem thông tin liên quan đế người thanh toán ra viện đầu tiên cho bệnh nhân.")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 4)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Ngày &R.V"
        Me.ToolTip.SetToolTip(Me.Label2, "Ngày đăng ký ra viện (kết thúc khám bệnh của bệnh nhân.")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(67, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "N&gày T.T"
        Me.ToolTip.SetToolTip(Me.Label1, "Ngày thanh toán")
        '
        'lblTongChiPhi
        '
        Me.lblTongChiPhi.Location = New System.Drawing.Point(6, 40)
        Me.lblTongChiPhi.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTongChiPhi.Name = "lblTongChiPhi"
        Me.lblTongChiPhi.Size = New System.Drawing.Size(40, 17)
        Me.lblTongChiPhi.TabIndex = 0
        Me.lblTongChiPhi.Text = "Vị trí"
        Me.ToolTip.SetToolTip(Me.lblTongChiPhi, "Vị trí")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(464, 39)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Loại sự cố"
        Me.ToolTip.SetToolTip(Me.Label3, "Loại sự cố")
        '
        'lblTienTru
        '
        Me.lblTienTru.Location = New System.Drawing.Point(183, 8)
        Me.lblTienTru.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTienTru.Name = "lblTienTru"
        Me.lblTienTru.Size = New System.Drawing.Size(44, 18)
        Me.lblTienTru.TabIndex = 0
        Me.lblTienTru.Text = "Ngày"
        Me.ToolTip.SetToolTip(Me.lblTienTru, "Tổng tiền trừ")
        '
        'lblTamThu
        '
        Me.lblTamThu.Location = New System.Drawing.Point(6, 9)
        Me.lblTamThu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTamThu.Name = "lblTamThu"
        Me.lblTamThu.Size = New System.Drawing.Size(88, 17)
        Me.lblTamThu.TabIndex = 0
        Me.lblTamThu.Text = "Số phiếu"
        Me.ToolTip.SetToolTip(Me.lblTamThu, "Số phiếu")
        '
        'btnKiemTra
        '
        Me.btnKiemTra.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnKiemTra.BackgroundImage = Global.My.Resources.Resources.KiemTra
        Me.btnKiemTra.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnKiemTra.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnKiemTra.FlatAppearance.BorderSize = 0
        Me.btnKiemTra.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnKiemTra.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnKiemTra.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKiemTra.Location = New System.Drawing.Point(196, 13)
        Me.btnKiemTra.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnKiemTra.Name = "btnKiemTra"
        Me.btnKiemTra.Size = New System.Drawing.Size(25, 25)
        Me.btnKiemTra.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnKiemTra, "Kiểm tra trước thanh toán.")
        Me.btnKiemTra.UseVisualStyleBackColor = True
        '
        'btnShowMore
        '
        Me.btnShowMore.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnShowMore.FlatAppearance.BorderSize = 0
        Me.btnShowMore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowMore.Image = Global.My.Resources.Resources.r1
        Me.btnShowMore.Location = New System.Drawing.Point(3, 3)
        Me.btnShowMore.Name = "btnShowMore"
        Me.btnShowMore.Size = New System.Drawing.Size(22, 22)
        Me.btnShowMore.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnShowMore, "Hiển thị thông tin hành chính của bệnh nhân dạng đầy đủ.")
        Me.btnShowMore.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(886, 39)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(80, 18)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Nhóm sự cố"
        Me.ToolTip.SetToolTip(Me.Label6, "Nhóm sự cố")
        '
        'lblTienChenh
        '
        Me.lblTienChenh.Location = New System.Drawing.Point(6, 70)
        Me.lblTienChenh.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTienChenh.Name = "lblTienChenh"
        Me.lblTienChenh.Size = New System.Drawing.Size(88, 18)
        Me.lblTienChenh.TabIndex = 0
        Me.lblTienChenh.Text = "Nguyên nhân"
        Me.ToolTip.SetToolTip(Me.lblTienChenh, "Tổng tiền chênh lệch")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(6, 99)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(70, 18)
        Me.Label7.TabIndex = 32
        Me.Label7.Text = "Giải pháp"
        Me.ToolTip.SetToolTip(Me.Label7, "Giải pháp")
        '
        'lblthongbao
        '
        Me.lblthongbao.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblthongbao.AutoSize = True
        Me.lblthongbao.ForeColor = System.Drawing.Color.Red
        Me.lblthongbao.Location = New System.Drawing.Point(1186, 7)
        Me.lblthongbao.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblthongbao.Name = "lblthongbao"
        Me.lblthongbao.Size = New System.Drawing.Size(68, 16)
        Me.lblthongbao.TabIndex = 7
        Me.lblthongbao.Text = "Thêm mới"
        Me.ToolTip.SetToolTip(Me.lblthongbao, "Khoa phát sinh phiếu")
        Me.lblthongbao.Visible = False
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(145, 7)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(57, 18)
        Me.Label8.TabIndex = 505
        Me.Label8.Text = "Từ ngày"
        Me.ToolTip.SetToolTip(Me.Label8, "Tổng tiền trừ")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(313, 7)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(31, 18)
        Me.Label9.TabIndex = 507
        Me.Label9.Text = "đến"
        Me.ToolTip.SetToolTip(Me.Label9, "Tổng tiền trừ")
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(468, 7)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(33, 18)
        Me.Label10.TabIndex = 511
        Me.Label10.Text = "Vị trí"
        Me.ToolTip.SetToolTip(Me.Label10, "Tổng tiền trừ")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(761, 7)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(53, 18)
        Me.Label11.TabIndex = 513
        Me.Label11.Text = "Loại"
        Me.ToolTip.SetToolTip(Me.Label11, "Tổng tiền trừ")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(148, 36)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(51, 18)
        Me.Label12.TabIndex = 515
        Me.Label12.Text = "Nhóm"
        Me.ToolTip.SetToolTip(Me.Label12, "Tổng tiền trừ")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(525, 37)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(95, 18)
        Me.Label13.TabIndex = 517
        Me.Label13.Text = "Nguyên nhân"
        Me.ToolTip.SetToolTip(Me.Label13, "Tổng tiền trừ")
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(345, 9)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(76, 18)
        Me.Label14.TabIndex = 33
        Me.Label14.Text = "Ngày sự cố"
        Me.ToolTip.SetToolTip(Me.Label14, "Tổng tiền trừ")
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.uctHanhChinh)
        Me.pnlHeader.Controls.Add(Me.fpnExButtons)
        Me.pnlHeader.Controls.Add(Me.fpnThanhToan)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1264, 30)
        Me.pnlHeader.TabIndex = 0
        '
        'uctHanhChinh
        '
        Me.uctHanhChinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctHanhChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctHanhChinh.HienMaBN = True
        Me.uctHanhChinh.Location = New System.Drawing.Point(0, 0)
        Me.uctHanhChinh.Name = "uctHanhChinh"
        Me.uctHanhChinh.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.uctHanhChinh.Size = New System.Drawing.Size(969, 30)
        Me.uctHanhChinh.TabIndex = 0
        '
        'fpnExButtons
        '
        Me.fpnExButtons.AutoSize = True
        Me.fpnExButtons.Controls.Add(Me.lblSperator)
        Me.fpnExButtons.Controls.Add(Me.btnShowMore)
        Me.fpnExButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnExButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnExButtons.Location = New System.Drawing.Point(969, 0)
        Me.fpnExButtons.Name = "fpnExButtons"
        Me.fpnExButtons.Size = New System.Drawing.Size(32, 30)
        Me.fpnExButtons.TabIndex = 1
        Me.fpnExButtons.WrapContents = False
        '
        'lblSperator
        '
        Me.lblSperator.BackColor = System.Drawing.Color.Silver
        Me.lblSperator.Location = New System.Drawing.Point(28, 7)
        Me.lblSperator.Margin = New System.Windows.Forms.Padding(0, 7, 3, 0)
        Me.lblSperator.Name = "lblSperator"
        Me.lblSperator.Size = New System.Drawing.Size(1, 16)
        Me.lblSperator.TabIndex = 7
        '
        'fpnThanhToan
        '
        Me.fpnThanhToan.AutoSize = True
        Me.fpnThanhToan.Controls.Add(Me.lblAiThanhToan)
        Me.fpnThanhToan.Controls.Add(Me.Label4)
        Me.fpnThanhToan.Controls.Add(Me.uctNgayTt)
        Me.fpnThanhToan.Controls.Add(Me.Label1)
        Me.fpnThanhToan.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnThanhToan.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnThanhToan.Location = New System.Drawing.Point(1001, 0)
        Me.fpnThanhToan.Name = "fpnThanhToan"
        Me.fpnThanhToan.Size = New System.Drawing.Size(263, 30)
        Me.fpnThanhToan.TabIndex = 2
        Me.fpnThanhToan.WrapContents = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(205, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 6, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1, 18)
        Me.Label4.TabIndex = 5
        '
        'uctNgayTt
        '
        Me.uctNgayTt.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayTt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayTt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayTt.Location = New System.Drawing.Point(76, 4)
        Me.uctNgayTt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayTt.Name = "uctNgayTt"
        Me.uctNgayTt.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayTt.TabIndex = 1
        Me.uctNgayTt.Value = New Date(CType(0, Long))
        '
        'dtgDS
        '
        Me.dtgDS.AllowUserToAddRows = False
        Me.dtgDS.AllowUserToResizeRows = False
        Me.dtgDS.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgDS.ColumnHeadersHeight = 28
        Me.dtgDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDS.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcSC, Me.dtcSoPhieu, Me.dtcNgayLap, Me.dtcmakcb, Me.hoten, Me.tensuco, Me.vitri, Me.dtctenloaisc, Me.dtctennhomsc, Me.dtcnguyennhan, Me.dtcgiaiphap})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgDS.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDS.EnableHeadersVisualStyles = False
        Me.dtgDS.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgDS.Location = New System.Drawing.Point(0, 169)
        Me.dtgDS.Name = "dtgDS"
        Me.dtgDS.ReadOnly = True
        Me.dtgDS.RowHeadersVisible = False
        Me.dtgDS.RowHeadersWidth = 24
        Me.dtgDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDS.Size = New System.Drawing.Size(1264, 342)
        Me.dtgDS.TabIndex = 3
        '
        'dtcSC
        '
        Me.dtcSC.DataPropertyName = "masc"
        Me.dtcSC.FillWeight = 30.0!
        Me.dtcSC.HeaderText = "Mã"
        Me.dtcSC.Name = "dtcSC"
        Me.dtcSC.ReadOnly = True
        Me.dtcSC.ToolTipText = "Mã khoản"
        Me.dtcSC.Width = 30
        '
        'dtcSoPhieu
        '
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.FillWeight = 85.0!
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = True
        Me.dtcSoPhieu.ToolTipText = "Số phiếu"
        Me.dtcSoPhieu.Width = 85
        '
        'dtcNgayLap
        '
        Me.dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle3.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtcNgayLap.FillWeight = 110.0!
        Me.dtcNgayLap.HeaderText = "Ng.Lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = True
        Me.dtcNgayLap.ToolTipText = "Ngày lập phiếu"
        Me.dtcNgayLap.Width = 110
        '
        'dtcmakcb
        '
        Me.dtcmakcb.DataPropertyName = "makcb"
        Me.dtcmakcb.FillWeight = 80.0!
        Me.dtcmakcb.HeaderText = "Mã KCB"
        Me.dtcmakcb.Name = "dtcmakcb"
        Me.dtcmakcb.ReadOnly = True
        Me.dtcmakcb.ToolTipText = "Mã KCB"
        Me.dtcmakcb.Width = 80
        '
        'hoten
        '
        Me.hoten.DataPropertyName = "hoten"
        Me.hoten.FillWeight = 150.0!
        Me.hoten.HeaderText = "Họ tên"
        Me.hoten.Name = "hoten"
        Me.hoten.ReadOnly = True
        Me.hoten.Width = 150
        '
        'tensuco
        '
        Me.tensuco.DataPropertyName = "tensuco"
        Me.tensuco.FillWeight = 200.0!
        Me.tensuco.HeaderText = "Tên SC"
        Me.tensuco.Name = "tensuco"
        Me.tensuco.ReadOnly = True
        Me.tensuco.Width = 200
        '
        'vitri
        '
        Me.vitri.DataPropertyName = "tenvt"
        Me.vitri.FillWeight = 150.0!
        Me.vitri.HeaderText = "Vị trí sự cố"
        Me.vitri.Name = "vitri"
        Me.vitri.ReadOnly = True
        Me.vitri.Width = 150
        '
        'dtctenloaisc
        '
        Me.dtctenloaisc.DataPropertyName = "tenloaisc"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dtctenloaisc.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtctenloaisc.FillWeight = 120.0!
        Me.dtctenloaisc.HeaderText = "Loại sự cố"
        Me.dtctenloaisc.Name = "dtctenloaisc"
        Me.dtctenloaisc.ReadOnly = True
        Me.dtctenloaisc.ToolTipText = "Loại sự cố"
        Me.dtctenloaisc.Width = 120
        '
        'dtctennhomsc
        '
        Me.dtctennhomsc.DataPropertyName = "tennhomsc"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N1"
        Me.dtctennhomsc.DefaultCellStyle = DataGridViewCellStyle5
        Me.dtctennhomsc.FillWeight = 120.0!
        Me.dtctennhomsc.HeaderText = "Nhóm sự cố"
        Me.dtctennhomsc.Name = "dtctennhomsc"
        Me.dtctennhomsc.ReadOnly = True
        Me.dtctennhomsc.ToolTipText = "Nhóm sự cố"
        Me.dtctennhomsc.Width = 120
        '
        'dtcnguyennhan
        '
        Me.dtcnguyennhan.DataPropertyName = "nguyennhan"
        Me.dtcnguyennhan.FillWeight = 150.0!
        Me.dtcnguyennhan.HeaderText = "Nguyên  nhân"
        Me.dtcnguyennhan.Name = "dtcnguyennhan"
        Me.dtcnguyennhan.ReadOnly = True
        Me.dtcnguyennhan.ToolTipText = "Nguyên  nhân"
        Me.dtcnguyennhan.Width = 150
        '
        'dtcgiaiphap
        '
        Me.dtcgiaiphap.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcgiaiphap.DataPropertyName = "giaiphap"
        Me.dtcgiaiphap.FillWeight = 150.0!
        Me.dtcgiaiphap.HeaderText = "Giải pháp"
        Me.dtcgiaiphap.Name = "dtcgiaiphap"
        Me.dtcgiaiphap.ReadOnly = True
        Me.dtcgiaiphap.ToolTipText = "Giải pháp"
        '
        'fpnTienBN
        '
        Me.fpnTienBN.AutoSize = True
        Me.fpnTienBN.Controls.Add(Me.fpnLine1)
        Me.fpnTienBN.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnTienBN.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnTienBN.Location = New System.Drawing.Point(0, 645)
        Me.fpnTienBN.Name = "fpnTienBN"
        Me.fpnTienBN.Size = New System.Drawing.Size(1264, 0)
        Me.fpnTienBN.TabIndex = 4
        Me.fpnTienBN.WrapContents = False
        '
        'fpnLine1
        '
        Me.fpnLine1.AutoSize = True
        Me.fpnLine1.Controls.Add(Me.fpnTongChiPhi)
        Me.fpnLine1.Controls.Add(Me.fpnTienTru)
        Me.fpnLine1.Controls.Add(Me.fpnTamThu)
        Me.fpnLine1.Location = New System.Drawing.Point(0, 0)
        Me.fpnLine1.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnLine1.Name = "fpnLine1"
        Me.fpnLine1.Size = New System.Drawing.Size(15, 0)
        Me.fpnLine1.TabIndex = 0
        Me.fpnLine1.WrapContents = False
        '
        'fpnTongChiPhi
        '
        Me.fpnTongChiPhi.AutoSize = True
        Me.fpnTongChiPhi.Location = New System.Drawing.Point(3, 0)
        Me.fpnTongChiPhi.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTongChiPhi.Name = "fpnTongChiPhi"
        Me.fpnTongChiPhi.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTongChiPhi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTongChiPhi.Size = New System.Drawing.Size(2, 0)
        Me.fpnTongChiPhi.TabIndex = 2
        Me.fpnTongChiPhi.WrapContents = False
        '
        'fpnTienTru
        '
        Me.fpnTienTru.AutoSize = True
        Me.fpnTienTru.Location = New System.Drawing.Point(8, 0)
        Me.fpnTienTru.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienTru.Name = "fpnTienTru"
        Me.fpnTienTru.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienTru.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienTru.Size = New System.Drawing.Size(2, 0)
        Me.fpnTienTru.TabIndex = 1
        Me.fpnTienTru.WrapContents = False
        '
        'fpnTamThu
        '
        Me.fpnTamThu.AutoSize = True
        Me.fpnTamThu.Location = New System.Drawing.Point(13, 0)
        Me.fpnTamThu.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTamThu.Name = "fpnTamThu"
        Me.fpnTamThu.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTamThu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTamThu.Size = New System.Drawing.Size(2, 0)
        Me.fpnTamThu.TabIndex = 0
        Me.fpnTamThu.WrapContents = False
        '
        'txtsophieu
        '
        Me.txtsophieu.AccessibleName = "tongtamthu"
        Me.txtsophieu.Location = New System.Drawing.Point(94, 6)
        Me.txtsophieu.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtsophieu.Name = "txtsophieu"
        Me.txtsophieu.Size = New System.Drawing.Size(86, 22)
        Me.txtsophieu.TabIndex = 1
        Me.txtsophieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtgiaiphap
        '
        Me.txtgiaiphap.AccessibleName = ""
        Me.txtgiaiphap.Location = New System.Drawing.Point(94, 95)
        Me.txtgiaiphap.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtgiaiphap.Name = "txtgiaiphap"
        Me.txtgiaiphap.Size = New System.Drawing.Size(1160, 22)
        Me.txtgiaiphap.TabIndex = 8
        '
        'pnlHanhChinh
        '
        Me.pnlHanhChinh.Controls.Add(Me.pnlKiemTra)
        Me.pnlHanhChinh.Controls.Add(Me.uctHanhChinhkp)
        Me.pnlHanhChinh.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHanhChinh.Location = New System.Drawing.Point(0, 30)
        Me.pnlHanhChinh.Name = "pnlHanhChinh"
        Me.pnlHanhChinh.Size = New System.Drawing.Size(1264, 79)
        Me.pnlHanhChinh.TabIndex = 1
        '
        'pnlKiemTra
        '
        Me.pnlKiemTra.Controls.Add(Me.btnKiemTra)
        Me.pnlKiemTra.Controls.Add(Me.Label2)
        Me.pnlKiemTra.Controls.Add(Me.uctNgayRv)
        Me.pnlKiemTra.Controls.Add(Me.fpnExtend)
        Me.pnlKiemTra.Location = New System.Drawing.Point(1035, 29)
        Me.pnlKiemTra.Name = "pnlKiemTra"
        Me.pnlKiemTra.Size = New System.Drawing.Size(229, 51)
        Me.pnlKiemTra.TabIndex = 5
        '
        'uctNgayRv
        '
        Me.uctNgayRv.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayRv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayRv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayRv.Location = New System.Drawing.Point(75, 1)
        Me.uctNgayRv.LrHienChon = False
        Me.uctNgayRv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayRv.Name = "uctNgayRv"
        Me.uctNgayRv.ReadOnly = True
        Me.uctNgayRv.Size = New System.Drawing.Size(110, 22)
        Me.uctNgayRv.TabIndex = 1
        Me.uctNgayRv.Value = New Date(CType(0, Long))
        '
        'fpnExtend
        '
        Me.fpnExtend.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnExtend.Location = New System.Drawing.Point(0, 25)
        Me.fpnExtend.Name = "fpnExtend"
        Me.fpnExtend.Size = New System.Drawing.Size(229, 26)
        Me.fpnExtend.TabIndex = 3
        '
        'uctHanhChinhkp
        '
        Me.uctHanhChinhkp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uctHanhChinhkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctHanhChinhkp.Location = New System.Drawing.Point(0, -109)
        Me.uctHanhChinhkp.LrHienCPPM = True
        Me.uctHanhChinhkp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctHanhChinhkp.Name = "uctHanhChinhkp"
        Me.uctHanhChinhkp.Size = New System.Drawing.Size(1264, 188)
        Me.uctHanhChinhkp.TabIndex = 4
        '
        'pnlLine
        '
        Me.pnlLine.Controls.Add(Me.Label13)
        Me.pnlLine.Controls.Add(Me.dtgnguyennhan)
        Me.pnlLine.Controls.Add(Me.Label12)
        Me.pnlLine.Controls.Add(Me.dtgnhom)
        Me.pnlLine.Controls.Add(Me.Label11)
        Me.pnlLine.Controls.Add(Me.dtgloai)
        Me.pnlLine.Controls.Add(Me.Label10)
        Me.pnlLine.Controls.Add(Me.dtgvitri)
        Me.pnlLine.Controls.Add(Me.btnNaplai)
        Me.pnlLine.Controls.Add(Me.Label9)
        Me.pnlLine.Controls.Add(Me.txtdenngay)
        Me.pnlLine.Controls.Add(Me.Label8)
        Me.pnlLine.Controls.Add(Me.txttungay)
        Me.pnlLine.Controls.Add(Me.Label5)
        Me.pnlLine.Controls.Add(Me.fpnSoPhieu)
        Me.pnlLine.Controls.Add(Me.lblthongbao)
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine.Location = New System.Drawing.Point(0, 109)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(1264, 60)
        Me.pnlLine.TabIndex = 2
        '
        'dtgnguyennhan
        '
        Me.dtgnguyennhan.DefaultSelectAll = True
        Me.dtgnguyennhan.DisplayMember = "nguyennhan"
        Me.dtgnguyennhan.GridSearchTargetColums = ""
        Me.dtgnguyennhan.Location = New System.Drawing.Point(623, 32)
        Me.dtgnguyennhan.Name = "dtgnguyennhan"
        Me.dtgnguyennhan.Size = New System.Drawing.Size(448, 22)
        Me.dtgnguyennhan.TabIndex = 516
        Me.dtgnguyennhan.Text = "Không chọn"
        Me.dtgnguyennhan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgnguyennhan.ValueMember = "manguyennhan"
        '
        'dtgnhom
        '
        Me.dtgnhom.DefaultSelectAll = True
        Me.dtgnhom.DisplayMember = "tennhomsc"
        Me.dtgnhom.GridSearchTargetColums = ""
        Me.dtgnhom.Location = New System.Drawing.Point(201, 34)
        Me.dtgnhom.Name = "dtgnhom"
        Me.dtgnhom.Size = New System.Drawing.Size(316, 22)
        Me.dtgnhom.TabIndex = 514
        Me.dtgnhom.Text = "Không chọn"
        Me.dtgnhom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgnhom.ValueMember = "manhomsc"
        '
        'dtgloai
        '
        Me.dtgloai.DefaultSelectAll = True
        Me.dtgloai.DisplayMember = "tenloaisc"
        Me.dtgloai.GridSearchTargetColums = ""
        Me.dtgloai.Location = New System.Drawing.Point(824, 5)
        Me.dtgloai.Name = "dtgloai"
        Me.dtgloai.Size = New System.Drawing.Size(247, 22)
        Me.dtgloai.TabIndex = 512
        Me.dtgloai.Text = "Không chọn"
        Me.dtgloai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgloai.ValueMember = "maloaisc"
        '
        'dtgvitri
        '
        Me.dtgvitri.DefaultSelectAll = True
        Me.dtgvitri.DisplayMember = "tenvt"
        Me.dtgvitri.GridSearchTargetColums = ""
        Me.dtgvitri.Location = New System.Drawing.Point(506, 5)
        Me.dtgvitri.Name = "dtgvitri"
        Me.dtgvitri.Size = New System.Drawing.Size(247, 22)
        Me.dtgvitri.TabIndex = 510
        Me.dtgvitri.Text = "Không chọn"
        Me.dtgvitri.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgvitri.ValueMember = "mavt"
        '
        'btnNaplai
        '
        Me.btnNaplai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNaplai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNaplai.Image = Global.My.Resources.Resources.Refresh
        Me.btnNaplai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNaplai.Location = New System.Drawing.Point(1077, 28)
        Me.btnNaplai.MaximumSize = New System.Drawing.Size(85, 26)
        Me.btnNaplai.MinimumSize = New System.Drawing.Size(85, 26)
        Me.btnNaplai.Name = "btnNaplai"
        Me.btnNaplai.Size = New System.Drawing.Size(85, 26)
        Me.btnNaplai.TabIndex = 509
        Me.btnNaplai.Text = "Nạp lại"
        Me.btnNaplai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNaplai.UseVisualStyleBackColor = True
        '
        'txtdenngay
        '
        Me.txtdenngay.BackColor = System.Drawing.SystemColors.Window
        Me.txtdenngay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtdenngay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdenngay.Location = New System.Drawing.Point(348, 5)
        Me.txtdenngay.LrHienChon = False
        Me.txtdenngay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtdenngay.Name = "txtdenngay"
        Me.txtdenngay.Size = New System.Drawing.Size(110, 22)
        Me.txtdenngay.TabIndex = 508
        Me.txtdenngay.Value = New Date(CType(0, Long))
        '
        'txttungay
        '
        Me.txttungay.BackColor = System.Drawing.SystemColors.Window
        Me.txttungay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txttungay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttungay.Location = New System.Drawing.Point(202, 5)
        Me.txttungay.LrHienChon = False
        Me.txttungay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txttungay.Name = "txttungay"
        Me.txttungay.Size = New System.Drawing.Size(110, 22)
        Me.txttungay.TabIndex = 506
        Me.txttungay.Value = New Date(CType(0, Long))
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 27)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(113, 16)
        Me.Label5.TabIndex = 504
        Me.Label5.Text = "SỰ CỐ Y KHOA"
        '
        'fpnSoPhieu
        '
        Me.fpnSoPhieu.AutoSize = True
        Me.fpnSoPhieu.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnSoPhieu.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSoPhieu.Location = New System.Drawing.Point(1264, 0)
        Me.fpnSoPhieu.Name = "fpnSoPhieu"
        Me.fpnSoPhieu.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnSoPhieu.Size = New System.Drawing.Size(0, 60)
        Me.fpnSoPhieu.TabIndex = 503
        Me.fpnSoPhieu.WrapContents = False
        '
        'dtgDSSC
        '
        Me.dtgDSSC.AllowUserToAddRows = False
        Me.dtgDSSC.AllowUserToResizeRows = False
        Me.dtgDSSC.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDSSC.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.dtgDSSC.ColumnHeadersHeight = 28
        Me.dtgDSSC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgDSSC.DefaultCellStyle = DataGridViewCellStyle7
        Me.dtgDSSC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDSSC.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDSSC.EnableHeadersVisualStyles = False
        Me.dtgDSSC.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgDSSC.Location = New System.Drawing.Point(0, 142)
        Me.dtgDSSC.Name = "dtgDSSC"
        Me.dtgDSSC.ReadOnly = True
        Me.dtgDSSC.RowHeadersWidth = 24
        Me.dtgDSSC.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDSSC.Size = New System.Drawing.Size(1264, 445)
        Me.dtgDSSC.TabIndex = 3
        '
        'object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f
        '
        Me.object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f.DataPropertyName = "chon"
        Me.object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f.HeaderText = "Chọn"
        Me.object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f.Name = "object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f"
        Me.object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f.ReadOnly = True
        Me.object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_7e34271a_10fc_4b5e_b6fa_09dc3051f86f.Width = 31
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(560, 8)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 19)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Tên sự cố"
        '
        'txttensuco
        '
        Me.txttensuco.AccessibleName = "tongtamthu"
        Me.txttensuco.Location = New System.Drawing.Point(653, 6)
        Me.txttensuco.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txttensuco.Name = "txttensuco"
        Me.txttensuco.Size = New System.Drawing.Size(598, 22)
        Me.txttensuco.TabIndex = 3
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label14)
        Me.Panel1.Controls.Add(Me.txtngaysuco)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txttensuco)
        Me.Panel1.Controls.Add(Me.lblTamThu)
        Me.Panel1.Controls.Add(Me.txtloaisuco)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.txtnhomsuco)
        Me.Panel1.Controls.Add(Me.txtsophieu)
        Me.Panel1.Controls.Add(Me.lblTienChenh)
        Me.Panel1.Controls.Add(Me.lblTienTru)
        Me.Panel1.Controls.Add(Me.txtnguyennhan)
        Me.Panel1.Controls.Add(Me.txtngay)
        Me.Panel1.Controls.Add(Me.lblTongChiPhi)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel9)
        Me.Panel1.Controls.Add(Me.txtvitri)
        Me.Panel1.Controls.Add(Me.txtgiaiphap)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 511)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1264, 134)
        Me.Panel1.TabIndex = 6
        '
        'txtngaysuco
        '
        Me.txtngaysuco.BackColor = System.Drawing.SystemColors.Window
        Me.txtngaysuco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngaysuco.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngaysuco.Location = New System.Drawing.Point(424, 6)
        Me.txtngaysuco.LrHienChon = False
        Me.txtngaysuco.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngaysuco.Name = "txtngaysuco"
        Me.txtngaysuco.Size = New System.Drawing.Size(110, 22)
        Me.txtngaysuco.TabIndex = 3
        Me.txtngaysuco.Value = New Date(CType(0, Long))
        '
        'txtloaisuco
        '
        Me.txtloaisuco.AccessibleDescription = "LOẠI SỰ CỐ"
        Me.txtloaisuco.AccessibleName = "0.1.3"
        Me.txtloaisuco.BackColor = System.Drawing.Color.White
        Me.txtloaisuco.Location = New System.Drawing.Point(563, 37)
        Me.txtloaisuco.LrCauLenhNguon = "select * from dmloaisuco"
        Me.txtloaisuco.LrCotGiaTri = "maloaisc"
        Me.txtloaisuco.LrCotHienThi = "tenloaisc"
        Me.txtloaisuco.LrCotTimKiem = "maloaisc,tenloaisc"
        Me.txtloaisuco.LrDinhDangTieuDe = "maloaisc|H=Mã|W=30;tenloaisc|H=Tên|W=FILL"
        Me.txtloaisuco.LrKichThuocLuoi = New System.Drawing.Size(500, 133)
        Me.txtloaisuco.LrMauOLuoi = System.Drawing.Color.White
        Me.txtloaisuco.LrTenBang = "dmloaisuco"
        Me.txtloaisuco.Name = "txtloaisuco"
        Me.txtloaisuco.Size = New System.Drawing.Size(314, 22)
        Me.txtloaisuco.TabIndex = 5
        Me.txtloaisuco.Tag = resources.GetObject("txtloaisuco.Tag")
        '
        'txtnhomsuco
        '
        Me.txtnhomsuco.AccessibleDescription = "NHÓM SỰ CỐ"
        Me.txtnhomsuco.AccessibleName = "0.1.3"
        Me.txtnhomsuco.BackColor = System.Drawing.Color.White
        Me.txtnhomsuco.Location = New System.Drawing.Point(972, 37)
        Me.txtnhomsuco.LrCauLenhNguon = "select * from dmnhomsuco"
        Me.txtnhomsuco.LrCotGiaTri = "manhomsc"
        Me.txtnhomsuco.LrCotHienThi = "tennhomsc"
        Me.txtnhomsuco.LrCotTimKiem = "manhomsc,tennhomsc"
        Me.txtnhomsuco.LrDinhDangTieuDe = "manhomsc|H=Mã|W=30;tennhomsc|H=Tên|W=FILL"
        Me.txtnhomsuco.LrKichThuocLuoi = New System.Drawing.Size(500, 133)
        Me.txtnhomsuco.LrMauOLuoi = System.Drawing.Color.White
        Me.txtnhomsuco.LrTenBang = "dmnhomsuco"
        Me.txtnhomsuco.Name = "txtnhomsuco"
        Me.txtnhomsuco.Size = New System.Drawing.Size(282, 22)
        Me.txtnhomsuco.TabIndex = 6
        Me.txtnhomsuco.Tag = resources.GetObject("txtnhomsuco.Tag")
        '
        'txtnguyennhan
        '
        Me.txtnguyennhan.AccessibleDescription = "NGUYÊN NHÂN"
        Me.txtnguyennhan.AccessibleName = "0.1.3"
        Me.txtnguyennhan.BackColor = System.Drawing.Color.White
        Me.txtnguyennhan.Location = New System.Drawing.Point(94, 67)
        Me.txtnguyennhan.LrCauLenhNguon = "select * from dmnguyennhansuco"
        Me.txtnguyennhan.LrCotGiaTri = "manguyennhan"
        Me.txtnguyennhan.LrCotHienThi = "nguyennhan"
        Me.txtnguyennhan.LrCotTimKiem = "manguyennhan,nguyennhan"
        Me.txtnguyennhan.LrDinhDangTieuDe = "manguyennhan|H=Mã|W=30;nguyennhan|H=Tên|W=FILL;nhom1|H=Nhóm 1|W=100;nhom2|H=Nhóm 2|" & _
            "W=100;giaiphap|H=Giải pháp|W=200;"
        Me.txtnguyennhan.LrKichThuocLuoi = New System.Drawing.Size(1162, 133)
        Me.txtnguyennhan.LrMauOLuoi = System.Drawing.Color.White
        Me.txtnguyennhan.LrTenBang = "dmnguyennhansuco"
        Me.txtnguyennhan.Name = "txtnguyennhan"
        Me.txtnguyennhan.Size = New System.Drawing.Size(1160, 22)
        Me.txtnguyennhan.TabIndex = 7
        Me.txtnguyennhan.Tag = resources.GetObject("txtnguyennhan.Tag")
        '
        'txtngay
        '
        Me.txtngay.BackColor = System.Drawing.SystemColors.Window
        Me.txtngay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngay.Location = New System.Drawing.Point(230, 6)
        Me.txtngay.LrHienChon = False
        Me.txtngay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngay.Name = "txtngay"
        Me.txtngay.Size = New System.Drawing.Size(110, 22)
        Me.txtngay.TabIndex = 2
        Me.txtngay.Value = New Date(CType(0, Long))
        '
        'FlowLayoutPanel9
        '
        Me.FlowLayoutPanel9.AutoSize = True
        Me.FlowLayoutPanel9.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel9.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel9.Location = New System.Drawing.Point(1264, 0)
        Me.FlowLayoutPanel9.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel9.Name = "FlowLayoutPanel9"
        Me.FlowLayoutPanel9.Size = New System.Drawing.Size(0, 134)
        Me.FlowLayoutPanel9.TabIndex = 0
        Me.FlowLayoutPanel9.WrapContents = False
        '
        'txtvitri
        '
        Me.txtvitri.AccessibleDescription = "VI TRÍ"
        Me.txtvitri.AccessibleName = "0.1.3"
        Me.txtvitri.BackColor = System.Drawing.Color.White
        Me.txtvitri.Location = New System.Drawing.Point(94, 37)
        Me.txtvitri.LrCauLenhNguon = "select * from dmvitrisuco"
        Me.txtvitri.LrCotGiaTri = "mavt"
        Me.txtvitri.LrCotHienThi = "tenvt"
        Me.txtvitri.LrCotTimKiem = "mavt,tenvt"
        Me.txtvitri.LrDinhDangTieuDe = "mavt|H=Mã|W=30;tenvt|H=Tên|W=FILL"
        Me.txtvitri.LrKichThuocLuoi = New System.Drawing.Size(500, 133)
        Me.txtvitri.LrMauOLuoi = System.Drawing.Color.White
        Me.txtvitri.LrTenBang = "dmvitrisuco"
        Me.txtvitri.Name = "txtvitri"
        Me.txtvitri.Size = New System.Drawing.Size(364, 22)
        Me.txtvitri.TabIndex = 4
        Me.txtvitri.Tag = resources.GetObject("txtvitri.Tag")
        '
        'object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7
        '
        Me.object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7.DataPropertyName = "chon"
        Me.object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7.HeaderText = "Chọn"
        Me.object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7.Name = "object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7"
        Me.object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7.ReadOnly = True
        Me.object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_dffe7553_d8d1_49fd_ba79_e75ba2534bb7.Width = 31
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn1.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn1.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        Me.DataGridViewCheckBoxColumn1.ReadOnly = True
        Me.DataGridViewCheckBoxColumn1.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn1.Width = 31
        '
        'object_561137de_953f_410c_b225_45b26d755691
        '
        Me.object_561137de_953f_410c_b225_45b26d755691.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_561137de_953f_410c_b225_45b26d755691.DataPropertyName = "chon"
        Me.object_561137de_953f_410c_b225_45b26d755691.HeaderText = "Chọn"
        Me.object_561137de_953f_410c_b225_45b26d755691.Name = "object_561137de_953f_410c_b225_45b26d755691"
        Me.object_561137de_953f_410c_b225_45b26d755691.ReadOnly = True
        Me.object_561137de_953f_410c_b225_45b26d755691.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_561137de_953f_410c_b225_45b26d755691.Width = 31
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
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Tên chi phí"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "sophieu"
        DataGridViewCellStyle8.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle8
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
        DataGridViewCellStyle9.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle9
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
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle10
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
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle11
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
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N1"
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle12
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
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N1"
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle13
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
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N0"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn9.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "T.lệ"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Nguyên  nhân"
        Me.DataGridViewTextBoxColumn9.Width = 35
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "thanhtien"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N1"
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn10.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Thành tiền"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "tienbh"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N1"
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn11.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Tiền B.H"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Tiền bảo hiểm chi trả"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tienbn"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N1"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle17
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
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N1"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle18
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
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N1"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn14.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Đ. chỉnh"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Tiền chênh"
        Me.DataGridViewTextBoxColumn14.Width = 75
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "tiendc"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N1"
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn15.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "Đ. chỉnh"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.Width = 75
        '
        'Uc_NgayGio3
        '
        Me.Uc_NgayGio3.BackColor = System.Drawing.SystemColors.Window
        Me.Uc_NgayGio3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Uc_NgayGio3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uc_NgayGio3.Location = New System.Drawing.Point(75, 0)
        Me.Uc_NgayGio3.LrHienChon = False
        Me.Uc_NgayGio3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Uc_NgayGio3.Name = "Uc_NgayGio3"
        Me.Uc_NgayGio3.Size = New System.Drawing.Size(110, 22)
        Me.Uc_NgayGio3.TabIndex = 28
        Me.Uc_NgayGio3.Value = New Date(CType(0, Long))
        '
        'grgChiPhi
        '
        Me.grgChiPhi.DataGridView = Me.dtgDS
        Me.grgChiPhi.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiPhi.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiPhi.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiPhi.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'txtnguyennhan1
        '
        Me.txtnguyennhan1.AccessibleDescription = "DÂN TỘC"
        Me.txtnguyennhan1.AccessibleName = "0.1.3"
        Me.txtnguyennhan1.BackColor = System.Drawing.Color.White
        Me.txtnguyennhan1.Location = New System.Drawing.Point(95, 3)
        Me.txtnguyennhan1.LrCauLenhNguon = "getdmdantoc"
        Me.txtnguyennhan1.LrCotGiaTri = "madantoc"
        Me.txtnguyennhan1.LrCotHienThi = "tendantoc"
        Me.txtnguyennhan1.LrCotTimKiem = "madantoc,tendantoc"
        Me.txtnguyennhan1.LrDinhDangTieuDe = "madantoc|H=Mã|W=30;tendantoc|H=Tên|W=FILL"
        Me.txtnguyennhan1.LrKichThuocLuoi = New System.Drawing.Size(500, 133)
        Me.txtnguyennhan1.LrMauOLuoi = System.Drawing.Color.White
        Me.txtnguyennhan1.LrTenBang = "dmdantoc"
        Me.txtnguyennhan1.Name = "txtnguyennhan1"
        Me.txtnguyennhan1.Size = New System.Drawing.Size(338, 20)
        Me.txtnguyennhan1.TabIndex = 30
        Me.txtnguyennhan1.Tag = resources.GetObject("txtnguyennhan1.Tag")
        '
        'object_2c1e39fb_de64_41d6_bd7f_b8d518077e03
        '
        Me.object_2c1e39fb_de64_41d6_bd7f_b8d518077e03.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_2c1e39fb_de64_41d6_bd7f_b8d518077e03.HeaderText = "Mã"
        Me.object_2c1e39fb_de64_41d6_bd7f_b8d518077e03.Name = "object_2c1e39fb_de64_41d6_bd7f_b8d518077e03"
        Me.object_2c1e39fb_de64_41d6_bd7f_b8d518077e03.ReadOnly = True
        Me.object_2c1e39fb_de64_41d6_bd7f_b8d518077e03.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_2c1e39fb_de64_41d6_bd7f_b8d518077e03.Visible = False
        Me.object_2c1e39fb_de64_41d6_bd7f_b8d518077e03.Width = 40
        '
        'object_5292acc7_dbf0_46a8_8330_167d51adbc85
        '
        Me.object_5292acc7_dbf0_46a8_8330_167d51adbc85.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_5292acc7_dbf0_46a8_8330_167d51adbc85.DataPropertyName = "tenkk"
        Me.object_5292acc7_dbf0_46a8_8330_167d51adbc85.HeaderText = "Hiển thị"
        Me.object_5292acc7_dbf0_46a8_8330_167d51adbc85.Name = "object_5292acc7_dbf0_46a8_8330_167d51adbc85"
        Me.object_5292acc7_dbf0_46a8_8330_167d51adbc85.ReadOnly = True
        Me.object_5292acc7_dbf0_46a8_8330_167d51adbc85.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_30ea285f_8903_4cb1_b36d_7eda606dbd3c
        '
        Me.object_30ea285f_8903_4cb1_b36d_7eda606dbd3c.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_30ea285f_8903_4cb1_b36d_7eda606dbd3c.HeaderText = "Mở rộng"
        Me.object_30ea285f_8903_4cb1_b36d_7eda606dbd3c.Name = "object_30ea285f_8903_4cb1_b36d_7eda606dbd3c"
        Me.object_30ea285f_8903_4cb1_b36d_7eda606dbd3c.ReadOnly = True
        Me.object_30ea285f_8903_4cb1_b36d_7eda606dbd3c.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_30ea285f_8903_4cb1_b36d_7eda606dbd3c.Visible = False
        '
        'object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9
        '
        Me.object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9.HeaderText = "Mã"
        Me.object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9.Name = "object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9"
        Me.object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9.ReadOnly = True
        Me.object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9.Visible = False
        Me.object_1a90dca7_9f6a_45d2_979a_c30e6f116cb9.Width = 40
        '
        'object_8ebb1787_f954_4053_82bf_008fc06b4ef3
        '
        Me.object_8ebb1787_f954_4053_82bf_008fc06b4ef3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_8ebb1787_f954_4053_82bf_008fc06b4ef3.DataPropertyName = "tenvt"
        Me.object_8ebb1787_f954_4053_82bf_008fc06b4ef3.HeaderText = "Hiển thị"
        Me.object_8ebb1787_f954_4053_82bf_008fc06b4ef3.Name = "object_8ebb1787_f954_4053_82bf_008fc06b4ef3"
        Me.object_8ebb1787_f954_4053_82bf_008fc06b4ef3.ReadOnly = True
        Me.object_8ebb1787_f954_4053_82bf_008fc06b4ef3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_7b93633f_968b_438f_9589_3a33f7882454
        '
        Me.object_7b93633f_968b_438f_9589_3a33f7882454.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_7b93633f_968b_438f_9589_3a33f7882454.HeaderText = "Mở rộng"
        Me.object_7b93633f_968b_438f_9589_3a33f7882454.Name = "object_7b93633f_968b_438f_9589_3a33f7882454"
        Me.object_7b93633f_968b_438f_9589_3a33f7882454.ReadOnly = True
        Me.object_7b93633f_968b_438f_9589_3a33f7882454.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_7b93633f_968b_438f_9589_3a33f7882454.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn16.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.Visible = False
        Me.DataGridViewTextBoxColumn16.Width = 40
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "tenvt"
        Me.DataGridViewTextBoxColumn17.HeaderText = "Hiển thị"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn18.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.Visible = False
        '
        'object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b
        '
        Me.object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b.HeaderText = "Mã"
        Me.object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b.Name = "object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b"
        Me.object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b.ReadOnly = True
        Me.object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b.Visible = False
        Me.object_db2fba6a_7bba_4ce8_aabb_0d6ce123320b.Width = 40
        '
        'object_72b09e88_8db2_4bc5_99ea_047628156e1e
        '
        Me.object_72b09e88_8db2_4bc5_99ea_047628156e1e.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_72b09e88_8db2_4bc5_99ea_047628156e1e.DataPropertyName = "tenvt"
        Me.object_72b09e88_8db2_4bc5_99ea_047628156e1e.HeaderText = "Hiển thị"
        Me.object_72b09e88_8db2_4bc5_99ea_047628156e1e.Name = "object_72b09e88_8db2_4bc5_99ea_047628156e1e"
        Me.object_72b09e88_8db2_4bc5_99ea_047628156e1e.ReadOnly = True
        Me.object_72b09e88_8db2_4bc5_99ea_047628156e1e.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_801f6807_1b44_4197_b02c_b74ed7a8c2e4
        '
        Me.object_801f6807_1b44_4197_b02c_b74ed7a8c2e4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_801f6807_1b44_4197_b02c_b74ed7a8c2e4.HeaderText = "Mở rộng"
        Me.object_801f6807_1b44_4197_b02c_b74ed7a8c2e4.Name = "object_801f6807_1b44_4197_b02c_b74ed7a8c2e4"
        Me.object_801f6807_1b44_4197_b02c_b74ed7a8c2e4.ReadOnly = True
        Me.object_801f6807_1b44_4197_b02c_b74ed7a8c2e4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_801f6807_1b44_4197_b02c_b74ed7a8c2e4.Visible = False
        '
        'frmSCYK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 681)
        Me.Controls.Add(Me.dtgDS)
        Me.Controls.Add(Me.pnlLine)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pnlHanhChinh)
        Me.Controls.Add(Me.fpnTienBN)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmSCYK"
        Me.Text = "Sự cố ý khoa"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.btnInDSSC.ExPanel.ResumeLayout(False)
        Me.btnInDSSC.FlowPanelCheck.ResumeLayout(False)
        Me.btnInDSSC.FlowPanelCheck.PerformLayout()
        Me.btnInDSSC.FlowPanelSettings.ResumeLayout(False)
        Me.btnInDSSC.FlowPanelSettings.PerformLayout()
        Me.btnInDSSC.PanelFooter.ResumeLayout(False)
        Me.btnInDSSC.PanelOptions.ResumeLayout(False)
        Me.btnInDSSC.PanelOptions.PerformLayout()
        Me.btnInDSSC.ResumeLayout(False)
        Me.fpnExButton.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.fpnExButtons.ResumeLayout(False)
        Me.fpnThanhToan.ResumeLayout(False)
        Me.fpnThanhToan.PerformLayout()
        CType(Me.dtgDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fpnTienBN.ResumeLayout(False)
        Me.fpnTienBN.PerformLayout()
        Me.fpnLine1.ResumeLayout(False)
        Me.fpnLine1.PerformLayout()
        Me.pnlHanhChinh.ResumeLayout(False)
        Me.pnlKiemTra.ResumeLayout(False)
        Me.pnlKiemTra.PerformLayout()
        Me.pnlLine.ResumeLayout(False)
        Me.pnlLine.PerformLayout()
        CType(Me.dtgDSSC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
