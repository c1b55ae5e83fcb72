Partial Class frmTongHopBanLe
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTongHopBanLe))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panbtnAll = New System.Windows.Forms.Panel()
        Me.panDortalorPhieu = New System.Windows.Forms.Panel()
        Me.btnSuaDortalor = New System.Windows.Forms.Button()
        Me.ucdatengay = New LrSystemCore.uc_NgayGio()
        Me.txtghichu = New LrSystemCore.LrTextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtnguoilap = New LrSystemCore.LrTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.btnTongHop = New System.Windows.Forms.Button()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.panmain = New System.Windows.Forms.Panel()
        Me.tabMain = New LrSystemCore.lrTabControl()
        Me.tpgChuaTH = New System.Windows.Forms.TabPage()
        Me.dgvChiTietBanLe = New LrSystemCore.LrDataGridView()
        Me.pandsbanle = New System.Windows.Forms.Panel()
        Me.dgvDSPhieuBanLe = New LrSystemCore.LrDataGridView()
        Me.panDSChuaTHLoc = New System.Windows.Forms.Panel()
        Me.labdemDSChuaTH = New System.Windows.Forms.Label()
        Me.grsdsbanle = New LrSystemCore.GridSearch()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panTop = New System.Windows.Forms.Panel()
        Me.panloc = New System.Windows.Forms.Panel()
        Me.exbtnLoc = New CommonComponents.ExPanelSplitButton()
        Me.chkthuroimoilay = New CommonComponents.CheckBoxX()
        Me.multiBacSiKe = New LrSystemCore.MultiSelect()
        Me.multikhoake = New LrSystemCore.MultiSelect()
        Me.multinhanvienthu = New LrSystemCore.MultiSelect()
        Me.multikhoxuat = New LrSystemCore.MultiSelect()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.cboloaidon = New LrSystemCore.LrComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnLamTuoiDS = New System.Windows.Forms.Button()
        Me.ucngaygioTuNgay = New LrSystemCore.uc_NgayGio()
        Me.ucngaygioDenNgay = New LrSystemCore.uc_NgayGio()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.tpgDaTH = New System.Windows.Forms.TabPage()
        Me.dgvChiTietTH = New LrSystemCore.LrDataGridView()
        Me.pandsbanleth = New System.Windows.Forms.Panel()
        Me.dgvDSPhieuTH = New LrSystemCore.LrDataGridView()
        Me.panDSDaTHLoc = New System.Windows.Forms.Panel()
        Me.labdemDSDaTH = New System.Windows.Forms.Label()
        Me.grsdsbanleth = New LrSystemCore.GridSearch()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnTHLamTuoi = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.ucdateTHtungay = New LrSystemCore.uc_NgayGio()
        Me.ucdateTHdenngay = New LrSystemCore.uc_NgayGio()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.object_8719d3e9_b3bc_459e_9233_31047d8c176e = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.panThongTinTongHop = New System.Windows.Forms.Panel()
        Me.LabNganTT1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtTongThanhTien = New LrSystemCore.LrTextBox()
        Me.LabNganTT4 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grgChiTietBanLe = New LrSystemCore.GridGrouper(Me.components)
        Me.grgChiTietBanLeTH = New LrSystemCore.GridGrouper(Me.components)
        Me.object_3b6fd4d1_6cf6_404c_8e57_58e144e45294 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_71b9f22e_91fa_41cf_ab6c_12e0397c1403 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_8ee2093e_52d5_468b_9aae_1896a9d22d61 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkDuyetToTH = New CommonComponents.CheckBoxX()
        Me.panbtnAll.SuspendLayout()
        Me.panDortalorPhieu.SuspendLayout()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.panmain.SuspendLayout()
        Me.tabMain.SuspendLayout()
        Me.tpgChuaTH.SuspendLayout()
        CType(Me.dgvChiTietBanLe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pandsbanle.SuspendLayout()
        CType(Me.dgvDSPhieuBanLe, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDSChuaTHLoc.SuspendLayout()
        Me.panTop.SuspendLayout()
        Me.panloc.SuspendLayout()
        Me.exbtnLoc.ExPanel.SuspendLayout()
        Me.tpgDaTH.SuspendLayout()
        CType(Me.dgvChiTietTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pandsbanleth.SuspendLayout()
        CType(Me.dgvDSPhieuTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDSDaTHLoc.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.panThongTinTongHop.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'panbtnAll
        '
        Me.panbtnAll.Controls.Add(Me.panDortalorPhieu)
        Me.panbtnAll.Controls.Add(Me.btnTongHop)
        Me.panbtnAll.Controls.Add(Me.btnInPhieu)
        Me.panbtnAll.Controls.Add(Me.btnThoat)
        Me.panbtnAll.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panbtnAll.Location = New System.Drawing.Point(0, 497)
        Me.panbtnAll.Name = "panbtnAll"
        Me.panbtnAll.Size = New System.Drawing.Size(1264, 30)
        Me.panbtnAll.TabIndex = 4
        '
        'panDortalorPhieu
        '
        Me.panDortalorPhieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDortalorPhieu.Controls.Add(Me.btnSuaDortalor)
        Me.panDortalorPhieu.Controls.Add(Me.ucdatengay)
        Me.panDortalorPhieu.Controls.Add(Me.txtghichu)
        Me.panDortalorPhieu.Controls.Add(Me.Label16)
        Me.panDortalorPhieu.Controls.Add(Me.Label17)
        Me.panDortalorPhieu.Controls.Add(Me.txtnguoilap)
        Me.panDortalorPhieu.Controls.Add(Me.Label18)
        Me.panDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.panDortalorPhieu.Name = "panDortalorPhieu"
        Me.panDortalorPhieu.Size = New System.Drawing.Size(931, 30)
        Me.panDortalorPhieu.TabIndex = 7
        '
        'btnSuaDortalor
        '
        Me.btnSuaDortalor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSuaDortalor.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSuaDortalor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaDortalor.Image = Global.My.Resources.Resources.Sua
        Me.btnSuaDortalor.Location = New System.Drawing.Point(906, 3)
        Me.btnSuaDortalor.Name = "btnSuaDortalor"
        Me.btnSuaDortalor.Size = New System.Drawing.Size(21, 22)
        Me.btnSuaDortalor.TabIndex = 169
        Me.btnSuaDortalor.TabStop = False
        Me.btnSuaDortalor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSuaDortalor.UseVisualStyleBackColor = True
        '
        'ucdatengay
        '
        Me.ucdatengay.BackColor = System.Drawing.SystemColors.Window
        Me.ucdatengay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ucdatengay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdatengay.Location = New System.Drawing.Point(49, 3)
        Me.ucdatengay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdatengay.Name = "ucdatengay"
        Me.ucdatengay.Size = New System.Drawing.Size(124, 22)
        Me.ucdatengay.TabIndex = 168
        Me.ucdatengay.Value = New Date(CType(0, Long))
        '
        'txtghichu
        '
        Me.txtghichu.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtghichu.BackColor = System.Drawing.Color.White
        Me.txtghichu.Location = New System.Drawing.Point(483, 3)
        Me.txtghichu.LrBatBuoc = False
        Me.txtghichu.LrKichThuocLuoi = New System.Drawing.Size(420, 133)
        Me.txtghichu.LrMoiNhat = False
        Me.txtghichu.LrNhapTuDo = True
        Me.txtghichu.LrTuDongLaynguon = False
        Me.txtghichu.LrXoDeChon = False
        Me.txtghichu.Name = "txtghichu"
        Me.txtghichu.Size = New System.Drawing.Size(420, 22)
        Me.txtghichu.TabIndex = 1
        Me.txtghichu.Tag = resources.GetObject("txtghichu.Tag")
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(428, 6)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(51, 16)
        Me.Label16.TabIndex = 0
        Me.Label16.Text = "Ghi chú"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(43, 16)
        Me.Label17.TabIndex = 0
        Me.Label17.Text = "Ngày:"
        '
        'txtnguoilap
        '
        Me.txtnguoilap.BackColor = System.Drawing.SystemColors.Window
        Me.txtnguoilap.Location = New System.Drawing.Point(246, 3)
        Me.txtnguoilap.LrBatBuoc = False
        Me.txtnguoilap.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtnguoilap.LrCotGiaTri = "manv"
        Me.txtnguoilap.LrCotHienThi = "tennv"
        Me.txtnguoilap.LrCotTimKiem = "manv,tennv"
        Me.txtnguoilap.LrCotTimKiemEn = "tennv"
        Me.txtnguoilap.LrDinhDangTieuDe = "manv|H=Mã|W=40;tennv|H=Tên|W=FILL"
        Me.txtnguoilap.LrKichThuocLuoi = New System.Drawing.Size(300, 133)
        Me.txtnguoilap.LrNhapTuDo = True
        Me.txtnguoilap.LrTuDinhKichThuoc = False
        Me.txtnguoilap.Name = "txtnguoilap"
        Me.txtnguoilap.Size = New System.Drawing.Size(180, 22)
        Me.txtnguoilap.TabIndex = 1
        Me.txtnguoilap.Tag = resources.GetObject("txtnguoilap.Tag")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(175, 6)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(68, 16)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "Người lập:"
        '
        'btnTongHop
        '
        Me.btnTongHop.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnTongHop.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnTongHop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTongHop.Image = Global.My.Resources.Resources.Ok
        Me.btnTongHop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTongHop.Location = New System.Drawing.Point(931, 0)
        Me.btnTongHop.Name = "btnTongHop"
        Me.btnTongHop.Size = New System.Drawing.Size(121, 30)
        Me.btnTongHop.TabIndex = 3
        Me.btnTongHop.TabStop = False
        Me.btnTongHop.Text = "Tổng hợp (F2)"
        Me.btnTongHop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnTongHop, "Tổng hợp phiếu bán lẻ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F2")
        Me.btnTongHop.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieu.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieu.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieu.CheckInLuon.TabIndex = 0
        Me.btnInPhieu.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieu.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInPhieu.CheckMacDinh
        '
        Me.btnInPhieu.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckMacDinh.AutoSize = True
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = True
        '
        'btnInPhieu.chkInLuon
        '
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        '
        'btnInPhieu
        '
        Me.btnInPhieu.Dock = System.Windows.Forms.DockStyle.Right
        '
        'btnInPhieu.ExPanel
        '
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(889, 247)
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
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(150, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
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
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = False
        '
        'btnInPhieu
        '
        Me.btnInPhieu.Image = Global.My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InDuocTongHopBanLe"
        Me.btnInPhieu.KeyMIni = "btnInTongHopBanLe"
        '
        'btnInPhieu.LinkLeGiay
        '
        Me.btnInPhieu.LinkLeGiay.AutoSize = True
        Me.btnInPhieu.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieu.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieu.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkLeGiay.TabIndex = 0
        Me.btnInPhieu.LinkLeGiay.TabStop = True
        Me.btnInPhieu.LinkLeGiay.Text = "LG"
        '
        'btnInPhieu.LinkLichSu
        '
        Me.btnInPhieu.LinkLichSu.AutoSize = True
        Me.btnInPhieu.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInPhieu.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieu.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieu.LinkLichSu.TabIndex = 0
        Me.btnInPhieu.LinkLichSu.TabStop = True
        Me.btnInPhieu.LinkLichSu.Text = "LS"
        '
        'btnInPhieu.LinkThietLap
        '
        Me.btnInPhieu.LinkThietLap.AutoSize = True
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = True
        Me.btnInPhieu.LinkThietLap.Text = "TL"
        Me.btnInPhieu.Location = New System.Drawing.Point(1052, 0)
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
        Me.btnInPhieu.PopupAutoHide = LrSystemCore.PopupAutoHides.AutoHideDefault
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomRight
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnInPhieu.TabIndex = 8
        Me.btnInPhieu.Text = "&In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnThoat
        '
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1157, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(107, 30)
        Me.btnThoat.TabIndex = 1
        Me.btnThoat.TabStop = False
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnThoat, "Thoát cửa sổ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: (Esc)")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'panmain
        '
        Me.panmain.Controls.Add(Me.tabMain)
        Me.panmain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panmain.Location = New System.Drawing.Point(0, 0)
        Me.panmain.Name = "panmain"
        Me.panmain.Size = New System.Drawing.Size(1264, 475)
        Me.panmain.TabIndex = 6
        '
        'tabMain
        '
        Me.tabMain.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.tabMain.ActiveForeColor = System.Drawing.Color.White
        Me.tabMain.Controls.Add(Me.tpgChuaTH)
        Me.tabMain.Controls.Add(Me.tpgDaTH)
        Me.tabMain.DeactiveBackColor = System.Drawing.Color.White
        Me.tabMain.DeactiveForeColor = System.Drawing.Color.DarkBlue
        Me.tabMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabMain.HeaderLineColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.tabMain.Location = New System.Drawing.Point(0, 0)
        Me.tabMain.Name = "tabMain"
        Me.tabMain.SelectedIndex = 0
        Me.tabMain.Size = New System.Drawing.Size(1264, 475)
        Me.tabMain.TabIndex = 0
        Me.tabMain.VatPhai = 0
        Me.tabMain.VatTrai = 0
        '
        'tpgChuaTH
        '
        Me.tpgChuaTH.Controls.Add(Me.dgvChiTietBanLe)
        Me.tpgChuaTH.Controls.Add(Me.pandsbanle)
        Me.tpgChuaTH.Controls.Add(Me.Label9)
        Me.tpgChuaTH.Controls.Add(Me.Label8)
        Me.tpgChuaTH.Controls.Add(Me.panTop)
        Me.tpgChuaTH.Location = New System.Drawing.Point(4, 25)
        Me.tpgChuaTH.Name = "tpgChuaTH"
        Me.tpgChuaTH.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgChuaTH.Size = New System.Drawing.Size(1256, 446)
        Me.tpgChuaTH.TabIndex = 0
        Me.tpgChuaTH.Text = "Chưa tổng hợp"
        Me.tpgChuaTH.UseVisualStyleBackColor = True
        '
        'dgvChiTietBanLe
        '
        Me.dgvChiTietBanLe.AllowUserToAddRows = False
        Me.dgvChiTietBanLe.AllowUserToDeleteRows = False
        Me.dgvChiTietBanLe.AllowUserToResizeColumns = False
        Me.dgvChiTietBanLe.AllowUserToResizeRows = False
        Me.dgvChiTietBanLe.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvChiTietBanLe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvChiTietBanLe.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChiTietBanLe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvChiTietBanLe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChiTietBanLe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChiTietBanLe.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvChiTietBanLe.GridColor = System.Drawing.Color.LightGray
        Me.dgvChiTietBanLe.Location = New System.Drawing.Point(273, 32)
        Me.dgvChiTietBanLe.LrDangVaoDong = True
        Me.dgvChiTietBanLe.LrDangVaoO = True
        Me.dgvChiTietBanLe.LrDanhSoDong = False
        Me.dgvChiTietBanLe.LrHienSoDong = False
        Me.dgvChiTietBanLe.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvChiTietBanLe.MultiSelect = False
        Me.dgvChiTietBanLe.Name = "dgvChiTietBanLe"
        Me.dgvChiTietBanLe.RowHeadersWidth = 24
        Me.dgvChiTietBanLe.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvChiTietBanLe.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvChiTietBanLe.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvChiTietBanLe.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvChiTietBanLe.Size = New System.Drawing.Size(979, 410)
        Me.dgvChiTietBanLe.TabIndex = 7
        '
        'pandsbanle
        '
        Me.pandsbanle.Controls.Add(Me.dgvDSPhieuBanLe)
        Me.pandsbanle.Controls.Add(Me.panDSChuaTHLoc)
        Me.pandsbanle.Controls.Add(Me.Label10)
        Me.pandsbanle.Dock = System.Windows.Forms.DockStyle.Left
        Me.pandsbanle.Location = New System.Drawing.Point(3, 32)
        Me.pandsbanle.Name = "pandsbanle"
        Me.pandsbanle.Size = New System.Drawing.Size(270, 410)
        Me.pandsbanle.TabIndex = 15
        '
        'dgvDSPhieuBanLe
        '
        Me.dgvDSPhieuBanLe.AllowUserToAddRows = False
        Me.dgvDSPhieuBanLe.AllowUserToDeleteRows = False
        Me.dgvDSPhieuBanLe.AllowUserToResizeColumns = False
        Me.dgvDSPhieuBanLe.AllowUserToResizeRows = False
        Me.dgvDSPhieuBanLe.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDSPhieuBanLe.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDSPhieuBanLe.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDSPhieuBanLe.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvDSPhieuBanLe.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDSPhieuBanLe.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDSPhieuBanLe.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDSPhieuBanLe.GridColor = System.Drawing.Color.LightGray
        Me.dgvDSPhieuBanLe.Location = New System.Drawing.Point(0, 0)
        Me.dgvDSPhieuBanLe.LrDangVaoDong = True
        Me.dgvDSPhieuBanLe.LrDangVaoO = True
        Me.dgvDSPhieuBanLe.LrDanhSoDong = False
        Me.dgvDSPhieuBanLe.LrHienSoDong = False
        Me.dgvDSPhieuBanLe.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDSPhieuBanLe.MultiSelect = False
        Me.dgvDSPhieuBanLe.Name = "dgvDSPhieuBanLe"
        Me.dgvDSPhieuBanLe.RowHeadersVisible = False
        Me.dgvDSPhieuBanLe.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDSPhieuBanLe.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDSPhieuBanLe.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDSPhieuBanLe.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDSPhieuBanLe.Size = New System.Drawing.Size(269, 388)
        Me.dgvDSPhieuBanLe.TabIndex = 7
        '
        'panDSChuaTHLoc
        '
        Me.panDSChuaTHLoc.Controls.Add(Me.labdemDSChuaTH)
        Me.panDSChuaTHLoc.Controls.Add(Me.grsdsbanle)
        Me.panDSChuaTHLoc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panDSChuaTHLoc.Location = New System.Drawing.Point(0, 388)
        Me.panDSChuaTHLoc.Name = "panDSChuaTHLoc"
        Me.panDSChuaTHLoc.Size = New System.Drawing.Size(269, 22)
        Me.panDSChuaTHLoc.TabIndex = 16
        '
        'labdemDSChuaTH
        '
        Me.labdemDSChuaTH.AutoSize = True
        Me.labdemDSChuaTH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labdemDSChuaTH.ForeColor = System.Drawing.Color.Red
        Me.labdemDSChuaTH.Location = New System.Drawing.Point(181, 3)
        Me.labdemDSChuaTH.Name = "labdemDSChuaTH"
        Me.labdemDSChuaTH.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.labdemDSChuaTH.Size = New System.Drawing.Size(25, 16)
        Me.labdemDSChuaTH.TabIndex = 179
        Me.labdemDSChuaTH.Text = "0/0"
        Me.labdemDSChuaTH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grsdsbanle
        '
        Me.grsdsbanle.BackColor = System.Drawing.SystemColors.Window
        Me.grsdsbanle.DataGridView = Me.dgvDSPhieuBanLe
        Me.grsdsbanle.Dock = System.Windows.Forms.DockStyle.Left
        Me.grsdsbanle.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsdsbanle.Location = New System.Drawing.Point(0, 0)
        Me.grsdsbanle.Name = "grsdsbanle"
        Me.grsdsbanle.Size = New System.Drawing.Size(178, 22)
        Me.grsdsbanle.TabIndex = 16
        Me.grsdsbanle.TargetColumns = "mabanle, sophieu"
        Me.grsdsbanle.WatermarkText = "Lọc phiếu..."
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Black
        Me.Label10.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label10.Location = New System.Drawing.Point(269, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(1, 410)
        Me.Label10.TabIndex = 15
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Black
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label9.Location = New System.Drawing.Point(1252, 32)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(1, 410)
        Me.Label9.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Black
        Me.Label8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label8.Location = New System.Drawing.Point(3, 442)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1250, 1)
        Me.Label8.TabIndex = 13
        '
        'panTop
        '
        Me.panTop.Controls.Add(Me.panloc)
        Me.panTop.Controls.Add(Me.multikhoake)
        Me.panTop.Controls.Add(Me.multinhanvienthu)
        Me.panTop.Controls.Add(Me.multikhoxuat)
        Me.panTop.Controls.Add(Me.Label15)
        Me.panTop.Controls.Add(Me.cboloaidon)
        Me.panTop.Controls.Add(Me.Label6)
        Me.panTop.Controls.Add(Me.btnLamTuoiDS)
        Me.panTop.Controls.Add(Me.ucngaygioTuNgay)
        Me.panTop.Controls.Add(Me.ucngaygioDenNgay)
        Me.panTop.Controls.Add(Me.Label2)
        Me.panTop.Controls.Add(Me.Label3)
        Me.panTop.Controls.Add(Me.Label1)
        Me.panTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTop.Location = New System.Drawing.Point(3, 3)
        Me.panTop.Name = "panTop"
        Me.panTop.Size = New System.Drawing.Size(1250, 29)
        Me.panTop.TabIndex = 6
        '
        'panloc
        '
        Me.panloc.Controls.Add(Me.exbtnLoc)
        Me.panloc.Location = New System.Drawing.Point(1152, 3)
        Me.panloc.Name = "panloc"
        Me.panloc.Size = New System.Drawing.Size(65, 22)
        Me.panloc.TabIndex = 18
        '
        'exbtnLoc
        '
        Me.exbtnLoc.Dock = System.Windows.Forms.DockStyle.Fill
        '
        'exbtnLoc.ExPanel
        '
        Me.exbtnLoc.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.exbtnLoc.ExPanel.Controls.Add(Me.chkDuyetToTH)
        Me.exbtnLoc.ExPanel.Controls.Add(Me.chkthuroimoilay)
        Me.exbtnLoc.ExPanel.Controls.Add(Me.multiBacSiKe)
        Me.exbtnLoc.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.exbtnLoc.ExPanel.Location = New System.Drawing.Point(964, 53)
        Me.exbtnLoc.ExPanel.Name = "ExPanel"
        Me.exbtnLoc.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.exbtnLoc.ExPanel.Size = New System.Drawing.Size(300, 104)
        Me.exbtnLoc.ExPanel.TabIndex = 173
        Me.exbtnLoc.ExPanelSize = New System.Drawing.Size(300, 104)
        Me.exbtnLoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.exbtnLoc.Location = New System.Drawing.Point(0, 0)
        Me.exbtnLoc.Name = "exbtnLoc"
        Me.exbtnLoc.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.exbtnLoc.PopupAutoClose = False
        Me.exbtnLoc.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.exbtnLoc.Size = New System.Drawing.Size(65, 22)
        Me.exbtnLoc.TabIndex = 17
        Me.exbtnLoc.Text = "Lọc ..."
        Me.exbtnLoc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkthuroimoilay
        '
        Me.chkthuroimoilay.AutoSize = True
        Me.chkthuroimoilay.Location = New System.Drawing.Point(7, 38)
        Me.chkthuroimoilay.Name = "chkthuroimoilay"
        Me.chkthuroimoilay.Size = New System.Drawing.Size(161, 20)
        Me.chkthuroimoilay.TabIndex = 17
        Me.chkthuroimoilay.Text = "Thu trước mới tổng hợp"
        Me.chkthuroimoilay.UseVisualStyleBackColor = True
        '
        'multiBacSiKe
        '
        Me.multiBacSiKe.AutoText = False
        Me.multiBacSiKe.GridSearchTargetColums = ""
        Me.multiBacSiKe.Location = New System.Drawing.Point(7, 6)
        Me.multiBacSiKe.Name = "multiBacSiKe"
        Me.multiBacSiKe.Size = New System.Drawing.Size(286, 26)
        Me.multiBacSiKe.TabIndex = 16
        Me.multiBacSiKe.Text = "Bác sĩ kê"
        '
        'multikhoake
        '
        Me.multikhoake.AutoText = False
        Me.multikhoake.GridSearchTargetColums = ""
        Me.multikhoake.Location = New System.Drawing.Point(950, 1)
        Me.multikhoake.Name = "multikhoake"
        Me.multikhoake.Size = New System.Drawing.Size(200, 26)
        Me.multikhoake.TabIndex = 16
        Me.multikhoake.Text = "Khoa kê"
        Me.ttInfo.SetToolTip(Me.multikhoake, "Khoa kê")
        '
        'multinhanvienthu
        '
        Me.multinhanvienthu.AutoText = False
        Me.multinhanvienthu.GridSearchTargetColums = ""
        Me.multinhanvienthu.Location = New System.Drawing.Point(748, 1)
        Me.multinhanvienthu.Name = "multinhanvienthu"
        Me.multinhanvienthu.Size = New System.Drawing.Size(200, 26)
        Me.multinhanvienthu.TabIndex = 15
        Me.multinhanvienthu.Text = "Thu ngân"
        '
        'multikhoxuat
        '
        Me.multikhoxuat.AutoText = False
        Me.multikhoxuat.GridSearchTargetColums = ""
        Me.multikhoxuat.Location = New System.Drawing.Point(546, 1)
        Me.multikhoxuat.Name = "multikhoxuat"
        Me.multikhoxuat.Size = New System.Drawing.Size(200, 26)
        Me.multikhoxuat.TabIndex = 15
        Me.multikhoxuat.Text = "Kho xuất"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(335, 6)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(72, 16)
        Me.Label15.TabIndex = 14
        Me.Label15.Text = "Loại phiếu:"
        '
        'cboloaidon
        '
        Me.cboloaidon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboloaidon.FormattingEnabled = True
        Me.cboloaidon.Location = New System.Drawing.Point(411, 2)
        Me.cboloaidon.LrDinhDangTieuDe = "Value|H=Tên|W=FILL"
        Me.cboloaidon.LrHienTimKiem = False
        Me.cboloaidon.LrKichThuocLuoi = New System.Drawing.Size(200, 133)
        Me.cboloaidon.LrSuDungF4 = False
        Me.cboloaidon.Name = "cboloaidon"
        Me.cboloaidon.SelectedItem = Nothing
        Me.cboloaidon.Size = New System.Drawing.Size(131, 24)
        Me.cboloaidon.TabIndex = 13
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Black
        Me.Label6.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label6.Location = New System.Drawing.Point(0, 28)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1250, 1)
        Me.Label6.TabIndex = 12
        '
        'btnLamTuoiDS
        '
        Me.btnLamTuoiDS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLamTuoiDS.Image = Global.My.Resources.Resources.Refresh
        Me.btnLamTuoiDS.Location = New System.Drawing.Point(1221, 3)
        Me.btnLamTuoiDS.Name = "btnLamTuoiDS"
        Me.btnLamTuoiDS.Size = New System.Drawing.Size(24, 22)
        Me.btnLamTuoiDS.TabIndex = 10
        Me.btnLamTuoiDS.TabStop = False
        Me.btnLamTuoiDS.UseVisualStyleBackColor = True
        '
        'ucngaygioTuNgay
        '
        Me.ucngaygioTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.ucngaygioTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucngaygioTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucngaygioTuNgay.Location = New System.Drawing.Point(66, 4)
        Me.ucngaygioTuNgay.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.LoiBuoc
        Me.ucngaygioTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucngaygioTuNgay.Name = "ucngaygioTuNgay"
        Me.ucngaygioTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.ucngaygioTuNgay.TabIndex = 7
        Me.ucngaygioTuNgay.Value = New Date(CType(0, Long))
        '
        'ucngaygioDenNgay
        '
        Me.ucngaygioDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.ucngaygioDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucngaygioDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucngaygioDenNgay.Location = New System.Drawing.Point(207, 4)
        Me.ucngaygioDenNgay.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.LoiBuoc
        Me.ucngaygioDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucngaygioDenNgay.Name = "ucngaygioDenNgay"
        Me.ucngaygioDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.ucngaygioDenNgay.TabIndex = 9
        Me.ucngaygioDenNgay.Value = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label2.Location = New System.Drawing.Point(192, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(13, 18)
        Me.Label2.TabIndex = 8
        Me.Label2.Text = "-"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 7)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(59, 16)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Từ ngày:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(624, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Kho xuất:"
        '
        'tpgDaTH
        '
        Me.tpgDaTH.Controls.Add(Me.dgvChiTietTH)
        Me.tpgDaTH.Controls.Add(Me.pandsbanleth)
        Me.tpgDaTH.Controls.Add(Me.Label12)
        Me.tpgDaTH.Controls.Add(Me.Label13)
        Me.tpgDaTH.Controls.Add(Me.Panel1)
        Me.tpgDaTH.Location = New System.Drawing.Point(4, 25)
        Me.tpgDaTH.Name = "tpgDaTH"
        Me.tpgDaTH.Padding = New System.Windows.Forms.Padding(3)
        Me.tpgDaTH.Size = New System.Drawing.Size(1256, 446)
        Me.tpgDaTH.TabIndex = 1
        Me.tpgDaTH.Text = "Đã tổng hợp"
        Me.tpgDaTH.UseVisualStyleBackColor = True
        '
        'dgvChiTietTH
        '
        Me.dgvChiTietTH.AllowUserToAddRows = False
        Me.dgvChiTietTH.AllowUserToDeleteRows = False
        Me.dgvChiTietTH.AllowUserToResizeColumns = False
        Me.dgvChiTietTH.AllowUserToResizeRows = False
        Me.dgvChiTietTH.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvChiTietTH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvChiTietTH.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChiTietTH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvChiTietTH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChiTietTH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChiTietTH.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvChiTietTH.GridColor = System.Drawing.Color.LightGray
        Me.dgvChiTietTH.Location = New System.Drawing.Point(273, 32)
        Me.dgvChiTietTH.LrDangVaoDong = True
        Me.dgvChiTietTH.LrDangVaoO = True
        Me.dgvChiTietTH.LrDanhSoDong = False
        Me.dgvChiTietTH.LrHienSoDong = False
        Me.dgvChiTietTH.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvChiTietTH.MultiSelect = False
        Me.dgvChiTietTH.Name = "dgvChiTietTH"
        Me.dgvChiTietTH.RowHeadersWidth = 24
        Me.dgvChiTietTH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvChiTietTH.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvChiTietTH.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvChiTietTH.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvChiTietTH.Size = New System.Drawing.Size(979, 410)
        Me.dgvChiTietTH.TabIndex = 11
        '
        'pandsbanleth
        '
        Me.pandsbanleth.Controls.Add(Me.dgvDSPhieuTH)
        Me.pandsbanleth.Controls.Add(Me.panDSDaTHLoc)
        Me.pandsbanleth.Controls.Add(Me.Label4)
        Me.pandsbanleth.Dock = System.Windows.Forms.DockStyle.Left
        Me.pandsbanleth.Location = New System.Drawing.Point(3, 32)
        Me.pandsbanleth.Name = "pandsbanleth"
        Me.pandsbanleth.Size = New System.Drawing.Size(270, 410)
        Me.pandsbanleth.TabIndex = 17
        '
        'dgvDSPhieuTH
        '
        Me.dgvDSPhieuTH.AllowUserToAddRows = False
        Me.dgvDSPhieuTH.AllowUserToDeleteRows = False
        Me.dgvDSPhieuTH.AllowUserToResizeColumns = False
        Me.dgvDSPhieuTH.AllowUserToResizeRows = False
        Me.dgvDSPhieuTH.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDSPhieuTH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDSPhieuTH.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDSPhieuTH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDSPhieuTH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDSPhieuTH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDSPhieuTH.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDSPhieuTH.GridColor = System.Drawing.Color.LightGray
        Me.dgvDSPhieuTH.Location = New System.Drawing.Point(0, 0)
        Me.dgvDSPhieuTH.LrDangVaoDong = True
        Me.dgvDSPhieuTH.LrDangVaoO = True
        Me.dgvDSPhieuTH.LrDanhSoDong = False
        Me.dgvDSPhieuTH.LrHienSoDong = False
        Me.dgvDSPhieuTH.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDSPhieuTH.MultiSelect = False
        Me.dgvDSPhieuTH.Name = "dgvDSPhieuTH"
        Me.dgvDSPhieuTH.RowHeadersVisible = False
        Me.dgvDSPhieuTH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDSPhieuTH.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDSPhieuTH.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDSPhieuTH.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDSPhieuTH.Size = New System.Drawing.Size(269, 388)
        Me.dgvDSPhieuTH.TabIndex = 10
        '
        'panDSDaTHLoc
        '
        Me.panDSDaTHLoc.Controls.Add(Me.labdemDSDaTH)
        Me.panDSDaTHLoc.Controls.Add(Me.grsdsbanleth)
        Me.panDSDaTHLoc.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panDSDaTHLoc.Location = New System.Drawing.Point(0, 388)
        Me.panDSDaTHLoc.Name = "panDSDaTHLoc"
        Me.panDSDaTHLoc.Size = New System.Drawing.Size(269, 22)
        Me.panDSDaTHLoc.TabIndex = 19
        '
        'labdemDSDaTH
        '
        Me.labdemDSDaTH.AutoSize = True
        Me.labdemDSDaTH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labdemDSDaTH.ForeColor = System.Drawing.Color.Red
        Me.labdemDSDaTH.Location = New System.Drawing.Point(181, 3)
        Me.labdemDSDaTH.Name = "labdemDSDaTH"
        Me.labdemDSDaTH.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.labdemDSDaTH.Size = New System.Drawing.Size(25, 16)
        Me.labdemDSDaTH.TabIndex = 178
        Me.labdemDSDaTH.Text = "0/0"
        Me.labdemDSDaTH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grsdsbanleth
        '
        Me.grsdsbanleth.BackColor = System.Drawing.SystemColors.Window
        Me.grsdsbanleth.DataGridView = Me.dgvDSPhieuTH
        Me.grsdsbanleth.Dock = System.Windows.Forms.DockStyle.Left
        Me.grsdsbanleth.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsdsbanleth.Location = New System.Drawing.Point(0, 0)
        Me.grsdsbanleth.Name = "grsdsbanleth"
        Me.grsdsbanleth.Size = New System.Drawing.Size(178, 22)
        Me.grsdsbanleth.TabIndex = 18
        Me.grsdsbanleth.TargetColumns = "mabanleth, sophieu"
        Me.grsdsbanleth.WatermarkText = "Lọc phiếu..."
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Black
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label4.Location = New System.Drawing.Point(269, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1, 410)
        Me.Label4.TabIndex = 17
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Black
        Me.Label12.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label12.Location = New System.Drawing.Point(1252, 32)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(1, 410)
        Me.Label12.TabIndex = 16
        '
        'Label13
        '
        Me.Label13.BackColor = System.Drawing.Color.Black
        Me.Label13.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label13.Location = New System.Drawing.Point(3, 442)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(1250, 1)
        Me.Label13.TabIndex = 14
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnTHLamTuoi)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.Button1)
        Me.Panel1.Controls.Add(Me.ucdateTHtungay)
        Me.Panel1.Controls.Add(Me.ucdateTHdenngay)
        Me.Panel1.Controls.Add(Me.Label7)
        Me.Panel1.Controls.Add(Me.Label11)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1250, 29)
        Me.Panel1.TabIndex = 9
        '
        'btnTHLamTuoi
        '
        Me.btnTHLamTuoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTHLamTuoi.Image = Global.My.Resources.Resources.Refresh
        Me.btnTHLamTuoi.Location = New System.Drawing.Point(333, 4)
        Me.btnTHLamTuoi.Name = "btnTHLamTuoi"
        Me.btnTHLamTuoi.Size = New System.Drawing.Size(24, 22)
        Me.btnTHLamTuoi.TabIndex = 13
        Me.btnTHLamTuoi.TabStop = False
        Me.btnTHLamTuoi.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Black
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label5.Location = New System.Drawing.Point(0, 28)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1250, 1)
        Me.Label5.TabIndex = 12
        '
        'Button1
        '
        Me.Button1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.Image = Global.My.Resources.Resources.Refresh
        Me.Button1.Location = New System.Drawing.Point(1405, 3)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(24, 22)
        Me.Button1.TabIndex = 10
        Me.Button1.TabStop = False
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ucdateTHtungay
        '
        Me.ucdateTHtungay.BackColor = System.Drawing.SystemColors.Window
        Me.ucdateTHtungay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucdateTHtungay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdateTHtungay.Location = New System.Drawing.Point(66, 4)
        Me.ucdateTHtungay.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.LoiBuoc
        Me.ucdateTHtungay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdateTHtungay.Name = "ucdateTHtungay"
        Me.ucdateTHtungay.Size = New System.Drawing.Size(124, 22)
        Me.ucdateTHtungay.TabIndex = 7
        Me.ucdateTHtungay.Value = New Date(CType(0, Long))
        '
        'ucdateTHdenngay
        '
        Me.ucdateTHdenngay.BackColor = System.Drawing.SystemColors.Window
        Me.ucdateTHdenngay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucdateTHdenngay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdateTHdenngay.Location = New System.Drawing.Point(207, 4)
        Me.ucdateTHdenngay.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.LoiBuoc
        Me.ucdateTHdenngay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdateTHdenngay.Name = "ucdateTHdenngay"
        Me.ucdateTHdenngay.Size = New System.Drawing.Size(124, 22)
        Me.ucdateTHdenngay.TabIndex = 9
        Me.ucdateTHdenngay.Value = New Date(CType(0, Long))
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label7.Location = New System.Drawing.Point(192, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(13, 18)
        Me.Label7.TabIndex = 8
        Me.Label7.Text = "-"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 7)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(59, 16)
        Me.Label11.TabIndex = 6
        Me.Label11.Text = "Từ ngày:"
        '
        'object_8719d3e9_b3bc_459e_9233_31047d8c176e
        '
        Me.object_8719d3e9_b3bc_459e_9233_31047d8c176e.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_8719d3e9_b3bc_459e_9233_31047d8c176e.DataPropertyName = "chon"
        Me.object_8719d3e9_b3bc_459e_9233_31047d8c176e.HeaderText = "Chọn"
        Me.object_8719d3e9_b3bc_459e_9233_31047d8c176e.Name = "object_8719d3e9_b3bc_459e_9233_31047d8c176e"
        Me.object_8719d3e9_b3bc_459e_9233_31047d8c176e.ReadOnly = True
        Me.object_8719d3e9_b3bc_459e_9233_31047d8c176e.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_8719d3e9_b3bc_459e_9233_31047d8c176e.Width = 31
        '
        'panThongTinTongHop
        '
        Me.panThongTinTongHop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panThongTinTongHop.Controls.Add(Me.LabNganTT1)
        Me.panThongTinTongHop.Controls.Add(Me.Panel2)
        Me.panThongTinTongHop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panThongTinTongHop.Location = New System.Drawing.Point(0, 475)
        Me.panThongTinTongHop.Name = "panThongTinTongHop"
        Me.panThongTinTongHop.Size = New System.Drawing.Size(1264, 22)
        Me.panThongTinTongHop.TabIndex = 172
        '
        'LabNganTT1
        '
        Me.LabNganTT1.BackColor = System.Drawing.Color.Gray
        Me.LabNganTT1.Dock = System.Windows.Forms.DockStyle.Right
        Me.LabNganTT1.Location = New System.Drawing.Point(1038, 0)
        Me.LabNganTT1.Name = "LabNganTT1"
        Me.LabNganTT1.Size = New System.Drawing.Size(1, 22)
        Me.LabNganTT1.TabIndex = 186
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtTongThanhTien)
        Me.Panel2.Controls.Add(Me.LabNganTT4)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel2.Location = New System.Drawing.Point(1039, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(225, 22)
        Me.Panel2.TabIndex = 183
        '
        'txtTongThanhTien
        '
        Me.txtTongThanhTien.BackColor = System.Drawing.Color.White
        Me.txtTongThanhTien.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtTongThanhTien.ForeColor = System.Drawing.Color.Red
        Me.txtTongThanhTien.Location = New System.Drawing.Point(77, 0)
        Me.txtTongThanhTien.LrBatBuoc = False
        Me.txtTongThanhTien.LrMoiNhat = False
        Me.txtTongThanhTien.LrNhapTuDo = True
        Me.txtTongThanhTien.LrTimKhongDau = False
        Me.txtTongThanhTien.LrTuDongLaynguon = False
        Me.txtTongThanhTien.LrXoDeChon = False
        Me.txtTongThanhTien.Name = "txtTongThanhTien"
        Me.txtTongThanhTien.ReadOnly = True
        Me.txtTongThanhTien.Size = New System.Drawing.Size(147, 22)
        Me.txtTongThanhTien.TabIndex = 154
        Me.txtTongThanhTien.Tag = resources.GetObject("txtTongThanhTien.Tag")
        Me.txtTongThanhTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'LabNganTT4
        '
        Me.LabNganTT4.BackColor = System.Drawing.Color.Gray
        Me.LabNganTT4.Dock = System.Windows.Forms.DockStyle.Right
        Me.LabNganTT4.Location = New System.Drawing.Point(224, 0)
        Me.LabNganTT4.Name = "LabNganTT4"
        Me.LabNganTT4.Size = New System.Drawing.Size(1, 22)
        Me.LabNganTT4.TabIndex = 186
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(3, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(66, 16)
        Me.Label19.TabIndex = 39
        Me.Label19.Text = "Tổng tiền:"
        '
        'object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138
        '
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138.DataPropertyName = "dtcExtend"
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138.HeaderText = "Mã"
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138.Name = "object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138"
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138.ReadOnly = True
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138.Visible = False
        Me.object_4d1cbfc5_9c2e_4181_82f8_25ea24c83138.Width = 40
        '
        'object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7
        '
        Me.object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7.DataPropertyName = "hienthi"
        Me.object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7.HeaderText = "Hiển thị"
        Me.object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7.Name = "object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7"
        Me.object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7.ReadOnly = True
        Me.object_93b42bb5_03e1_46c6_aa8f_4dbdc99e87b7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'grgChiTietBanLe
        '
        Me.grgChiTietBanLe.DataGridView = Me.dgvChiTietBanLe
        Me.grgChiTietBanLe.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiTietBanLe.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTietBanLe.GroupHeaderContentColumns = "dgvcthanhtien~sum"
        Me.grgChiTietBanLe.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTietBanLe.GroupOn = "sophieubanle"
        Me.grgChiTietBanLe.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'grgChiTietBanLeTH
        '
        Me.grgChiTietBanLeTH.DataGridView = Me.dgvChiTietTH
        Me.grgChiTietBanLeTH.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiTietBanLeTH.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTietBanLeTH.GroupHeaderContentColumns = "dgvcthanhtien~sum"
        Me.grgChiTietBanLeTH.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTietBanLeTH.GroupOn = "sophieubanle"
        Me.grgChiTietBanLeTH.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'object_3b6fd4d1_6cf6_404c_8e57_58e144e45294
        '
        Me.object_3b6fd4d1_6cf6_404c_8e57_58e144e45294.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_3b6fd4d1_6cf6_404c_8e57_58e144e45294.DataPropertyName = "chon"
        Me.object_3b6fd4d1_6cf6_404c_8e57_58e144e45294.HeaderText = "Chọn"
        Me.object_3b6fd4d1_6cf6_404c_8e57_58e144e45294.Name = "object_3b6fd4d1_6cf6_404c_8e57_58e144e45294"
        Me.object_3b6fd4d1_6cf6_404c_8e57_58e144e45294.ReadOnly = True
        Me.object_3b6fd4d1_6cf6_404c_8e57_58e144e45294.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_3b6fd4d1_6cf6_404c_8e57_58e144e45294.Width = 31
        '
        'object_71b9f22e_91fa_41cf_ab6c_12e0397c1403
        '
        Me.object_71b9f22e_91fa_41cf_ab6c_12e0397c1403.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_71b9f22e_91fa_41cf_ab6c_12e0397c1403.HeaderText = "Mã"
        Me.object_71b9f22e_91fa_41cf_ab6c_12e0397c1403.Name = "object_71b9f22e_91fa_41cf_ab6c_12e0397c1403"
        Me.object_71b9f22e_91fa_41cf_ab6c_12e0397c1403.ReadOnly = True
        Me.object_71b9f22e_91fa_41cf_ab6c_12e0397c1403.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_71b9f22e_91fa_41cf_ab6c_12e0397c1403.Visible = False
        Me.object_71b9f22e_91fa_41cf_ab6c_12e0397c1403.Width = 40
        '
        'object_8ee2093e_52d5_468b_9aae_1896a9d22d61
        '
        Me.object_8ee2093e_52d5_468b_9aae_1896a9d22d61.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_8ee2093e_52d5_468b_9aae_1896a9d22d61.DataPropertyName = "hienthi"
        Me.object_8ee2093e_52d5_468b_9aae_1896a9d22d61.HeaderText = "Hiển thị"
        Me.object_8ee2093e_52d5_468b_9aae_1896a9d22d61.Name = "object_8ee2093e_52d5_468b_9aae_1896a9d22d61"
        Me.object_8ee2093e_52d5_468b_9aae_1896a9d22d61.ReadOnly = True
        Me.object_8ee2093e_52d5_468b_9aae_1896a9d22d61.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'chkDuyetToTH
        '
        Me.chkDuyetToTH.AutoSize = True
        Me.chkDuyetToTH.Location = New System.Drawing.Point(7, 64)
        Me.chkDuyetToTH.Name = "chkDuyetToTH"
        Me.chkDuyetToTH.Size = New System.Drawing.Size(173, 20)
        Me.chkDuyetToTH.TabIndex = 18
        Me.chkDuyetToTH.Text = "Duyệt trước mới tổng hợp"
        Me.chkDuyetToTH.UseVisualStyleBackColor = True
        '
        'frmTongHopBanLe
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 527)
        Me.Controls.Add(Me.panmain)
        Me.Controls.Add(Me.panThongTinTongHop)
        Me.Controls.Add(Me.panbtnAll)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTongHopBanLe"
        Me.Text = "Tổng hợp phiếu bán lẻ"
        Me.panbtnAll.ResumeLayout(False)
        Me.panDortalorPhieu.ResumeLayout(False)
        Me.panDortalorPhieu.PerformLayout()
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.panmain.ResumeLayout(False)
        Me.tabMain.ResumeLayout(False)
        Me.tpgChuaTH.ResumeLayout(False)
        CType(Me.dgvChiTietBanLe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pandsbanle.ResumeLayout(False)
        CType(Me.dgvDSPhieuBanLe, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDSChuaTHLoc.ResumeLayout(False)
        Me.panDSChuaTHLoc.PerformLayout()
        Me.panTop.ResumeLayout(False)
        Me.panTop.PerformLayout()
        Me.panloc.ResumeLayout(False)
        Me.exbtnLoc.ExPanel.ResumeLayout(False)
        Me.exbtnLoc.ExPanel.PerformLayout()
        Me.tpgDaTH.ResumeLayout(False)
        CType(Me.dgvChiTietTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pandsbanleth.ResumeLayout(False)
        CType(Me.dgvDSPhieuTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDSDaTHLoc.ResumeLayout(False)
        Me.panDSDaTHLoc.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.panThongTinTongHop.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
