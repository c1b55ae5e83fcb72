Partial Class frmTraVoThuoc
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraVoThuoc))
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
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.InTraVo = New LrHelperCore.BtnPrint()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnHuyDuyet = New System.Windows.Forms.Button()
        Me.btnDuyetTraLai = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnxoadongs = New System.Windows.Forms.PictureBox()
        Me.PanelDH = New System.Windows.Forms.Panel()
        Me.txttimkiem = New LrSystemCore.GridSearch()
        Me.dtgTraLai = New System.Windows.Forms.DataGridView()
        Me.matralaivothuoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alydo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelDS = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTitleAiKham = New System.Windows.Forms.Label()
        Me.PanelPhieu = New System.Windows.Forms.Panel()
        Me.dtgChiTietTra = New System.Windows.Forms.DataGridView()
        Me.asophieulinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.showmathanhtoan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mathanhtoanct = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieulinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mathanhtoan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tenhh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.makkxuat = New LrSystemCore.MakeGridView.ComboboxColumn()
        Me.tendonvitinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.soluong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tongtra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.datra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.conlai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.matralaict = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amatralaivothuoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mahh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ghichu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtNguoiNhan = New LrSystemCore.LrTextBox()
        Me.cbbKhoa = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkDuyet = New System.Windows.Forms.CheckBox()
        Me.txtNguoiTra = New LrSystemCore.LrTextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblTongTien = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtLyDo = New LrSystemCore.LrTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtNgayGio = New LrSystemCore.uc_NgayGio()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSoPhieu = New LrSystemCore.LrTextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Uc_HanhChinh = New LrHelperCore.uc_HanhChinh()
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.tabTraLai = New LrSystemCore.lrTabControl()
        Me.TabPageChuaDuyet = New System.Windows.Forms.TabPage()
        Me.dtgChuaDuyet = New System.Windows.Forms.DataGridView()
        Me.bmakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bmatralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bsophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.atenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lydo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabPageDaDuyet = New System.Windows.Forms.TabPage()
        Me.dtgDaDuyet = New System.Windows.Forms.DataGridView()
        Me.cmakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmatralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.csophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ctenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ghichuduyet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GridGrouperChiTiet = New LrSystemCore.GridGrouper(Me.components)
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grgDSDaDuyet = New LrSystemCore.GridGrouper(Me.components)
        Me.grgDSChuaDuyet = New LrSystemCore.GridGrouper(Me.components)
        Me.Panel5.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.InTraVo.ExPanel.SuspendLayout()
        Me.InTraVo.FlowPanelCheck.SuspendLayout()
        Me.InTraVo.FlowPanelSettings.SuspendLayout()
        Me.InTraVo.PanelFooter.SuspendLayout()
        Me.InTraVo.PanelOptions.SuspendLayout()
        Me.InTraVo.SuspendLayout()
        CType(Me.btnxoadongs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDH.SuspendLayout()
        CType(Me.dtgTraLai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelDS.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.PanelPhieu.SuspendLayout()
        CType(Me.dtgChiTietTra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelLeft.SuspendLayout()
        Me.tabTraLai.SuspendLayout()
        Me.TabPageChuaDuyet.SuspendLayout()
        CType(Me.dtgChuaDuyet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageDaDuyet.SuspendLayout()
        CType(Me.dtgDaDuyet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.BackColor = System.Drawing.Color.Gainsboro
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(755, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(496, 573)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(874, 40)
        Me.Panel5.TabIndex = 11
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnThoat)
        Me.FlowLayoutPanel1.Controls.Add(Me.InTraVo)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnXoa)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnLuu)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSua)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnThem)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnHuyDuyet)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnDuyetTraLai)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(13, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(861, 40)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'InTraVo
        '
        Me.InTraVo.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.InTraVo.AnMauKhongCoNoiDung = True
        Me.InTraVo.BackColor = System.Drawing.Color.Gainsboro
        Me.InTraVo.BoQuaCacMauInLoi = True
        '
        'InTraVo.CheckInLuon
        '
        Me.InTraVo.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.InTraVo.CheckInLuon.AutoSize = True
        Me.InTraVo.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.InTraVo.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.InTraVo.CheckInLuon.Name = "ChkInLuon"
        Me.InTraVo.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.InTraVo.CheckInLuon.TabIndex = 0
        Me.InTraVo.CheckInLuon.Text = "In &luôn"
        Me.InTraVo.CheckInLuon.UseVisualStyleBackColor = True
        '
        'InTraVo.CheckMacDinh
        '
        Me.InTraVo.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.InTraVo.CheckMacDinh.AutoSize = True
        Me.InTraVo.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.InTraVo.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.InTraVo.CheckMacDinh.Name = "ChkMacDinh"
        Me.InTraVo.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.InTraVo.CheckMacDinh.TabIndex = 0
        Me.InTraVo.CheckMacDinh.Text = "&Mặc định"
        Me.InTraVo.CheckMacDinh.UseVisualStyleBackColor = True
        '
        'InTraVo.chkInLuon
        '
        Me.InTraVo.chkInLuon = Me.InTraVo.CheckInLuon
        '
        'InTraVo.ExPanel
        '
        Me.InTraVo.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.InTraVo.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.InTraVo.ExPanel.Location = New System.Drawing.Point(995, 275)
        Me.InTraVo.ExPanel.Name = "ExPanel"
        Me.InTraVo.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.InTraVo.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.InTraVo.ExPanel.TabIndex = 0
        '
        'InTraVo.FlatAppearance
        '
        Me.InTraVo.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.InTraVo.FlowPanelCheck.AutoSize = True
        Me.InTraVo.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.InTraVo.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.InTraVo.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.InTraVo.FlowPanelCheck.Name = "FpnCheck"
        Me.InTraVo.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.InTraVo.FlowPanelCheck.TabIndex = 0
        Me.InTraVo.FlowPanelCheck.WrapContents = False
        Me.InTraVo.FlowPanelSettings.AutoSize = True
        Me.InTraVo.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.InTraVo.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.InTraVo.FlowPanelSettings.Name = "FpnSettings"
        Me.InTraVo.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.InTraVo.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.InTraVo.FlowPanelSettings.TabIndex = 0
        Me.InTraVo.FlowPanelSettings.WrapContents = False
        Me.InTraVo.Image = CType(resources.GetObject("InTraVo.Image"), System.Drawing.Image)
        Me.InTraVo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.InTraVo.KeyMauIn = "InTraVo"
        Me.InTraVo.KeyMIni = "InTraVo"
        '
        'InTraVo.LinkLeGiay
        '
        Me.InTraVo.LinkLeGiay.AutoSize = True
        Me.InTraVo.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.InTraVo.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.InTraVo.LinkLeGiay.Name = "LblLeGiay"
        Me.InTraVo.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.InTraVo.LinkLeGiay.TabIndex = 0
        Me.InTraVo.LinkLeGiay.TabStop = True
        Me.InTraVo.LinkLeGiay.Text = "LG"
        '
        'InTraVo.LinkLichSu
        '
        Me.InTraVo.LinkLichSu.AutoSize = True
        Me.InTraVo.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.InTraVo.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.InTraVo.LinkLichSu.Name = "LblLichSu"
        Me.InTraVo.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.InTraVo.LinkLichSu.TabIndex = 0
        Me.InTraVo.LinkLichSu.TabStop = True
        Me.InTraVo.LinkLichSu.Text = "LS"
        '
        'InTraVo.LinkThietLap
        '
        Me.InTraVo.LinkThietLap.AutoSize = True
        Me.InTraVo.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.InTraVo.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.InTraVo.LinkThietLap.Name = "LblThietLap"
        Me.InTraVo.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.InTraVo.LinkThietLap.TabIndex = 0
        Me.InTraVo.LinkThietLap.TabStop = True
        Me.InTraVo.LinkThietLap.Text = "TL"
        Me.InTraVo.Location = New System.Drawing.Point(676, 3)
        Me.InTraVo.LuuLanInGiay = True
        Me.InTraVo.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.InTraVo.Name = "InTraVo"
        Me.InTraVo.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'InTraVo.PanelFooter
        '
        Me.InTraVo.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.InTraVo.PanelFooter.Name = "PnlFooter"
        Me.InTraVo.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.InTraVo.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.InTraVo.PanelFooter.TabIndex = 0
        '
        'InTraVo.PanelHeader
        '
        Me.InTraVo.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.InTraVo.PanelHeader.Name = "PnlHeader"
        Me.InTraVo.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.InTraVo.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.InTraVo.PanelHeader.TabIndex = 0
        '
        'InTraVo.PanelLeft
        '
        Me.InTraVo.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.InTraVo.PanelLeft.Name = "PnlLeft"
        Me.InTraVo.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.InTraVo.PanelLeft.TabIndex = 0
        '
        'InTraVo.PanelOptions
        '
        Me.InTraVo.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.InTraVo.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.InTraVo.PanelOptions.Name = "PnlOptions"
        Me.InTraVo.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.InTraVo.PanelOptions.TabIndex = 0
        '
        'InTraVo.PanelRight
        '
        Me.InTraVo.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.InTraVo.PanelRight.Name = "PnlRight"
        Me.InTraVo.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.InTraVo.PanelRight.TabIndex = 1
        Me.InTraVo.PhkSQLDefault = ""
        Me.InTraVo.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InTraVo.PopupAutoHide = LrSystemCore.PopupAutoHides.KhongBaoGio
        Me.InTraVo.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.InTraVo.ShowPopupDirection = LrSystemCore.ShowPopupDirections.LeftTop
        Me.InTraVo.Size = New System.Drawing.Size(75, 30)
        Me.InTraVo.SplitImage = CType(resources.GetObject("InTraVo.SplitImage"), System.Drawing.Image)
        Me.InTraVo.TabIndex = 4
        Me.InTraVo.Text = "&In (F9)"
        Me.InTraVo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.InTraVo.UseVisualStyleBackColor = False
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.BackColor = System.Drawing.Color.Gainsboro
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(556, 3)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(116, 30)
        Me.btnXoa.TabIndex = 3
        Me.btnXoa.Text = "Xóa phiếu(F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = False
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.BackColor = System.Drawing.Color.Gainsboro
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(464, 3)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(88, 30)
        Me.btnLuu.TabIndex = 0
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = False
        '
        'btnSua
        '
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.BackColor = System.Drawing.Color.Gainsboro
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(367, 3)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(93, 30)
        Me.btnSua.TabIndex = 2
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = False
        '
        'btnThem
        '
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.BackColor = System.Drawing.Color.Gainsboro
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(264, 3)
        Me.btnThem.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(99, 30)
        Me.btnThem.TabIndex = 1
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = False
        '
        'btnHuyDuyet
        '
        Me.btnHuyDuyet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHuyDuyet.BackColor = System.Drawing.Color.Gainsboro
        Me.btnHuyDuyet.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnHuyDuyet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuyDuyet.Image = Global.My.Resources.Resources.Huyduyet
        Me.btnHuyDuyet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuyDuyet.Location = New System.Drawing.Point(161, 3)
        Me.btnHuyDuyet.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnHuyDuyet.Name = "btnHuyDuyet"
        Me.btnHuyDuyet.Size = New System.Drawing.Size(99, 30)
        Me.btnHuyDuyet.TabIndex = 6
        Me.btnHuyDuyet.Text = "Hủy duyệt"
        Me.btnHuyDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHuyDuyet.UseVisualStyleBackColor = False
        '
        'btnDuyetTraLai
        '
        Me.btnDuyetTraLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDuyetTraLai.BackColor = System.Drawing.Color.Gainsboro
        Me.btnDuyetTraLai.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnDuyetTraLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyetTraLai.Image = Global.My.Resources.Resources.Duyet
        Me.btnDuyetTraLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyetTraLai.Location = New System.Drawing.Point(82, 3)
        Me.btnDuyetTraLai.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnDuyetTraLai.Name = "btnDuyetTraLai"
        Me.btnDuyetTraLai.Size = New System.Drawing.Size(75, 30)
        Me.btnDuyetTraLai.TabIndex = 7
        Me.btnDuyetTraLai.Text = "Duyệt"
        Me.btnDuyetTraLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDuyetTraLai.UseVisualStyleBackColor = False
        '
        'btnxoadongs
        '
        Me.btnxoadongs.BackColor = System.Drawing.Color.White
        Me.btnxoadongs.Image = Global.My.Resources.Resources.Xoa
        Me.btnxoadongs.Location = New System.Drawing.Point(487, 85)
        Me.btnxoadongs.Name = "btnxoadongs"
        Me.btnxoadongs.Size = New System.Drawing.Size(19, 16)
        Me.btnxoadongs.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnxoadongs.TabIndex = 47
        Me.btnxoadongs.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btnxoadongs, "F7 xóa dòng khi sửa")
        '
        'PanelDH
        '
        Me.PanelDH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDH.Controls.Add(Me.txttimkiem)
        Me.PanelDH.Controls.Add(Me.PanelDS)
        Me.PanelDH.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelDH.Location = New System.Drawing.Point(236, 141)
        Me.PanelDH.Name = "PanelDH"
        Me.PanelDH.Size = New System.Drawing.Size(260, 472)
        Me.PanelDH.TabIndex = 8
        '
        'txttimkiem
        '
        Me.txttimkiem.BackColor = System.Drawing.SystemColors.Window
        Me.txttimkiem.DataGridView = Me.dtgTraLai
        Me.txttimkiem.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txttimkiem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txttimkiem.Location = New System.Drawing.Point(0, 448)
        Me.txttimkiem.Name = "txttimkiem"
        Me.txttimkiem.SearchOnEnter = True
        Me.txttimkiem.Size = New System.Drawing.Size(258, 22)
        Me.txttimkiem.TabIndex = 19
        Me.txttimkiem.WatermarkText = "Tìm kiếm số phiếu"
        '
        'dtgTraLai
        '
        Me.dtgTraLai.AllowUserToAddRows = False
        Me.dtgTraLai.AllowUserToDeleteRows = False
        Me.dtgTraLai.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgTraLai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTraLai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.matralaivothuoc, Me.sophieu, Me.ngay, Me.alydo})
        Me.dtgTraLai.Location = New System.Drawing.Point(0, 29)
        Me.dtgTraLai.Name = "dtgTraLai"
        Me.dtgTraLai.ReadOnly = True
        Me.dtgTraLai.RowHeadersVisible = False
        Me.dtgTraLai.Size = New System.Drawing.Size(258, 419)
        Me.dtgTraLai.TabIndex = 1
        '
        'matralaivothuoc
        '
        Me.matralaivothuoc.DataPropertyName = "matralaivothuoc"
        Me.matralaivothuoc.HeaderText = "matralai"
        Me.matralaivothuoc.Name = "matralaivothuoc"
        Me.matralaivothuoc.ReadOnly = True
        Me.matralaivothuoc.Visible = False
        '
        'sophieu
        '
        Me.sophieu.DataPropertyName = "sophieu"
        Me.sophieu.HeaderText = "Số phiếu"
        Me.sophieu.Name = "sophieu"
        Me.sophieu.ReadOnly = True
        '
        'ngay
        '
        Me.ngay.DataPropertyName = "ngay"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "dd/MM/yyyy"
        Me.ngay.DefaultCellStyle = DataGridViewCellStyle1
        Me.ngay.HeaderText = "Ngày"
        Me.ngay.Name = "ngay"
        Me.ngay.ReadOnly = True
        '
        'alydo
        '
        Me.alydo.DataPropertyName = "lydo"
        Me.alydo.HeaderText = "Lý do"
        Me.alydo.Name = "alydo"
        Me.alydo.ReadOnly = True
        '
        'PanelDS
        '
        Me.PanelDS.Controls.Add(Me.dtgTraLai)
        Me.PanelDS.Controls.Add(Me.Panel4)
        Me.PanelDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDS.Location = New System.Drawing.Point(0, 0)
        Me.PanelDS.Name = "PanelDS"
        Me.PanelDS.Size = New System.Drawing.Size(258, 470)
        Me.PanelDS.TabIndex = 7
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(258, 29)
        Me.Panel4.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(146, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DANH SÁCH PHIẾU"
        '
        'lblTitleAiKham
        '
        Me.lblTitleAiKham.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleAiKham.AutoSize = True
        Me.lblTitleAiKham.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.lblTitleAiKham.ForeColor = System.Drawing.Color.White
        Me.lblTitleAiKham.Location = New System.Drawing.Point(710, 33)
        Me.lblTitleAiKham.Name = "lblTitleAiKham"
        Me.lblTitleAiKham.Size = New System.Drawing.Size(52, 16)
        Me.lblTitleAiKham.TabIndex = 49
        Me.lblTitleAiKham.Text = "Ai làm?"
        '
        'PanelPhieu
        '
        Me.PanelPhieu.Controls.Add(Me.dtgChiTietTra)
        Me.PanelPhieu.Controls.Add(Me.lblTitleAiKham)
        Me.PanelPhieu.Controls.Add(Me.txtNguoiNhan)
        Me.PanelPhieu.Controls.Add(Me.btnxoadongs)
        Me.PanelPhieu.Controls.Add(Me.cbbKhoa)
        Me.PanelPhieu.Controls.Add(Me.Label9)
        Me.PanelPhieu.Controls.Add(Me.chkDuyet)
        Me.PanelPhieu.Controls.Add(Me.txtNguoiTra)
        Me.PanelPhieu.Controls.Add(Me.Panel3)
        Me.PanelPhieu.Controls.Add(Me.Label6)
        Me.PanelPhieu.Controls.Add(Me.txtLyDo)
        Me.PanelPhieu.Controls.Add(Me.Label5)
        Me.PanelPhieu.Controls.Add(Me.Label4)
        Me.PanelPhieu.Controls.Add(Me.txtNgayGio)
        Me.PanelPhieu.Controls.Add(Me.Label2)
        Me.PanelPhieu.Controls.Add(Me.Label3)
        Me.PanelPhieu.Controls.Add(Me.txtSoPhieu)
        Me.PanelPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPhieu.Location = New System.Drawing.Point(496, 141)
        Me.PanelPhieu.Name = "PanelPhieu"
        Me.PanelPhieu.Size = New System.Drawing.Size(874, 432)
        Me.PanelPhieu.TabIndex = 10
        '
        'dtgChiTietTra
        '
        Me.dtgChiTietTra.AllowUserToAddRows = False
        Me.dtgChiTietTra.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgChiTietTra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgChiTietTra.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.asophieulinh, Me.showmathanhtoan, Me.mathanhtoanct, Me.sophieulinh, Me.mathanhtoan, Me.maview, Me.tenhh, Me.makkxuat, Me.tendonvitinh, Me.soluong, Me.tongtra, Me.datra, Me.tralai, Me.conlai, Me.matralaict, Me.amatralaivothuoc, Me.mahh, Me.ghichu})
        Me.dtgChiTietTra.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTietTra.EnableHeadersVisualStyles = False
        Me.dtgChiTietTra.Location = New System.Drawing.Point(0, 82)
        Me.dtgChiTietTra.Name = "dtgChiTietTra"
        Me.dtgChiTietTra.RowHeadersWidth = 38
        Me.dtgChiTietTra.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTietTra.Size = New System.Drawing.Size(874, 351)
        Me.dtgChiTietTra.TabIndex = 50
        '
        'asophieulinh
        '
        Me.asophieulinh.DataPropertyName = "asophieulinh"
        Me.asophieulinh.HeaderText = "asophieulinh"
        Me.asophieulinh.Name = "asophieulinh"
        Me.asophieulinh.ReadOnly = True
        Me.asophieulinh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.asophieulinh.Visible = False
        '
        'showmathanhtoan
        '
        Me.showmathanhtoan.DataPropertyName = "showmathanhtoan"
        Me.showmathanhtoan.HeaderText = "showmathanhtoan"
        Me.showmathanhtoan.Name = "showmathanhtoan"
        Me.showmathanhtoan.ReadOnly = True
        Me.showmathanhtoan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.showmathanhtoan.Visible = False
        '
        'mathanhtoanct
        '
        Me.mathanhtoanct.HeaderText = "mathanhtoanct"
        Me.mathanhtoanct.Name = "mathanhtoanct"
        Me.mathanhtoanct.ReadOnly = True
        Me.mathanhtoanct.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mathanhtoanct.Visible = False
        '
        'sophieulinh
        '
        Me.sophieulinh.DataPropertyName = "sophieulinh"
        Me.sophieulinh.HeaderText = "Số phiếu lĩnh"
        Me.sophieulinh.Name = "sophieulinh"
        Me.sophieulinh.ReadOnly = True
        Me.sophieulinh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.sophieulinh.Visible = False
        '
        'mathanhtoan
        '
        Me.mathanhtoan.DataPropertyName = "mathanhtoan"
        Me.mathanhtoan.HeaderText = "Số phiếu thanh toán"
        Me.mathanhtoan.Name = "mathanhtoan"
        Me.mathanhtoan.ReadOnly = True
        Me.mathanhtoan.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mathanhtoan.Visible = False
        '
        'maview
        '
        Me.maview.DataPropertyName = "maview"
        Me.maview.FillWeight = 130.0!
        Me.maview.HeaderText = "Mã thuốc"
        Me.maview.Name = "maview"
        Me.maview.ReadOnly = True
        Me.maview.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.maview.Width = 130
        '
        'tenhh
        '
        Me.tenhh.DataPropertyName = "tenhh"
        Me.tenhh.FillWeight = 180.0!
        Me.tenhh.HeaderText = "Tên thuốc"
        Me.tenhh.Name = "tenhh"
        Me.tenhh.ReadOnly = True
        Me.tenhh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tenhh.Width = 180
        '
        'makkxuat
        '
        Me.makkxuat.DataPropertyName = "makkxuat"
        Me.makkxuat.DataSource = Nothing
        Me.makkxuat.DisplayMember = Nothing
        Me.makkxuat.FillWeight = 140.0!
        Me.makkxuat.HeaderText = "Tên kho xuất"
        Me.makkxuat.MinimumWidth = 140
        Me.makkxuat.Name = "makkxuat"
        Me.makkxuat.ReadOnly = True
        Me.makkxuat.ValueMember = Nothing
        Me.makkxuat.Width = 140
        Me.makkxuat.WidthDTG = 100
        '
        'tendonvitinh
        '
        Me.tendonvitinh.DataPropertyName = "tendonvitinh"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.tendonvitinh.DefaultCellStyle = DataGridViewCellStyle2
        Me.tendonvitinh.FillWeight = 70.0!
        Me.tendonvitinh.HeaderText = "Đơn vị"
        Me.tendonvitinh.MinimumWidth = 70
        Me.tendonvitinh.Name = "tendonvitinh"
        Me.tendonvitinh.ReadOnly = True
        Me.tendonvitinh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tendonvitinh.Width = 70
        '
        'soluong
        '
        Me.soluong.DataPropertyName = "soluong"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        DataGridViewCellStyle3.NullValue = Nothing
        Me.soluong.DefaultCellStyle = DataGridViewCellStyle3
        Me.soluong.FillWeight = 50.0!
        Me.soluong.HeaderText = "SL"
        Me.soluong.Name = "soluong"
        Me.soluong.ReadOnly = True
        Me.soluong.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.soluong.ToolTipText = "Số lượng"
        Me.soluong.Width = 50
        '
        'tongtra
        '
        Me.tongtra.DataPropertyName = "tongtra"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        Me.tongtra.DefaultCellStyle = DataGridViewCellStyle4
        Me.tongtra.FillWeight = 65.0!
        Me.tongtra.HeaderText = "Tổng trả"
        Me.tongtra.Name = "tongtra"
        Me.tongtra.ReadOnly = True
        Me.tongtra.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tongtra.ToolTipText = "Tổng trả phiếu"
        Me.tongtra.Width = 65
        '
        'datra
        '
        Me.datra.DataPropertyName = "datra"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.datra.DefaultCellStyle = DataGridViewCellStyle5
        Me.datra.FillWeight = 50.0!
        Me.datra.HeaderText = "Đã trả"
        Me.datra.MinimumWidth = 50
        Me.datra.Name = "datra"
        Me.datra.ReadOnly = True
        Me.datra.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.datra.ToolTipText = "Đã trả phiếu"
        Me.datra.Width = 50
        '
        'tralai
        '
        Me.tralai.DataPropertyName = "tralai"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.NullValue = Nothing
        Me.tralai.DefaultCellStyle = DataGridViewCellStyle6
        Me.tralai.FillWeight = 55.0!
        Me.tralai.HeaderText = "Trả lại"
        Me.tralai.MinimumWidth = 55
        Me.tralai.Name = "tralai"
        Me.tralai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tralai.ToolTipText = "Trả lại"
        Me.tralai.Width = 55
        '
        'conlai
        '
        Me.conlai.DataPropertyName = "conlai"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        Me.conlai.DefaultCellStyle = DataGridViewCellStyle7
        Me.conlai.FillWeight = 55.0!
        Me.conlai.HeaderText = "Còn lại"
        Me.conlai.MinimumWidth = 55
        Me.conlai.Name = "conlai"
        Me.conlai.ReadOnly = True
        Me.conlai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.conlai.ToolTipText = "Còn lại"
        Me.conlai.Width = 55
        '
        'matralaict
        '
        Me.matralaict.DataPropertyName = "matralaict"
        Me.matralaict.HeaderText = "matralaict"
        Me.matralaict.Name = "matralaict"
        Me.matralaict.ReadOnly = True
        Me.matralaict.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.matralaict.Visible = False
        '
        'amatralaivothuoc
        '
        Me.amatralaivothuoc.DataPropertyName = "matralaivothuoc"
        Me.amatralaivothuoc.HeaderText = "matralai"
        Me.amatralaivothuoc.Name = "amatralaivothuoc"
        Me.amatralaivothuoc.ReadOnly = True
        Me.amatralaivothuoc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.amatralaivothuoc.Visible = False
        '
        'mahh
        '
        Me.mahh.DataPropertyName = "mahh"
        Me.mahh.HeaderText = "mahh"
        Me.mahh.Name = "mahh"
        Me.mahh.ReadOnly = True
        Me.mahh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mahh.Visible = False
        '
        'ghichu
        '
        Me.ghichu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ghichu.DataPropertyName = "ghichu"
        Me.ghichu.FillWeight = 150.0!
        Me.ghichu.HeaderText = "Ghi chú"
        Me.ghichu.Name = "ghichu"
        '
        'txtNguoiNhan
        '
        Me.txtNguoiNhan.BackColor = System.Drawing.Color.White
        Me.txtNguoiNhan.Location = New System.Drawing.Point(577, 3)
        Me.txtNguoiNhan.LrBatBuoc = False
        Me.txtNguoiNhan.LrCauLenhNguon = "getdmnhanvien"
        Me.txtNguoiNhan.LrCotGiaTri = "manv"
        Me.txtNguoiNhan.LrCotHienThi = "tennv"
        Me.txtNguoiNhan.LrCotTimKiem = "tennv"
        Me.txtNguoiNhan.LrCotTimKiemEn = "tennv"
        Me.txtNguoiNhan.LrDinhDangTieuDe = "tennv|H=Tên nhân viên|W=Fill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtNguoiNhan.LrNhapTuDo = True
        Me.txtNguoiNhan.LrXoDeChon = False
        Me.txtNguoiNhan.Name = "txtNguoiNhan"
        Me.txtNguoiNhan.ReadOnly = True
        Me.txtNguoiNhan.Size = New System.Drawing.Size(126, 22)
        Me.txtNguoiNhan.TabIndex = 48
        Me.txtNguoiNhan.Tag = resources.GetObject("txtNguoiNhan.Tag")
        '
        'cbbKhoa
        '
        Me.cbbKhoa.FormattingEnabled = True
        Me.cbbKhoa.Location = New System.Drawing.Point(577, 30)
        Me.cbbKhoa.Name = "cbbKhoa"
        Me.cbbKhoa.Size = New System.Drawing.Size(127, 24)
        Me.cbbKhoa.TabIndex = 37
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(531, 34)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(39, 16)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Khoa"
        '
        'chkDuyet
        '
        Me.chkDuyet.AutoCheck = False
        Me.chkDuyet.AutoSize = True
        Me.chkDuyet.Location = New System.Drawing.Point(709, 5)
        Me.chkDuyet.Name = "chkDuyet"
        Me.chkDuyet.Size = New System.Drawing.Size(80, 20)
        Me.chkDuyet.TabIndex = 35
        Me.chkDuyet.Text = "Đã duyệt"
        Me.chkDuyet.UseVisualStyleBackColor = True
        '
        'txtNguoiTra
        '
        Me.txtNguoiTra.BackColor = System.Drawing.Color.White
        Me.txtNguoiTra.Location = New System.Drawing.Point(390, 3)
        Me.txtNguoiTra.LrCauLenhNguon = "getdmnhanvien"
        Me.txtNguoiTra.LrCotGiaTri = "manv"
        Me.txtNguoiTra.LrCotHienThi = "tennv"
        Me.txtNguoiTra.LrCotTimKiem = "tennv"
        Me.txtNguoiTra.LrCotTimKiemEn = "tennv"
        Me.txtNguoiTra.LrDinhDangTieuDe = "tennv|H=Tên nhân viên|W=Fill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtNguoiTra.LrNhapTuDo = True
        Me.txtNguoiTra.LrXoDeChon = False
        Me.txtNguoiTra.Name = "txtNguoiTra"
        Me.txtNguoiTra.ReadOnly = True
        Me.txtNguoiTra.Size = New System.Drawing.Size(106, 22)
        Me.txtNguoiTra.TabIndex = 3
        Me.txtNguoiTra.Tag = resources.GetObject("txtNguoiTra.Tag")
        '
        'Panel3
        '
        Me.Panel3.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblTongTien)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Location = New System.Drawing.Point(0, 59)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(874, 23)
        Me.Panel3.TabIndex = 32
        '
        'lblTongTien
        '
        Me.lblTongTien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongTien.AutoSize = True
        Me.lblTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTongTien.ForeColor = System.Drawing.Color.White
        Me.lblTongTien.Location = New System.Drawing.Point(566, 4)
        Me.lblTongTien.Name = "lblTongTien"
        Me.lblTongTien.Size = New System.Drawing.Size(12, 16)
        Me.lblTongTien.TabIndex = 32
        Me.lblTongTien.Text = " "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(10, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(97, 16)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Chi tiết phiếu"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 34)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(55, 16)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Ghi chú:"
        '
        'txtLyDo
        '
        Me.txtLyDo.BackColor = System.Drawing.Color.White
        Me.txtLyDo.Location = New System.Drawing.Point(58, 31)
        Me.txtLyDo.LrBatBuoc = False
        Me.txtLyDo.LrCotGiaTri = "sophieu"
        Me.txtLyDo.LrCotHienThi = "sophieu"
        Me.txtLyDo.LrDinhDangTieuDe = "sophieu|H=Số phiếu|W=Fill"
        Me.txtLyDo.LrKichThuocLuoi = New System.Drawing.Size(723, 133)
        Me.txtLyDo.LrNhapTuDo = True
        Me.txtLyDo.LrTuDongLaynguon = False
        Me.txtLyDo.LrXoDeChon = False
        Me.txtLyDo.Name = "txtLyDo"
        Me.txtLyDo.ReadOnly = True
        Me.txtLyDo.Size = New System.Drawing.Size(471, 22)
        Me.txtLyDo.TabIndex = 5
        Me.txtLyDo.Tag = resources.GetObject("txtLyDo.Tag")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(499, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Người nhận:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(324, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(65, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Người trả:"
        '
        'txtNgayGio
        '
        Me.txtNgayGio.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayGio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayGio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayGio.Location = New System.Drawing.Point(200, 3)
        Me.txtNgayGio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayGio.Name = "txtNgayGio"
        Me.txtNgayGio.ReadOnly = True
        Me.txtNgayGio.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayGio.TabIndex = 2
        Me.txtNgayGio.Value = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(2, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Số Phiếu:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(158, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(44, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Ngày:"
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.BackColor = System.Drawing.Color.White
        Me.txtSoPhieu.Location = New System.Drawing.Point(68, 3)
        Me.txtSoPhieu.LrCotGiaTri = "sophieu"
        Me.txtSoPhieu.LrCotHienThi = "sophieu"
        Me.txtSoPhieu.LrDinhDangTieuDe = "sophieu|H=Số phiếu|W=Fill"
        Me.txtSoPhieu.LrTuDongLaynguon = False
        Me.txtSoPhieu.LrXoDeChon = False
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.ReadOnly = True
        Me.txtSoPhieu.Size = New System.Drawing.Size(87, 22)
        Me.txtSoPhieu.TabIndex = 0
        Me.txtSoPhieu.Tag = resources.GetObject("txtSoPhieu.Tag")
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Uc_HanhChinh)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(236, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1134, 141)
        Me.Panel2.TabIndex = 9
        '
        'Uc_HanhChinh
        '
        Me.Uc_HanhChinh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Uc_HanhChinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Uc_HanhChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uc_HanhChinh.Location = New System.Drawing.Point(0, 0)
        Me.Uc_HanhChinh.LrHienChanBenh = False
        Me.Uc_HanhChinh.LrHienVien = "1000"
        Me.Uc_HanhChinh.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Uc_HanhChinh.Name = "Uc_HanhChinh"
        Me.Uc_HanhChinh.Size = New System.Drawing.Size(1132, 139)
        Me.Uc_HanhChinh.TabIndex = 0
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.tabTraLai)
        Me.PanelLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.PanelLeft.Name = "PanelLeft"
        Me.PanelLeft.Size = New System.Drawing.Size(236, 613)
        Me.PanelLeft.TabIndex = 12
        '
        'tabTraLai
        '
        Me.tabTraLai.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.tabTraLai.ActiveForeColor = System.Drawing.Color.White
        Me.tabTraLai.Controls.Add(Me.TabPageChuaDuyet)
        Me.tabTraLai.Controls.Add(Me.TabPageDaDuyet)
        Me.tabTraLai.DeactiveBackColor = System.Drawing.Color.White
        Me.tabTraLai.DeactiveForeColor = System.Drawing.Color.DarkBlue
        Me.tabTraLai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabTraLai.HeaderLineColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.tabTraLai.Location = New System.Drawing.Point(0, 0)
        Me.tabTraLai.Name = "tabTraLai"
        Me.tabTraLai.SelectedIndex = 0
        Me.tabTraLai.Size = New System.Drawing.Size(236, 613)
        Me.tabTraLai.TabIndex = 0
        Me.tabTraLai.VatPhai = 0
        Me.tabTraLai.VatTrai = 0
        '
        'TabPageChuaDuyet
        '
        Me.TabPageChuaDuyet.Controls.Add(Me.dtgChuaDuyet)
        Me.TabPageChuaDuyet.Location = New System.Drawing.Point(4, 25)
        Me.TabPageChuaDuyet.Name = "TabPageChuaDuyet"
        Me.TabPageChuaDuyet.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageChuaDuyet.Size = New System.Drawing.Size(228, 584)
        Me.TabPageChuaDuyet.TabIndex = 0
        Me.TabPageChuaDuyet.Text = "Chưa duyệt"
        Me.TabPageChuaDuyet.UseVisualStyleBackColor = True
        '
        'dtgChuaDuyet
        '
        Me.dtgChuaDuyet.AllowUserToAddRows = False
        Me.dtgChuaDuyet.AllowUserToDeleteRows = False
        Me.dtgChuaDuyet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgChuaDuyet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.bmakcb, Me.bmatralai, Me.bsophieu, Me.bngay, Me.atenkk, Me.lydo})
        Me.dtgChuaDuyet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChuaDuyet.Location = New System.Drawing.Point(3, 3)
        Me.dtgChuaDuyet.Name = "dtgChuaDuyet"
        Me.dtgChuaDuyet.ReadOnly = True
        Me.dtgChuaDuyet.RowHeadersWidth = 24
        Me.dtgChuaDuyet.Size = New System.Drawing.Size(222, 578)
        Me.dtgChuaDuyet.TabIndex = 2
        '
        'bmakcb
        '
        Me.bmakcb.DataPropertyName = "makcb"
        Me.bmakcb.HeaderText = "Mã KCB"
        Me.bmakcb.Name = "bmakcb"
        Me.bmakcb.ReadOnly = True
        Me.bmakcb.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bmakcb.Visible = False
        '
        'bmatralai
        '
        Me.bmatralai.DataPropertyName = "matralai"
        Me.bmatralai.HeaderText = "matralai"
        Me.bmatralai.Name = "bmatralai"
        Me.bmatralai.ReadOnly = True
        Me.bmatralai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bmatralai.Visible = False
        '
        'bsophieu
        '
        Me.bsophieu.DataPropertyName = "sophieu"
        Me.bsophieu.HeaderText = "Số phiếu"
        Me.bsophieu.Name = "bsophieu"
        Me.bsophieu.ReadOnly = True
        Me.bsophieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'bngay
        '
        Me.bngay.DataPropertyName = "ngay"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.Format = "dd/MM/yyyy"
        Me.bngay.DefaultCellStyle = DataGridViewCellStyle8
        Me.bngay.FillWeight = 80.0!
        Me.bngay.HeaderText = "Ngày"
        Me.bngay.MinimumWidth = 80
        Me.bngay.Name = "bngay"
        Me.bngay.ReadOnly = True
        Me.bngay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bngay.Width = 80
        '
        'atenkk
        '
        Me.atenkk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.atenkk.DataPropertyName = "tenkk"
        Me.atenkk.HeaderText = "Tên khoa"
        Me.atenkk.MinimumWidth = 150
        Me.atenkk.Name = "atenkk"
        Me.atenkk.ReadOnly = True
        Me.atenkk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lydo
        '
        Me.lydo.DataPropertyName = "lydo"
        Me.lydo.HeaderText = "Ghi chú"
        Me.lydo.Name = "lydo"
        Me.lydo.ReadOnly = True
        Me.lydo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'TabPageDaDuyet
        '
        Me.TabPageDaDuyet.Controls.Add(Me.dtgDaDuyet)
        Me.TabPageDaDuyet.Location = New System.Drawing.Point(4, 25)
        Me.TabPageDaDuyet.Name = "TabPageDaDuyet"
        Me.TabPageDaDuyet.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDaDuyet.Size = New System.Drawing.Size(228, 584)
        Me.TabPageDaDuyet.TabIndex = 1
        Me.TabPageDaDuyet.Text = "Đã duyệt"
        Me.TabPageDaDuyet.UseVisualStyleBackColor = True
        '
        'dtgDaDuyet
        '
        Me.dtgDaDuyet.AllowUserToAddRows = False
        Me.dtgDaDuyet.AllowUserToDeleteRows = False
        Me.dtgDaDuyet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDaDuyet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cmakcb, Me.cmatralai, Me.csophieu, Me.cngay, Me.ctenkk, Me.ghichuduyet})
        Me.dtgDaDuyet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDaDuyet.Location = New System.Drawing.Point(3, 3)
        Me.dtgDaDuyet.Name = "dtgDaDuyet"
        Me.dtgDaDuyet.ReadOnly = True
        Me.dtgDaDuyet.RowHeadersWidth = 24
        Me.dtgDaDuyet.Size = New System.Drawing.Size(222, 578)
        Me.dtgDaDuyet.TabIndex = 3
        '
        'cmakcb
        '
        Me.cmakcb.DataPropertyName = "makcb"
        Me.cmakcb.HeaderText = "Mã KCB"
        Me.cmakcb.Name = "cmakcb"
        Me.cmakcb.ReadOnly = True
        Me.cmakcb.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cmakcb.Visible = False
        '
        'cmatralai
        '
        Me.cmatralai.DataPropertyName = "matralai"
        Me.cmatralai.HeaderText = "matralai"
        Me.cmatralai.Name = "cmatralai"
        Me.cmatralai.ReadOnly = True
        Me.cmatralai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cmatralai.Visible = False
        '
        'csophieu
        '
        Me.csophieu.DataPropertyName = "sophieu"
        Me.csophieu.HeaderText = "Số phiếu"
        Me.csophieu.MinimumWidth = 100
        Me.csophieu.Name = "csophieu"
        Me.csophieu.ReadOnly = True
        Me.csophieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cngay
        '
        Me.cngay.DataPropertyName = "ngay"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.Format = "dd/MM/yyyy"
        Me.cngay.DefaultCellStyle = DataGridViewCellStyle9
        Me.cngay.FillWeight = 80.0!
        Me.cngay.HeaderText = "Ngày"
        Me.cngay.MinimumWidth = 80
        Me.cngay.Name = "cngay"
        Me.cngay.ReadOnly = True
        Me.cngay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cngay.Width = 80
        '
        'ctenkk
        '
        Me.ctenkk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ctenkk.DataPropertyName = "tenkk"
        Me.ctenkk.HeaderText = "Tên khoa"
        Me.ctenkk.MinimumWidth = 150
        Me.ctenkk.Name = "ctenkk"
        Me.ctenkk.ReadOnly = True
        Me.ctenkk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ghichuduyet
        '
        Me.ghichuduyet.DataPropertyName = "lydo"
        Me.ghichuduyet.HeaderText = "Ghi chú"
        Me.ghichuduyet.Name = "ghichuduyet"
        Me.ghichuduyet.ReadOnly = True
        Me.ghichuduyet.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "matralai"
        Me.DataGridViewTextBoxColumn1.HeaderText = "matralai"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn2.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 120
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngay"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "sophieulinh"
        Me.DataGridViewTextBoxColumn4.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Số phiếu lĩnh"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "mathanhtoan"
        Me.DataGridViewTextBoxColumn5.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Số phiếu thanh toán"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 150
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "maview"
        Me.DataGridViewTextBoxColumn6.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Mã thuốc"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "tenhh"
        Me.DataGridViewTextBoxColumn7.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Tên thuốc"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 200
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "makk"
        Me.DataGridViewTextBoxColumn8.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Mã kho xuất"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 150
        '
        'GridGrouperChiTiet
        '
        Me.GridGrouperChiTiet.DataGridView = Me.dtgChiTietTra
        Me.GridGrouperChiTiet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.GridGrouperChiTiet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperChiTiet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperChiTiet.GroupOn = "sophieulinh, showmathanhtoan"
        Me.GridGrouperChiTiet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "mahh"
        Me.DataGridViewTextBoxColumn21.HeaderText = "mahh"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn21.Visible = False
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "makk"
        Me.DataGridViewTextBoxColumn20.HeaderText = "makk"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "matralai"
        Me.DataGridViewTextBoxColumn19.HeaderText = "matralai"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn19.Visible = False
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "matralaict"
        Me.DataGridViewTextBoxColumn18.HeaderText = "matralaict"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.Visible = False
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "matralai"
        Me.DataGridViewTextBoxColumn17.HeaderText = "matralai"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "matralaict"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N2"
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn16.HeaderText = "matralaict"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "conlai"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N2"
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn15.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "Còn lại"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn15.Width = 60
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "conlai"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N2"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn14.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Còn lại"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.Width = 60
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "conlai"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N2"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn13.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Còn lại"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Tổng trả phiếu"
        Me.DataGridViewTextBoxColumn13.Width = 60
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "datra"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N2"
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn11.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Đã trả"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.Width = 150
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "soluong"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn10.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Số lượng"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.Width = 150
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "donvitinh"
        Me.DataGridViewTextBoxColumn9.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 150
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tralai"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N2"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn12.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Trả lại"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.Width = 60
        '
        'grgDSDaDuyet
        '
        Me.grgDSDaDuyet.DataGridView = Me.dtgDaDuyet
        Me.grgDSDaDuyet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDSDaDuyet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDSDaDuyet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDSDaDuyet.GroupOn = "makcb"
        Me.grgDSDaDuyet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'grgDSChuaDuyet
        '
        Me.grgDSChuaDuyet.DataGridView = Me.dtgChuaDuyet
        Me.grgDSChuaDuyet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDSChuaDuyet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDSChuaDuyet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDSChuaDuyet.GroupOn = "makcb"
        Me.grgDSChuaDuyet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'frmTraVoThuoc
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 613)
        Me.Controls.Add(Me.PanelPhieu)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.PanelDH)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.PanelLeft)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTraVoThuoc"
        Me.Text = "Trả vỏ thuốc"
        Me.Panel5.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.InTraVo.ExPanel.ResumeLayout(False)
        Me.InTraVo.FlowPanelCheck.ResumeLayout(False)
        Me.InTraVo.FlowPanelCheck.PerformLayout()
        Me.InTraVo.FlowPanelSettings.ResumeLayout(False)
        Me.InTraVo.FlowPanelSettings.PerformLayout()
        Me.InTraVo.PanelFooter.ResumeLayout(False)
        Me.InTraVo.PanelOptions.ResumeLayout(False)
        Me.InTraVo.PanelOptions.PerformLayout()
        Me.InTraVo.ResumeLayout(False)
        CType(Me.btnxoadongs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDH.ResumeLayout(False)
        Me.PanelDH.PerformLayout()
        CType(Me.dtgTraLai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelDS.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.PanelPhieu.ResumeLayout(False)
        Me.PanelPhieu.PerformLayout()
        CType(Me.dtgChiTietTra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.PanelLeft.ResumeLayout(False)
        Me.tabTraLai.ResumeLayout(False)
        Me.TabPageChuaDuyet.ResumeLayout(False)
        CType(Me.dtgChuaDuyet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageDaDuyet.ResumeLayout(False)
        CType(Me.dtgDaDuyet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
