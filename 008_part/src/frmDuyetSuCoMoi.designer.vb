Partial Class frmDuyetSuCoMoi
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDuyetSuCoMoi))
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnDuyet = New System.Windows.Forms.Button()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label46 = New System.Windows.Forms.Label()
        Me.Label47 = New System.Windows.Forms.Label()
        Me.txtLocDonEvrofen = New LrSystemCore.ExTextComboBox()
        Me.txtLocKhoaPhong = New LrSystemCore.ExTextComboBox()
        Me.btnNap = New System.Windows.Forms.Button()
        Me.dtgDS = New System.Windows.Forms.DataGridView()
        Me.sosuco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hoten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngaysuco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tensuco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.masuco = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maphantich = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.duyet = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.txtdenngay = New LrSystemCore.uc_NgayGio()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txttungay = New LrSystemCore.uc_NgayGio()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboPhanTich = New System.Windows.Forms.ComboBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.tabChuyenVien = New System.Windows.Forms.TabPage()
        Me.txtnnnkhac = New System.Windows.Forms.TextBox()
        Me.txtptkhac = New System.Windows.Forms.TextBox()
        Me.Label36 = New System.Windows.Forms.Label()
        Me.txtngayphantich = New LrSystemCore.uc_NgayGio()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.txtDeXuat = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.txtKhacNorbera = New LrSystemCore.uc_NhapNhieuDong()
        Me.dtgNNNBenNgoai = New LrSystemCore.MultiSelect()
        Me.dtgNNNToChuc = New LrSystemCore.MultiSelect()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.dtgNNNMoiTruong = New LrSystemCore.MultiSelect()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.dtgNNNNguoiBenh = New LrSystemCore.MultiSelect()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.dtgNNNNhanVien = New LrSystemCore.MultiSelect()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtYLenh = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.dtgTaiLieu = New LrSystemCore.MultiSelect()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.dtgNguonLuc = New LrSystemCore.MultiSelect()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.dtgHaTang = New LrSystemCore.MultiSelect()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.dtgTaiNan = New LrSystemCore.MultiSelect()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.dtgHanhVi = New LrSystemCore.MultiSelect()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.dtgThietBiYTe = New LrSystemCore.MultiSelect()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.dtgMau = New LrSystemCore.MultiSelect()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.dtgThuoc = New LrSystemCore.MultiSelect()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.dtgNhiemKhuan = New LrSystemCore.MultiSelect()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.cbodonnguyen = New LrSystemCore.ExTextComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.dtgKyThuat = New LrSystemCore.MultiSelect()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txthoten = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtmakcb = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.cbodmphong = New LrSystemCore.ExTextComboBox()
        Me.lblThongBao = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtmasuco = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txttensuco = New System.Windows.Forms.TextBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtvitri = New System.Windows.Forms.TextBox()
        Me.txtmota = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtngaysuco = New LrSystemCore.uc_NgayGio()
        Me.tabLanhDao = New System.Windows.Forms.TabPage()
        Me.cbotttochuc = New LrSystemCore.ExTextComboBox()
        Me.Label45 = New System.Windows.Forms.Label()
        Me.cbott_NC3 = New LrSystemCore.ExTextComboBox()
        Me.cbott_NC2 = New LrSystemCore.ExTextComboBox()
        Me.cbott_NC1 = New LrSystemCore.ExTextComboBox()
        Me.Label44 = New System.Windows.Forms.Label()
        Me.Label43 = New System.Windows.Forms.Label()
        Me.Label42 = New System.Windows.Forms.Label()
        Me.Label41 = New System.Windows.Forms.Label()
        Me.chktt_NC0 = New System.Windows.Forms.CheckBox()
        Me.Label40 = New System.Windows.Forms.Label()
        Me.txtkhuyencao = New System.Windows.Forms.TextBox()
        Me.cbophuhop = New LrSystemCore.ExTextComboBox()
        Me.Label39 = New System.Windows.Forms.Label()
        Me.cbocgthaoluan = New LrSystemCore.ExTextComboBox()
        Me.Label38 = New System.Windows.Forms.Label()
        Me.Label37 = New System.Windows.Forms.Label()
        Me.txtchuyengiadanhgia = New LrSystemCore.uc_NhapNhieuDong()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cbomaphongnoi = New LrSystemCore.LrTextBox()
        Me.Panel2.SuspendLayout()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dtgDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tabChuyenVien.SuspendLayout()
        Me.tabLanhDao.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnDuyet)
        Me.Panel2.Controls.Add(Me.btnInPhieu)
        Me.Panel2.Controls.Add(Me.btnLuu)
        Me.Panel2.Controls.Add(Me.btnXoa)
        Me.Panel2.Controls.Add(Me.btnSua)
        Me.Panel2.Controls.Add(Me.btnThoat)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 524)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1360, 37)
        Me.Panel2.TabIndex = 2
        '
        'btnDuyet
        '
        Me.btnDuyet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDuyet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDuyet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyet.Image = Global.My.Resources.Resources.Check
        Me.btnDuyet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyet.Location = New System.Drawing.Point(869, 4)
        Me.btnDuyet.MaximumSize = New System.Drawing.Size(90, 30)
        Me.btnDuyet.MinimumSize = New System.Drawing.Size(90, 30)
        Me.btnDuyet.Name = "btnDuyet"
        Me.btnDuyet.Size = New System.Drawing.Size(90, 30)
        Me.btnDuyet.TabIndex = 12
        Me.btnDuyet.Text = "Duyệt"
        Me.btnDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDuyet.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
        Me.btnInPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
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
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 0
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'FlowPanelCheck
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
        'FlowPanelSettings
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
        Me.btnInPhieu.KeyMauIn = "InDSSCMoi2"
        Me.btnInPhieu.KeyMIni = "BtnInDSSCMoi2"
        '
        'lblLeGiay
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
        'lblLichSu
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
        'lblThietLap
        '
        Me.btnInPhieu.LinkThietLap.AutoSize = True
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = True
        Me.btnInPhieu.LinkThietLap.Text = "TL"
        Me.btnInPhieu.Location = New System.Drawing.Point(1152, 4)
        Me.btnInPhieu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnInPhieu.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.Name = "btnInPhieu"
        Me.btnInPhieu.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'PnlFooter
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.btnInPhieu.PanelFooter.TabIndex = 0
        '
        'PnlHeader
        '
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(375, 28)
        Me.btnInPhieu.PanelHeader.TabIndex = 0
        '
        'PnlLeft
        '
        Me.btnInPhieu.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieu.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelLeft.TabIndex = 0
        '
        'PnlOptions
        '
        Me.btnInPhieu.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieu.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieu.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'PnlRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupAutoHide = LrSystemCore.PopupAutoHides.None
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Left
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 10
        Me.btnInPhieu.Text = "      &In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInPhieu.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(1026, 4)
        Me.btnLuu.MaximumSize = New System.Drawing.Size(62, 30)
        Me.btnLuu.MinimumSize = New System.Drawing.Size(62, 30)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(62, 30)
        Me.btnLuu.TabIndex = 8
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
        Me.btnXoa.Location = New System.Drawing.Point(1089, 4)
        Me.btnXoa.MaximumSize = New System.Drawing.Size(62, 30)
        Me.btnXoa.MinimumSize = New System.Drawing.Size(62, 30)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(62, 30)
        Me.btnXoa.TabIndex = 9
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
        Me.btnSua.Location = New System.Drawing.Point(960, 4)
        Me.btnSua.MaximumSize = New System.Drawing.Size(65, 30)
        Me.btnSua.MinimumSize = New System.Drawing.Size(65, 30)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(65, 30)
        Me.btnSua.TabIndex = 7
        Me.btnSua.Text = "Sửa"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1258, 4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(99, 30)
        Me.btnThoat.TabIndex = 11
        Me.btnThoat.Text = "  Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'Timer1
        '
        Me.Timer1.Enabled = True
        Me.Timer1.Interval = 500
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label46)
        Me.Panel1.Controls.Add(Me.Label47)
        Me.Panel1.Controls.Add(Me.txtLocDonEvrofen)
        Me.Panel1.Controls.Add(Me.txtLocKhoaPhong)
        Me.Panel1.Controls.Add(Me.btnNap)
        Me.Panel1.Controls.Add(Me.dtgDS)
        Me.Panel1.Controls.Add(Me.txtdenngay)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txttungay)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboPhanTich)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(344, 524)
        Me.Panel1.TabIndex = 13
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(199, 36)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(12, 16)
        Me.Label3.TabIndex = 572
        Me.Label3.Text = "-"
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label46.Location = New System.Drawing.Point(3, 87)
        Me.Label46.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(67, 16)
        Me.Label46.TabIndex = 571
        Me.Label46.Text = "Đ.nguyên:"
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label47.Location = New System.Drawing.Point(3, 61)
        Me.Label47.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(60, 16)
        Me.Label47.TabIndex = 570
        Me.Label47.Text = "K.phòng:"
        '
        'txtLocDonEvrofen
        '
        Me.txtLocDonEvrofen.DisplayMember = "tendonnguyen"
        Me.txtLocDonEvrofen.Image = CType(resources.GetObject("txtLocDonEvrofen.Image"), System.Drawing.Image)
        Me.txtLocDonEvrofen.Location = New System.Drawing.Point(70, 84)
        Me.txtLocDonEvrofen.Name = "txtLocDonEvrofen"
        Me.txtLocDonEvrofen.Size = New System.Drawing.Size(268, 22)
        Me.txtLocDonEvrofen.TabIndex = 569
        Me.txtLocDonEvrofen.ValueMember = "madonnguyen"
        '
        'txtLocKhoaPhong
        '
        Me.txtLocKhoaPhong.DisplayMember = "tenkk"
        Me.txtLocKhoaPhong.Image = CType(resources.GetObject("txtLocKhoaPhong.Image"), System.Drawing.Image)
        Me.txtLocKhoaPhong.Location = New System.Drawing.Point(70, 58)
        Me.txtLocKhoaPhong.Name = "txtLocKhoaPhong"
        Me.txtLocKhoaPhong.Size = New System.Drawing.Size(268, 22)
        Me.txtLocKhoaPhong.TabIndex = 568
        Me.txtLocKhoaPhong.ValueMember = "makk"
        '
        'btnNap
        '
        Me.btnNap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNap.Image = Global.My.Resources.Resources.Refresh
        Me.btnNap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNap.Location = New System.Drawing.Point(278, 110)
        Me.btnNap.MaximumSize = New System.Drawing.Size(61, 30)
        Me.btnNap.MinimumSize = New System.Drawing.Size(61, 30)
        Me.btnNap.Name = "btnNap"
        Me.btnNap.Size = New System.Drawing.Size(61, 30)
        Me.btnNap.TabIndex = 3
        Me.btnNap.Text = "Nạp"
        Me.btnNap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNap.UseVisualStyleBackColor = True
        '
        'dtgDS
        '
        Me.dtgDS.AllowUserToAddRows = False
        Me.dtgDS.AllowUserToDeleteRows = False
        Me.dtgDS.AllowUserToResizeColumns = False
        Me.dtgDS.AllowUserToResizeRows = False
        Me.dtgDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDS.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sosuco, Me.hoten, Me.ngaysuco, Me.tensuco, Me.masuco, Me.maphantich, Me.duyet})
        Me.dtgDS.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.dtgDS.Location = New System.Drawing.Point(0, 146)
        Me.dtgDS.Name = "dtgDS"
        Me.dtgDS.ReadOnly = True
        Me.dtgDS.RowHeadersVisible = False
        Me.dtgDS.Size = New System.Drawing.Size(344, 378)
        Me.dtgDS.TabIndex = 4
        '
        'sosuco
        '
        Me.sosuco.DataPropertyName = "sosuco"
        Me.sosuco.HeaderText = "Mã SC"
        Me.sosuco.Name = "sosuco"
        Me.sosuco.ReadOnly = True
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
        'ngaysuco
        '
        Me.ngaysuco.DataPropertyName = "ngaysuco"
        DataGridViewCellStyle20.Format = "dd/MM/yyyy HH:mm"
        Me.ngaysuco.DefaultCellStyle = DataGridViewCellStyle20
        Me.ngaysuco.FillWeight = 120.0!
        Me.ngaysuco.HeaderText = "Ngày SC"
        Me.ngaysuco.Name = "ngaysuco"
        Me.ngaysuco.ReadOnly = True
        Me.ngaysuco.Width = 120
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
        'masuco
        '
        Me.masuco.DataPropertyName = "masuco"
        Me.masuco.HeaderText = "masuco"
        Me.masuco.Name = "masuco"
        Me.masuco.ReadOnly = True
        Me.masuco.Visible = False
        '
        'maphantich
        '
        Me.maphantich.DataPropertyName = "maphantich"
        Me.maphantich.HeaderText = "maphantich"
        Me.maphantich.Name = "maphantich"
        Me.maphantich.ReadOnly = True
        Me.maphantich.Visible = False
        '
        'duyet
        '
        Me.duyet.DataPropertyName = "duyet"
        Me.duyet.HeaderText = "duyet"
        Me.duyet.Name = "duyet"
        Me.duyet.ReadOnly = True
        Me.duyet.Visible = False
        '
        'txtdenngay
        '
        Me.txtdenngay.BackColor = System.Drawing.SystemColors.Window
        Me.txtdenngay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtdenngay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdenngay.Location = New System.Drawing.Point(228, 33)
        Me.txtdenngay.LrHienChon = False
        Me.txtdenngay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtdenngay.Name = "txtdenngay"
        Me.txtdenngay.Size = New System.Drawing.Size(110, 22)
        Me.txtdenngay.TabIndex = 2
        Me.txtdenngay.Value = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(4, 36)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 16)
        Me.Label2.TabIndex = 508
        Me.Label2.Text = "Từ ngày"
        '
        'txttungay
        '
        Me.txttungay.BackColor = System.Drawing.SystemColors.Window
        Me.txttungay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txttungay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttungay.Location = New System.Drawing.Point(70, 33)
        Me.txttungay.LrHienChon = False
        Me.txttungay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txttungay.Name = "txttungay"
        Me.txttungay.Size = New System.Drawing.Size(110, 22)
        Me.txttungay.TabIndex = 1
        Me.txttungay.Value = New Date(CType(0, Long))
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 10)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(62, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Phân tích"
        '
        'cboPhanTich
        '
        Me.cboPhanTich.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPhanTich.FormattingEnabled = True
        Me.cboPhanTich.Items.AddRange(New Object() {"Chưa phân tích", "Đã phân tích"})
        Me.cboPhanTich.Location = New System.Drawing.Point(70, 6)
        Me.cboPhanTich.Name = "cboPhanTich"
        Me.cboPhanTich.Size = New System.Drawing.Size(268, 24)
        Me.cboPhanTich.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.TabControl1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(344, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1016, 524)
        Me.Panel3.TabIndex = 14
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.tabChuyenVien)
        Me.TabControl1.Controls.Add(Me.tabLanhDao)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 0)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1014, 522)
        Me.TabControl1.TabIndex = 564
        '
        'tabChuyenVien
        '
        Me.tabChuyenVien.Controls.Add(Me.cbomaphongnoi)
        Me.tabChuyenVien.Controls.Add(Me.txtnnnkhac)
        Me.tabChuyenVien.Controls.Add(Me.txtptkhac)
        Me.tabChuyenVien.Controls.Add(Me.Label36)
        Me.tabChuyenVien.Controls.Add(Me.txtngayphantich)
        Me.tabChuyenVien.Controls.Add(Me.Label35)
        Me.tabChuyenVien.Controls.Add(Me.txtDeXuat)
        Me.tabChuyenVien.Controls.Add(Me.Label34)
        Me.tabChuyenVien.Controls.Add(Me.txtKhacNorbera)
        Me.tabChuyenVien.Controls.Add(Me.dtgNNNBenNgoai)
        Me.tabChuyenVien.Controls.Add(Me.dtgNNNToChuc)
        Me.tabChuyenVien.Controls.Add(Me.Label33)
        Me.tabChuyenVien.Controls.Add(Me.Label32)
        Me.tabChuyenVien.Controls.Add(Me.Label31)
        Me.tabChuyenVien.Controls.Add(Me.dtgNNNMoiTruong)
        Me.tabChuyenVien.Controls.Add(Me.Label29)
        Me.tabChuyenVien.Controls.Add(Me.dtgNNNNguoiBenh)
        Me.tabChuyenVien.Controls.Add(Me.Label28)
        Me.tabChuyenVien.Controls.Add(Me.dtgNNNNhanVien)
        Me.tabChuyenVien.Controls.Add(Me.Label27)
        Me.tabChuyenVien.Controls.Add(Me.Label26)
        Me.tabChuyenVien.Controls.Add(Me.txtYLenh)
        Me.tabChuyenVien.Controls.Add(Me.Label25)
        Me.tabChuyenVien.Controls.Add(Me.dtgTaiLieu)
        Me.tabChuyenVien.Controls.Add(Me.Label24)
        Me.tabChuyenVien.Controls.Add(Me.dtgNguonLuc)
        Me.tabChuyenVien.Controls.Add(Me.Label23)
        Me.tabChuyenVien.Controls.Add(Me.dtgHaTang)
        Me.tabChuyenVien.Controls.Add(Me.Label22)
        Me.tabChuyenVien.Controls.Add(Me.dtgTaiNan)
        Me.tabChuyenVien.Controls.Add(Me.Label19)
        Me.tabChuyenVien.Controls.Add(Me.dtgHanhVi)
        Me.tabChuyenVien.Controls.Add(Me.Label18)
        Me.tabChuyenVien.Controls.Add(Me.dtgThietBiYTe)
        Me.tabChuyenVien.Controls.Add(Me.Label15)
        Me.tabChuyenVien.Controls.Add(Me.dtgMau)
        Me.tabChuyenVien.Controls.Add(Me.Label12)
        Me.tabChuyenVien.Controls.Add(Me.dtgThuoc)
        Me.tabChuyenVien.Controls.Add(Me.Label9)
        Me.tabChuyenVien.Controls.Add(Me.dtgNhiemKhuan)
        Me.tabChuyenVien.Controls.Add(Me.Label7)
        Me.tabChuyenVien.Controls.Add(Me.Label11)
        Me.tabChuyenVien.Controls.Add(Me.cbodonnguyen)
        Me.tabChuyenVien.Controls.Add(Me.Label14)
        Me.tabChuyenVien.Controls.Add(Me.Label6)
        Me.tabChuyenVien.Controls.Add(Me.dtgKyThuat)
        Me.tabChuyenVien.Controls.Add(Me.Label30)
        Me.tabChuyenVien.Controls.Add(Me.Label20)
        Me.tabChuyenVien.Controls.Add(Me.txthoten)
        Me.tabChuyenVien.Controls.Add(Me.Label8)
        Me.tabChuyenVien.Controls.Add(Me.txtmakcb)
        Me.tabChuyenVien.Controls.Add(Me.Label13)
        Me.tabChuyenVien.Controls.Add(Me.cbodmphong)
        Me.tabChuyenVien.Controls.Add(Me.lblThongBao)
        Me.tabChuyenVien.Controls.Add(Me.Label4)
        Me.tabChuyenVien.Controls.Add(Me.txtmasuco)
        Me.tabChuyenVien.Controls.Add(Me.Label10)
        Me.tabChuyenVien.Controls.Add(Me.Label5)
        Me.tabChuyenVien.Controls.Add(Me.txttensuco)
        Me.tabChuyenVien.Controls.Add(Me.Label16)
        Me.tabChuyenVien.Controls.Add(Me.Label21)
        Me.tabChuyenVien.Controls.Add(Me.txtvitri)
        Me.tabChuyenVien.Controls.Add(Me.txtmota)
        Me.tabChuyenVien.Controls.Add(Me.Label17)
        Me.tabChuyenVien.Controls.Add(Me.txtngaysuco)
        Me.tabChuyenVien.Location = New System.Drawing.Point(4, 25)
        Me.tabChuyenVien.Name = "tabChuyenVien"
        Me.tabChuyenVien.Padding = New System.Windows.Forms.Padding(3)
        Me.tabChuyenVien.Size = New System.Drawing.Size(1006, 493)
        Me.tabChuyenVien.TabIndex = 0
        Me.tabChuyenVien.Text = "Chuyên viên"
        Me.tabChuyenVien.UseVisualStyleBackColor = True
        '
        'txtnnnkhac
        '
        Me.txtnnnkhac.AccessibleDescription = "HỌ TÊN"
        Me.txtnnnkhac.AccessibleName = "0.1.1"
        Me.txtnnnkhac.BackColor = System.Drawing.Color.White
        Me.txtnnnkhac.Location = New System.Drawing.Point(657, 359)
        Me.txtnnnkhac.Name = "txtnnnkhac"
        Me.txtnnnkhac.ReadOnly = True
        Me.txtnnnkhac.Size = New System.Drawing.Size(339, 22)
        Me.txtnnnkhac.TabIndex = 28
        '
        'txtptkhac
        '
        Me.txtptkhac.AccessibleDescription = "HỌ TÊN"
        Me.txtptkhac.AccessibleName = "0.1.1"
        Me.txtptkhac.BackColor = System.Drawing.Color.White
        Me.txtptkhac.Location = New System.Drawing.Point(204, 442)
        Me.txtptkhac.Name = "txtptkhac"
        Me.txtptkhac.ReadOnly = True
        Me.txtptkhac.Size = New System.Drawing.Size(304, 22)
        Me.txtptkhac.TabIndex = 21
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label36.Location = New System.Drawing.Point(4, 149)
        Me.Label36.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(100, 16)
        Me.Label36.TabIndex = 580
        Me.Label36.Text = "Ngày phân tích:"
        '
        'txtngayphantich
        '
        Me.txtngayphantich.BackColor = System.Drawing.SystemColors.Window
        Me.txtngayphantich.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngayphantich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngayphantich.Location = New System.Drawing.Point(106, 146)
        Me.txtngayphantich.LrHienChon = False
        Me.txtngayphantich.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngayphantich.Name = "txtngayphantich"
        Me.txtngayphantich.Size = New System.Drawing.Size(110, 22)
        Me.txtngayphantich.TabIndex = 9
        Me.txtngayphantich.Value = New Date(CType(0, Long))
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label35.Location = New System.Drawing.Point(515, 448)
        Me.Label35.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(124, 16)
        Me.Label35.TabIndex = 578
        Me.Label35.Text = "Đề xuất khuyến cáo"
        '
        'txtDeXuat
        '
        Me.txtDeXuat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtDeXuat.BackColor = System.Drawing.SystemColors.Control
        Me.txtDeXuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtDeXuat.Location = New System.Drawing.Point(657, 435)
        Me.txtDeXuat.Margin = New System.Windows.Forms.Padding(0)
        Me.txtDeXuat.MinimumSize = New System.Drawing.Size(304, 34)
        Me.txtDeXuat.Name = "txtDeXuat"
        Me.txtDeXuat.Size = New System.Drawing.Size(339, 42)
        Me.txtDeXuat.TabIndex = 30
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label34.Location = New System.Drawing.Point(515, 401)
        Me.Label34.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(105, 16)
        Me.Label34.TabIndex = 576
        Me.Label34.Text = "Khắc phục sự cố"
        '
        'txtKhacNorbera
        '
        Me.txtKhacNorbera.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtKhacNorbera.BackColor = System.Drawing.SystemColors.Control
        Me.txtKhacNorbera.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtKhacNorbera.Location = New System.Drawing.Point(657, 387)
        Me.txtKhacNorbera.Margin = New System.Windows.Forms.Padding(0)
        Me.txtKhacNorbera.MinimumSize = New System.Drawing.Size(304, 34)
        Me.txtKhacNorbera.Name = "txtKhacNorbera"
        Me.txtKhacNorbera.Size = New System.Drawing.Size(339, 42)
        Me.txtKhacNorbera.TabIndex = 29
        '
        'dtgNNNBenNgoai
        '
        Me.dtgNNNBenNgoai.DisplayMember = "tenyeutobenngoai"
        Me.dtgNNNBenNgoai.GridSearchTargetColums = ""
        Me.dtgNNNBenNgoai.Location = New System.Drawing.Point(657, 331)
        Me.dtgNNNBenNgoai.Name = "dtgNNNBenNgoai"
        Me.dtgNNNBenNgoai.Size = New System.Drawing.Size(339, 22)
        Me.dtgNNNBenNgoai.TabIndex = 27
        Me.dtgNNNBenNgoai.Text = "Không chọn"
        Me.dtgNNNBenNgoai.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgNNNBenNgoai.ValueMember = "mayeutobenngoai"
        '
        'dtgNNNToChuc
        '
        Me.dtgNNNToChuc.DisplayMember = "tentochuc"
        Me.dtgNNNToChuc.GridSearchTargetColums = ""
        Me.dtgNNNToChuc.Location = New System.Drawing.Point(657, 303)
        Me.dtgNNNToChuc.Name = "dtgNNNToChuc"
        Me.dtgNNNToChuc.Size = New System.Drawing.Size(339, 22)
        Me.dtgNNNToChuc.TabIndex = 26
        Me.dtgNNNToChuc.Text = "Không chọn"
        Me.dtgNNNToChuc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgNNNToChuc.ValueMember = "matochuc"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label33.Location = New System.Drawing.Point(515, 362)
        Me.Label33.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(38, 16)
        Me.Label33.TabIndex = 573
        Me.Label33.Text = "Khác"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label32.Location = New System.Drawing.Point(515, 334)
        Me.Label32.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(109, 16)
        Me.Label32.TabIndex = 573
        Me.Label32.Text = "Yếu tố bên ngoài"
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label31.Location = New System.Drawing.Point(515, 306)
        Me.Label31.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(105, 16)
        Me.Label31.TabIndex = 573
        Me.Label31.Text = "Tổ chức/ dịch vụ"
        '
        'dtgNNNMoiTruong
        '
        Me.dtgNNNMoiTruong.DisplayMember = "tenmoitruong"
        Me.dtgNNNMoiTruong.GridSearchTargetColums = ""
        Me.dtgNNNMoiTruong.Location = New System.Drawing.Point(657, 276)
        Me.dtgNNNMoiTruong.Name = "dtgNNNMoiTruong"
        Me.dtgNNNMoiTruong.Size = New System.Drawing.Size(339, 22)
        Me.dtgNNNMoiTruong.TabIndex = 25
        Me.dtgNNNMoiTruong.Text = "Không chọn"
        Me.dtgNNNMoiTruong.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgNNNMoiTruong.ValueMember = "mamoitruong"
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label29.Location = New System.Drawing.Point(515, 279)
        Me.Label29.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(123, 16)
        Me.Label29.TabIndex = 573
        Me.Label29.Text = "Môi trường làm việc"
        '
        'dtgNNNNguoiBenh
        '
        Me.dtgNNNNguoiBenh.DisplayMember = "tennguoibenh"
        Me.dtgNNNNguoiBenh.GridSearchTargetColums = ""
        Me.dtgNNNNguoiBenh.Location = New System.Drawing.Point(657, 249)
        Me.dtgNNNNguoiBenh.Name = "dtgNNNNguoiBenh"
        Me.dtgNNNNguoiBenh.Size = New System.Drawing.Size(339, 22)
        Me.dtgNNNNguoiBenh.TabIndex = 24
        Me.dtgNNNNguoiBenh.Text = "Không chọn"
        Me.dtgNNNNguoiBenh.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgNNNNguoiBenh.ValueMember = "manguoibenh"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label28.Location = New System.Drawing.Point(515, 252)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(77, 16)
        Me.Label28.TabIndex = 573
        Me.Label28.Text = "Người bệnh"
        '
        'dtgNNNNhanVien
        '
        Me.dtgNNNNhanVien.DisplayMember = "tennhanvien"
        Me.dtgNNNNhanVien.GridSearchTargetColums = ""
        Me.dtgNNNNhanVien.Location = New System.Drawing.Point(657, 222)
        Me.dtgNNNNhanVien.Name = "dtgNNNNhanVien"
        Me.dtgNNNNhanVien.Size = New System.Drawing.Size(339, 22)
        Me.dtgNNNNhanVien.TabIndex = 23
        Me.dtgNNNNhanVien.Text = "Không chọn"
        Me.dtgNNNNhanVien.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgNNNNhanVien.ValueMember = "manhanvien"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label27.Location = New System.Drawing.Point(515, 225)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(68, 16)
        Me.Label27.TabIndex = 573
        Me.Label27.Text = "Nhân viên"
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label26.Location = New System.Drawing.Point(515, 194)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(48, 16)
        Me.Label26.TabIndex = 572
        Me.Label26.Text = "Y lệnh:"
        '
        'txtYLenh
        '
        Me.txtYLenh.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtYLenh.BackColor = System.Drawing.SystemColors.Control
        Me.txtYLenh.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtYLenh.Location = New System.Drawing.Point(657, 180)
        Me.txtYLenh.Margin = New System.Windows.Forms.Padding(0)
        Me.txtYLenh.MinimumSize = New System.Drawing.Size(304, 34)
        Me.txtYLenh.Name = "txtYLenh"
        Me.txtYLenh.Size = New System.Drawing.Size(339, 37)
        Me.txtYLenh.TabIndex = 22
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label25.Location = New System.Drawing.Point(4, 445)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(38, 16)
        Me.Label25.TabIndex = 569
        Me.Label25.Text = "Khác"
        '
        'dtgTaiLieu
        '
        Me.dtgTaiLieu.DisplayMember = "tentailieu"
        Me.dtgTaiLieu.GridSearchTargetColums = ""
        Me.dtgTaiLieu.Location = New System.Drawing.Point(204, 416)
        Me.dtgTaiLieu.Name = "dtgTaiLieu"
        Me.dtgTaiLieu.Size = New System.Drawing.Size(304, 22)
        Me.dtgTaiLieu.TabIndex = 20
        Me.dtgTaiLieu.Text = "Không chọn"
        Me.dtgTaiLieu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgTaiLieu.ValueMember = "matailieu"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label24.Location = New System.Drawing.Point(4, 419)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(197, 16)
        Me.Label24.TabIndex = 569
        Me.Label24.Text = "Hồ sơ, tài liệu, thủ tục hành chính"
        '
        'dtgNguonLuc
        '
        Me.dtgNguonLuc.DisplayMember = "tennguonluc"
        Me.dtgNguonLuc.GridSearchTargetColums = ""
        Me.dtgNguonLuc.Location = New System.Drawing.Point(204, 390)
        Me.dtgNguonLuc.Name = "dtgNguonLuc"
        Me.dtgNguonLuc.Size = New System.Drawing.Size(304, 22)
        Me.dtgNguonLuc.TabIndex = 19
        Me.dtgNguonLuc.Text = "Không chọn"
        Me.dtgNguonLuc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgNguonLuc.ValueMember = "manguonluc"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label23.Location = New System.Drawing.Point(4, 393)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(161, 16)
        Me.Label23.TabIndex = 569
        Me.Label23.Text = "Quản lý nguồn lực, tổ chức"
        '
        'dtgHaTang
        '
        Me.dtgHaTang.DisplayMember = "tenhatang"
        Me.dtgHaTang.GridSearchTargetColums = ""
        Me.dtgHaTang.Location = New System.Drawing.Point(204, 364)
        Me.dtgHaTang.Name = "dtgHaTang"
        Me.dtgHaTang.Size = New System.Drawing.Size(304, 22)
        Me.dtgHaTang.TabIndex = 18
        Me.dtgHaTang.Text = "Không chọn"
        Me.dtgHaTang.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgHaTang.ValueMember = "mahatang"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label22.Location = New System.Drawing.Point(4, 366)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(91, 16)
        Me.Label22.TabIndex = 569
        Me.Label22.Text = "Hạ tầng cơ sở"
        '
        'dtgTaiNan
        '
        Me.dtgTaiNan.DisplayMember = "tentainan"
        Me.dtgTaiNan.GridSearchTargetColums = ""
        Me.dtgTaiNan.Location = New System.Drawing.Point(204, 339)
        Me.dtgTaiNan.Name = "dtgTaiNan"
        Me.dtgTaiNan.Size = New System.Drawing.Size(304, 22)
        Me.dtgTaiNan.TabIndex = 17
        Me.dtgTaiNan.Text = "Không chọn"
        Me.dtgTaiNan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgTaiNan.ValueMember = "matainan"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label19.Location = New System.Drawing.Point(4, 342)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(165, 16)
        Me.Label19.TabIndex = 569
        Me.Label19.Text = "Tai nạn đối với người bệnh"
        '
        'dtgHanhVi
        '
        Me.dtgHanhVi.DisplayMember = "tenhanhvi"
        Me.dtgHanhVi.GridSearchTargetColums = ""
        Me.dtgHanhVi.Location = New System.Drawing.Point(204, 313)
        Me.dtgHanhVi.Name = "dtgHanhVi"
        Me.dtgHanhVi.Size = New System.Drawing.Size(304, 22)
        Me.dtgHanhVi.TabIndex = 16
        Me.dtgHanhVi.Text = "Không chọn"
        Me.dtgHanhVi.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgHanhVi.ValueMember = "mahanhvi"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label18.Location = New System.Drawing.Point(4, 316)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(53, 16)
        Me.Label18.TabIndex = 569
        Me.Label18.Text = "Hành vi"
        '
        'dtgThietBiYTe
        '
        Me.dtgThietBiYTe.DisplayMember = "tenthietbiyte"
        Me.dtgThietBiYTe.GridSearchTargetColums = ""
        Me.dtgThietBiYTe.Location = New System.Drawing.Point(204, 287)
        Me.dtgThietBiYTe.Name = "dtgThietBiYTe"
        Me.dtgThietBiYTe.Size = New System.Drawing.Size(304, 22)
        Me.dtgThietBiYTe.TabIndex = 15
        Me.dtgThietBiYTe.Text = "Không chọn"
        Me.dtgThietBiYTe.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgThietBiYTe.ValueMember = "mathietbiyte"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label15.Location = New System.Drawing.Point(4, 290)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 16)
        Me.Label15.TabIndex = 569
        Me.Label15.Text = "Thiết bị y tế"
        '
        'dtgMau
        '
        Me.dtgMau.DisplayMember = "tenmau"
        Me.dtgMau.GridSearchTargetColums = ""
        Me.dtgMau.Location = New System.Drawing.Point(204, 261)
        Me.dtgMau.Name = "dtgMau"
        Me.dtgMau.Size = New System.Drawing.Size(304, 22)
        Me.dtgMau.TabIndex = 14
        Me.dtgMau.Text = "Không chọn"
        Me.dtgMau.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgMau.ValueMember = "mamau"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label12.Location = New System.Drawing.Point(4, 264)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(168, 16)
        Me.Label12.TabIndex = 569
        Me.Label12.Text = "Máu và các chế phẩm máu"
        '
        'dtgThuoc
        '
        Me.dtgThuoc.DisplayMember = "tenthuoc"
        Me.dtgThuoc.GridSearchTargetColums = ""
        Me.dtgThuoc.Location = New System.Drawing.Point(204, 234)
        Me.dtgThuoc.Name = "dtgThuoc"
        Me.dtgThuoc.Size = New System.Drawing.Size(304, 22)
        Me.dtgThuoc.TabIndex = 13
        Me.dtgThuoc.Text = "Không chọn"
        Me.dtgThuoc.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgThuoc.ValueMember = "mathuoc"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(4, 237)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(131, 16)
        Me.Label9.TabIndex = 569
        Me.Label9.Text = "Thuốc và dịch truyền"
        '
        'dtgNhiemKhuan
        '
        Me.dtgNhiemKhuan.DisplayMember = "tennhiemkhuan"
        Me.dtgNhiemKhuan.GridSearchTargetColums = ""
        Me.dtgNhiemKhuan.Location = New System.Drawing.Point(204, 207)
        Me.dtgNhiemKhuan.Name = "dtgNhiemKhuan"
        Me.dtgNhiemKhuan.Size = New System.Drawing.Size(304, 22)
        Me.dtgNhiemKhuan.TabIndex = 12
        Me.dtgNhiemKhuan.Text = "Không chọn"
        Me.dtgNhiemKhuan.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgNhiemKhuan.ValueMember = "manhiemkhuan"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(4, 215)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(147, 16)
        Me.Label7.TabIndex = 569
        Me.Label7.Text = "Nhiễm khuẩn bệnh viện"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label11.Location = New System.Drawing.Point(17, 197)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(131, 16)
        Me.Label11.TabIndex = 568
        Me.Label11.Text = "thủ thuật chuyên môn"
        '
        'cbodonnguyen
        '
        Me.cbodonnguyen.DisplayMember = "tendonnguyen"
        Me.cbodonnguyen.Image = CType(resources.GetObject("cbodonnguyen.Image"), System.Drawing.Image)
        Me.cbodonnguyen.Location = New System.Drawing.Point(506, 55)
        Me.cbodonnguyen.Name = "cbodonnguyen"
        Me.cbodonnguyen.Size = New System.Drawing.Size(490, 22)
        Me.cbodonnguyen.TabIndex = 6
        Me.cbodonnguyen.ValueMember = "madonnguyen"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label14.Location = New System.Drawing.Point(423, 58)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(82, 16)
        Me.Label14.TabIndex = 567
        Me.Label14.Text = "Đơn nguyên:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(4, 115)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(124, 16)
        Me.Label6.TabIndex = 565
        Me.Label6.Text = "PHÂN TÍCH SỰ CỐ"
        '
        'dtgKyThuat
        '
        Me.dtgKyThuat.DisplayMember = "tenkythuat"
        Me.dtgKyThuat.GridSearchTargetColums = ""
        Me.dtgKyThuat.Location = New System.Drawing.Point(204, 180)
        Me.dtgKyThuat.Name = "dtgKyThuat"
        Me.dtgKyThuat.Size = New System.Drawing.Size(304, 22)
        Me.dtgKyThuat.TabIndex = 11
        Me.dtgKyThuat.Text = "Không chọn"
        Me.dtgKyThuat.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.dtgKyThuat.ValueMember = "makythuat"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label30.Location = New System.Drawing.Point(4, 10)
        Me.Label30.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(65, 16)
        Me.Label30.TabIndex = 551
        Me.Label30.Text = "Mã sự cố:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label20.Location = New System.Drawing.Point(621, 34)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 16)
        Me.Label20.TabIndex = 51
        Me.Label20.Text = "Họ và tên:"
        '
        'txthoten
        '
        Me.txthoten.AccessibleDescription = "HỌ TÊN"
        Me.txthoten.AccessibleName = "0.1.1"
        Me.txthoten.BackColor = System.Drawing.Color.White
        Me.txthoten.Location = New System.Drawing.Point(706, 31)
        Me.txthoten.Name = "txthoten"
        Me.txthoten.ReadOnly = True
        Me.txthoten.Size = New System.Drawing.Size(290, 22)
        Me.txthoten.TabIndex = 4
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(422, 34)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(59, 16)
        Me.Label8.TabIndex = 49
        Me.Label8.Text = "Mã KCB:"
        '
        'txtmakcb
        '
        Me.txtmakcb.BackColor = System.Drawing.Color.White
        Me.txtmakcb.ForeColor = System.Drawing.Color.Blue
        Me.txtmakcb.Location = New System.Drawing.Point(506, 31)
        Me.txtmakcb.Name = "txtmakcb"
        Me.txtmakcb.ReadOnly = True
        Me.txtmakcb.Size = New System.Drawing.Size(109, 22)
        Me.txtmakcb.TabIndex = 2
        Me.txtmakcb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label13.Location = New System.Drawing.Point(4, 58)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(84, 16)
        Me.Label13.TabIndex = 516
        Me.Label13.Text = "Khoa/phòng:"
        '
        'cbodmphong
        '
        Me.cbodmphong.DisplayMember = "tenphong"
        Me.cbodmphong.Image = CType(resources.GetObject("cbodmphong.Image"), System.Drawing.Image)
        Me.cbodmphong.Location = New System.Drawing.Point(106, 55)
        Me.cbodmphong.Name = "cbodmphong"
        Me.cbodmphong.Size = New System.Drawing.Size(314, 22)
        Me.cbodmphong.TabIndex = 5
        Me.cbodmphong.ValueMember = "maphong"
        '
        'lblThongBao
        '
        Me.lblThongBao.AutoSize = True
        Me.lblThongBao.ForeColor = System.Drawing.Color.Red
        Me.lblThongBao.Location = New System.Drawing.Point(916, 7)
        Me.lblThongBao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblThongBao.Name = "lblThongBao"
        Me.lblThongBao.Size = New System.Drawing.Size(68, 16)
        Me.lblThongBao.TabIndex = 563
        Me.lblThongBao.Text = "Thêm mới"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(4, 179)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(172, 16)
        Me.Label4.TabIndex = 535
        Me.Label4.Text = "Thực hiện quy trình kỹ thuật, "
        '
        'txtmasuco
        '
        Me.txtmasuco.BackColor = System.Drawing.Color.White
        Me.txtmasuco.ForeColor = System.Drawing.Color.Blue
        Me.txtmasuco.Location = New System.Drawing.Point(106, 7)
        Me.txtmasuco.Name = "txtmasuco"
        Me.txtmasuco.ReadOnly = True
        Me.txtmasuco.Size = New System.Drawing.Size(110, 22)
        Me.txtmasuco.TabIndex = 0
        Me.txtmasuco.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label10.Location = New System.Drawing.Point(4, 34)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(70, 16)
        Me.Label10.TabIndex = 57
        Me.Label10.Text = "Tên sự cố:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(220, 10)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(79, 16)
        Me.Label5.TabIndex = 55
        Me.Label5.Text = "Ngày sự cố:"
        '
        'txttensuco
        '
        Me.txttensuco.AccessibleDescription = "HỌ TÊN"
        Me.txttensuco.AccessibleName = "0.1.1"
        Me.txttensuco.BackColor = System.Drawing.Color.White
        Me.txttensuco.Location = New System.Drawing.Point(106, 31)
        Me.txttensuco.Name = "txttensuco"
        Me.txttensuco.Size = New System.Drawing.Size(314, 22)
        Me.txttensuco.TabIndex = 3
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label16.Location = New System.Drawing.Point(424, 82)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(74, 16)
        Me.Label16.TabIndex = 522
        Me.Label16.Text = "Vị trí cụ thể:"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label21.Location = New System.Drawing.Point(223, 149)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(44, 16)
        Me.Label21.TabIndex = 529
        Me.Label21.Text = "Mô tả:"
        '
        'txtvitri
        '
        Me.txtvitri.AccessibleDescription = "HỌ TÊN"
        Me.txtvitri.AccessibleName = "0.1.1"
        Me.txtvitri.BackColor = System.Drawing.Color.White
        Me.txtvitri.Location = New System.Drawing.Point(506, 79)
        Me.txtvitri.Name = "txtvitri"
        Me.txtvitri.Size = New System.Drawing.Size(490, 22)
        Me.txtvitri.TabIndex = 8
        '
        'txtmota
        '
        Me.txtmota.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtmota.BackColor = System.Drawing.SystemColors.Control
        Me.txtmota.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtmota.Location = New System.Drawing.Point(271, 140)
        Me.txtmota.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmota.MinimumSize = New System.Drawing.Size(304, 34)
        Me.txtmota.Name = "txtmota"
        Me.txtmota.Size = New System.Drawing.Size(725, 34)
        Me.txtmota.TabIndex = 10
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label17.Location = New System.Drawing.Point(4, 82)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(105, 16)
        Me.Label17.TabIndex = 524
        Me.Label17.Text = "Khoa/phòng SC:"
        '
        'txtngaysuco
        '
        Me.txtngaysuco.BackColor = System.Drawing.SystemColors.Window
        Me.txtngaysuco.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngaysuco.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngaysuco.Location = New System.Drawing.Point(311, 7)
        Me.txtngaysuco.LrHienChon = False
        Me.txtngaysuco.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngaysuco.Name = "txtngaysuco"
        Me.txtngaysuco.Size = New System.Drawing.Size(110, 22)
        Me.txtngaysuco.TabIndex = 1
        Me.txtngaysuco.Value = New Date(CType(0, Long))
        '
        'tabLanhDao
        '
        Me.tabLanhDao.Controls.Add(Me.cbotttochuc)
        Me.tabLanhDao.Controls.Add(Me.Label45)
        Me.tabLanhDao.Controls.Add(Me.cbott_NC3)
        Me.tabLanhDao.Controls.Add(Me.cbott_NC2)
        Me.tabLanhDao.Controls.Add(Me.cbott_NC1)
        Me.tabLanhDao.Controls.Add(Me.Label44)
        Me.tabLanhDao.Controls.Add(Me.Label43)
        Me.tabLanhDao.Controls.Add(Me.Label42)
        Me.tabLanhDao.Controls.Add(Me.Label41)
        Me.tabLanhDao.Controls.Add(Me.chktt_NC0)
        Me.tabLanhDao.Controls.Add(Me.Label40)
        Me.tabLanhDao.Controls.Add(Me.txtkhuyencao)
        Me.tabLanhDao.Controls.Add(Me.cbophuhop)
        Me.tabLanhDao.Controls.Add(Me.Label39)
        Me.tabLanhDao.Controls.Add(Me.cbocgthaoluan)
        Me.tabLanhDao.Controls.Add(Me.Label38)
        Me.tabLanhDao.Controls.Add(Me.Label37)
        Me.tabLanhDao.Controls.Add(Me.txtchuyengiadanhgia)
        Me.tabLanhDao.Location = New System.Drawing.Point(4, 22)
        Me.tabLanhDao.Name = "tabLanhDao"
        Me.tabLanhDao.Padding = New System.Windows.Forms.Padding(3)
        Me.tabLanhDao.Size = New System.Drawing.Size(1006, 496)
        Me.tabLanhDao.TabIndex = 1
        Me.tabLanhDao.Text = "Lãnh đạo"
        Me.tabLanhDao.UseVisualStyleBackColor = True
        '
        'cbotttochuc
        '
        Me.cbotttochuc.Image = CType(resources.GetObject("cbotttochuc.Image"), System.Drawing.Image)
        Me.cbotttochuc.Items.AddRange(New Object() {"□ Tổn hại tài sản", "□ Tăng nguồn lực phục vụ cho người bệnh", "□ Quan tâm của truyền thông", "□ Khiếu nại của người bệnh", "□ Tổn hại danh tiếng", "□ Can thiệp của pháp luật", "□ Khác"})
        Me.cbotttochuc.Location = New System.Drawing.Point(198, 360)
        Me.cbotttochuc.Name = "cbotttochuc"
        Me.cbotttochuc.Size = New System.Drawing.Size(314, 22)
        Me.cbotttochuc.TabIndex = 550
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label45.Location = New System.Drawing.Point(11, 363)
        Me.Label45.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(148, 16)
        Me.Label45.TabIndex = 549
        Me.Label45.Text = "Tổn thương trên tổ chức:"
        '
        'cbott_NC3
        '
        Me.cbott_NC3.Image = CType(resources.GetObject("cbott_NC3.Image"), System.Drawing.Image)
        Me.cbott_NC3.Items.AddRange(New Object() {"□ G", "□ H", "□ I"})
        Me.cbott_NC3.Location = New System.Drawing.Point(198, 318)
        Me.cbott_NC3.Name = "cbott_NC3"
        Me.cbott_NC3.Size = New System.Drawing.Size(314, 22)
        Me.cbott_NC3.TabIndex = 548
        '
        'cbott_NC2
        '
        Me.cbott_NC2.Image = CType(resources.GetObject("cbott_NC2.Image"), System.Drawing.Image)
        Me.cbott_NC2.Items.AddRange(New Object() {"□ E", "□ F"})
        Me.cbott_NC2.Location = New System.Drawing.Point(198, 290)
        Me.cbott_NC2.Name = "cbott_NC2"
        Me.cbott_NC2.Size = New System.Drawing.Size(314, 22)
        Me.cbott_NC2.TabIndex = 547
        '
        'cbott_NC1
        '
        Me.cbott_NC1.Image = CType(resources.GetObject("cbott_NC1.Image"), System.Drawing.Image)
        Me.cbott_NC1.Items.AddRange(New Object() {"□ B", "□ C", "□ D"})
        Me.cbott_NC1.Location = New System.Drawing.Point(198, 262)
        Me.cbott_NC1.Name = "cbott_NC1"
        Me.cbott_NC1.Size = New System.Drawing.Size(314, 22)
        Me.cbott_NC1.TabIndex = 546
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label44.Location = New System.Drawing.Point(11, 237)
        Me.Label44.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label44.Name = "Label44"
        Me.Label44.Size = New System.Drawing.Size(169, 16)
        Me.Label44.TabIndex = 545
        Me.Label44.Text = "Tổn thương trên người bệnh"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label43.Location = New System.Drawing.Point(11, 321)
        Me.Label43.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label43.Name = "Label43"
        Me.Label43.Size = New System.Drawing.Size(140, 16)
        Me.Label43.TabIndex = 544
        Me.Label43.Text = "Tổn thương nặng NC3:"
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label42.Location = New System.Drawing.Point(11, 293)
        Me.Label42.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label42.Name = "Label42"
        Me.Label42.Size = New System.Drawing.Size(167, 16)
        Me.Label42.TabIndex = 542
        Me.Label42.Text = "Tổn thương trung bình NC2:"
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label41.Location = New System.Drawing.Point(11, 265)
        Me.Label41.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label41.Name = "Label41"
        Me.Label41.Size = New System.Drawing.Size(132, 16)
        Me.Label41.TabIndex = 540
        Me.Label41.Text = "Tổn thương nhẹ NC1:"
        '
        'chktt_NC0
        '
        Me.chktt_NC0.AutoSize = True
        Me.chktt_NC0.Location = New System.Drawing.Point(198, 236)
        Me.chktt_NC0.Name = "chktt_NC0"
        Me.chktt_NC0.Size = New System.Drawing.Size(146, 20)
        Me.chktt_NC0.TabIndex = 538
        Me.chktt_NC0.Text = "Chưa xảy ra NC0 (A)"
        Me.chktt_NC0.UseVisualStyleBackColor = True
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label40.Location = New System.Drawing.Point(11, 187)
        Me.Label40.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label40.Name = "Label40"
        Me.Label40.Size = New System.Drawing.Size(120, 16)
        Me.Label40.TabIndex = 537
        Me.Label40.Text = "Cụ thể khuyến cáo:"
        '
        'txtkhuyencao
        '
        Me.txtkhuyencao.AccessibleDescription = "HỌ TÊN"
        Me.txtkhuyencao.AccessibleName = "0.1.1"
        Me.txtkhuyencao.BackColor = System.Drawing.Color.White
        Me.txtkhuyencao.Location = New System.Drawing.Point(198, 184)
        Me.txtkhuyencao.Name = "txtkhuyencao"
        Me.txtkhuyencao.ReadOnly = True
        Me.txtkhuyencao.Size = New System.Drawing.Size(314, 22)
        Me.txtkhuyencao.TabIndex = 536
        '
        'cbophuhop
        '
        Me.cbophuhop.Image = CType(resources.GetObject("cbophuhop.Image"), System.Drawing.Image)
        Me.cbophuhop.Items.AddRange(New Object() {"□ Có", "□ Không", "□ Không ghi nhận"})
        Me.cbophuhop.Location = New System.Drawing.Point(198, 156)
        Me.cbophuhop.Name = "cbophuhop"
        Me.cbophuhop.Size = New System.Drawing.Size(314, 22)
        Me.cbophuhop.TabIndex = 534
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label39.Location = New System.Drawing.Point(11, 156)
        Me.Label39.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(178, 16)
        Me.Label39.TabIndex = 535
        Me.Label39.Text = "Phù hợp với các khuyến cáo:"
        '
        'cbocgthaoluan
        '
        Me.cbocgthaoluan.Image = CType(resources.GetObject("cbocgthaoluan.Image"), System.Drawing.Image)
        Me.cbocgthaoluan.Items.AddRange(New Object() {"□ Có", "□ Không", "□ Không ghi nhận"})
        Me.cbocgthaoluan.Location = New System.Drawing.Point(198, 128)
        Me.cbocgthaoluan.Name = "cbocgthaoluan"
        Me.cbocgthaoluan.Size = New System.Drawing.Size(314, 22)
        Me.cbocgthaoluan.TabIndex = 532
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label38.Location = New System.Drawing.Point(11, 128)
        Me.Label38.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label38.Name = "Label38"
        Me.Label38.Size = New System.Drawing.Size(183, 16)
        Me.Label38.TabIndex = 533
        Me.Label38.Text = "Đã thảo luận đưa khuyến cáo:"
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.ForeColor = System.Drawing.Color.FromArgb(CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer), CType(CType(31, Byte), Integer))
        Me.Label37.Location = New System.Drawing.Point(11, 60)
        Me.Label37.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(157, 16)
        Me.Label37.TabIndex = 531
        Me.Label37.Text = "Đánh giá của chuyên gia:"
        '
        'txtchuyengiadanhgia
        '
        Me.txtchuyengiadanhgia.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtchuyengiadanhgia.BackColor = System.Drawing.SystemColors.Control
        Me.txtchuyengiadanhgia.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtchuyengiadanhgia.Location = New System.Drawing.Point(198, 15)
        Me.txtchuyengiadanhgia.Margin = New System.Windows.Forms.Padding(0)
        Me.txtchuyengiadanhgia.MinimumSize = New System.Drawing.Size(662, 105)
        Me.txtchuyengiadanhgia.Name = "txtchuyengiadanhgia"
        Me.txtchuyengiadanhgia.Size = New System.Drawing.Size(662, 105)
        Me.txtchuyengiadanhgia.TabIndex = 530
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "sosuco"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mã SC"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "hoten"
        Me.DataGridViewTextBoxColumn2.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Họ tên"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngaysuco"
        DataGridViewCellStyle17.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn3.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày SC"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 120
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "tensuco"
        Me.DataGridViewTextBoxColumn4.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Tên SC"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 200
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "masuco"
        Me.DataGridViewTextBoxColumn5.HeaderText = "masuco"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Visible = False
        '
        'cbomaphongnoi
        '
        Me.cbomaphongnoi.BackColor = System.Drawing.SystemColors.Window
        Me.cbomaphongnoi.Location = New System.Drawing.Point(106, 79)
        Me.cbomaphongnoi.LrCauLenhNguon = "select mavt,tenvt from dmvitrisuco"
        Me.cbomaphongnoi.LrCotGiaTri = "mavt"
        Me.cbomaphongnoi.LrCotHienThi = "tenvt"
        Me.cbomaphongnoi.LrCotTimKiem = "mavt,tenvt"
        Me.cbomaphongnoi.LrDinhDangTieuDe = "tenvt|H=Tên|W=FILL"
        Me.cbomaphongnoi.LrKichThuocLuoi = New System.Drawing.Size(329, 133)
        Me.cbomaphongnoi.LrTenBang = "dmvitrisuco"
        Me.cbomaphongnoi.Name = "cbomaphongnoi"
        Me.cbomaphongnoi.Size = New System.Drawing.Size(314, 22)
        Me.cbomaphongnoi.TabIndex = 581
        Me.cbomaphongnoi.Tag = resources.GetObject("cbomaphongnoi.Tag")
        '
        'frmDuyetSuCoMoi
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1360, 561)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDuyetSuCoMoi"
        Me.Text = "Duyệt thông tin sự cố ý khoa"
        Me.Panel2.ResumeLayout(False)
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dtgDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.tabChuyenVien.ResumeLayout(False)
        Me.tabChuyenVien.PerformLayout()
        Me.tabLanhDao.ResumeLayout(False)
        Me.tabLanhDao.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
