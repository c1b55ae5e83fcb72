Partial Class frmPhieuTheoDoiLocMau
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhieuTheoDoiLocMau))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnBottom = New System.Windows.Forms.Panel()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.dgvDS = New LrSystemCore.LrDataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.dtgTheoDoi = New LrSystemCore.LrDataGridView()
        Me.ngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mach = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nhietdo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.huyetap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nhiptho = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnNoiDung = New System.Windows.Forms.Panel()
        Me.txttongcd = New LrSystemCore.LrTextNumeric()
        Me.txtduytri = New LrSystemCore.LrTextNumeric()
        Me.txtbolus = New LrSystemCore.LrTextNumeric()
        Me.txtcokim = New LrSystemCore.LrTextNumeric()
        Me.txtdientich = New LrSystemCore.LrTextNumeric()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtqualoccd = New System.Windows.Forms.TextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.labeui = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.txtnoidungcdkhac = New System.Windows.Forms.TextBox()
        Me.chkcapcuu = New System.Windows.Forms.CheckBox()
        Me.chkcdkhac = New System.Windows.Forms.CheckBox()
        Me.chkheparin = New System.Windows.Forms.CheckBox()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtnhiedodich = New LrSystemCore.LrTextNumeric()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.txtluongsieuloc = New LrSystemCore.LrTextNumeric()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.txtluuluongdich = New LrSystemCore.LrTextNumeric()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.txtluuluongmay = New LrSystemCore.LrTextNumeric()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.chkCatheter = New System.Windows.Forms.CheckBox()
        Me.chkAVF = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtlansudungthu = New LrSystemCore.LrTextNumeric()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.txtqualoc = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtdichloc = New System.Windows.Forms.TextBox()
        Me.lblDichLoc = New System.Windows.Forms.Label()
        Me.lblMayLoc = New System.Windows.Forms.Label()
        Me.txtInstrumentID = New LrSystemCore.LrTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtcansauloc = New LrSystemCore.LrTextNumeric()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtcantruocloc = New LrSystemCore.LrTextNumeric()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblCanNangDV = New System.Windows.Forms.Label()
        Me.lblChieuCaoDV = New System.Windows.Forms.Label()
        Me.txtchieucao = New LrSystemCore.LrTextNumeric()
        Me.lblCanNang = New System.Windows.Forms.Label()
        Me.txtcankho = New LrSystemCore.LrTextNumeric()
        Me.lblChieuCao = New System.Windows.Forms.Label()
        Me.Uc_DauNhac1 = New LrSystemCore.uc_DauNhac()
        Me.txtngayketthuc = New LrSystemCore.uc_NgayGio()
        Me.lblBatDau = New LrSystemCore.uc_DauNhac()
        Me.txtngaybatdau = New LrSystemCore.uc_NgayGio()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.lblTieuDe = New System.Windows.Forms.Label()
        Me.ucHC = New LrHelperCore.uc_HanhChinh()
        Me.PrintDialog1 = New System.Windows.Forms.PrintDialog()
        Me.txtmanv = New LrSystemCore.LrTextBox()
        Me.lblMaDdTh = New LrSystemCore.uc_DauNhac()
        Me.pnBottom.SuspendLayout()
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.dtgTheoDoi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel5.SuspendLayout()
        Me.pnNoiDung.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnBottom
        '
        Me.pnBottom.Controls.Add(Me.btnInPhieu)
        Me.pnBottom.Controls.Add(Me.btnThem)
        Me.pnBottom.Controls.Add(Me.btnLuu)
        Me.pnBottom.Controls.Add(Me.btnXoa)
        Me.pnBottom.Controls.Add(Me.btnSua)
        Me.pnBottom.Controls.Add(Me.btnThoat)
        Me.pnBottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBottom.Location = New System.Drawing.Point(0, 585)
        Me.pnBottom.Name = "pnBottom"
        Me.pnBottom.Size = New System.Drawing.Size(1143, 34)
        Me.pnBottom.TabIndex = 0
        '
        'btnInPhieu
        '
        '
        '
        '
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(73, 5)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInPhieu.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieu.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieu.CheckInLuon.TabIndex = 0
        Me.btnInPhieu.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieu.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInPhieu.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckMacDinh.AutoSize = True
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(137, 5)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        '
        '
        '
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).BackColor = System.Drawing.SystemColors.Control
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Location = New System.Drawing.Point(843, 336)
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Name = "ExPanel"
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Padding = New System.Windows.Forms.Padding(1)
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).Size = New System.Drawing.Size(300, 250)
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).TabIndex = 0
        Me.btnInPhieu.ExPanelSize = New System.Drawing.Size(300, 250)
        '
        'btnInPhieu.FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(81, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(217, 26)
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
        Me.btnInPhieu.Image = CType(resources.GetObject("btnInPhieu.Image"), System.Drawing.Image)
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InPhieuLocMau"
        Me.btnInPhieu.KeyMIni = ""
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
        Me.btnInPhieu.Location = New System.Drawing.Point(909, 1)
        Me.btnInPhieu.Name = "btnInPhieu"
        '
        'btnInPhieu.PanelFooter
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(298, 28)
        Me.btnInPhieu.PanelFooter.TabIndex = 0
        '
        'btnInPhieu.PanelHeader
        '
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(220, 28)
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
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(298, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'btnInPhieu.PanelRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(260, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        CType(Me.btnInPhieu, LrSystemCore.ExPanelSplitButton).ShowPopupDirection = LrSystemCore.ShowPopupDirections.TopRight
        CType(Me.btnInPhieu, System.Windows.Forms.Control).Size = New System.Drawing.Size(123, 31)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        CType(Me.btnInPhieu, System.Windows.Forms.Control).TabIndex = 21
        CType(Me.btnInPhieu, System.Windows.Forms.ButtonBase).Text = "&In phiếu"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnThem
        '
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(556, 2)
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
        Me.btnLuu.Location = New System.Drawing.Point(736, 2)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(85, 30)
        Me.btnLuu.TabIndex = 10
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(821, 2)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(88, 30)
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
        Me.btnSua.Location = New System.Drawing.Point(651, 2)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(85, 30)
        Me.btnSua.TabIndex = 9
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1034, 2)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 13
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvDS)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 422)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1143, 163)
        Me.Panel1.TabIndex = 2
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
        Me.dgvDS.Location = New System.Drawing.Point(0, 0)
        Me.dgvDS.LrDangVaoDong = False
        Me.dgvDS.LrDangVaoO = False
        Me.dgvDS.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDS.MultiSelect = False
        Me.dgvDS.Name = "dgvDS"
        Me.dgvDS.ReadOnly = True
        Me.dgvDS.RowHeadersVisible = False
        Me.dgvDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDS.Size = New System.Drawing.Size(1143, 163)
        Me.dgvDS.TabIndex = 2
        Me.dgvDS.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Panel4)
        Me.Panel2.Controls.Add(Me.pnNoiDung)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 86)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1143, 336)
        Me.Panel2.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.dtgTheoDoi)
        Me.Panel4.Controls.Add(Me.Panel5)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(736, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(407, 336)
        Me.Panel4.TabIndex = 1
        '
        'dtgTheoDoi
        '
        Me.dtgTheoDoi.AllowUserToAddRows = False
        Me.dtgTheoDoi.AllowUserToDeleteRows = False
        Me.dtgTheoDoi.AllowUserToResizeColumns = False
        Me.dtgTheoDoi.AllowUserToResizeRows = False
        Me.dtgTheoDoi.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgTheoDoi.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgTheoDoi.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgTheoDoi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dtgTheoDoi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTheoDoi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ngay, Me.mach, Me.nhietdo, Me.huyetap, Me.nhiptho})
        Me.dtgTheoDoi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgTheoDoi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgTheoDoi.GridColor = System.Drawing.Color.LightGray
        Me.dtgTheoDoi.Location = New System.Drawing.Point(0, 25)
        Me.dtgTheoDoi.LrDangVaoDong = False
        Me.dtgTheoDoi.LrDangVaoO = False
        Me.dtgTheoDoi.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgTheoDoi.MultiSelect = False
        Me.dtgTheoDoi.Name = "dtgTheoDoi"
        Me.dtgTheoDoi.ReadOnly = True
        Me.dtgTheoDoi.RowHeadersVisible = False
        Me.dtgTheoDoi.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgTheoDoi.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.0!)
        Me.dtgTheoDoi.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgTheoDoi.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgTheoDoi.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgTheoDoi.Size = New System.Drawing.Size(407, 311)
        Me.dtgTheoDoi.TabIndex = 2
        Me.dtgTheoDoi.TabStop = False
        '
        'ngay
        '
        Me.ngay.DataPropertyName = "ngay"
        Me.ngay.HeaderText = "Ngày giờ"
        Me.ngay.Name = "ngay"
        Me.ngay.ReadOnly = True
        Me.ngay.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.ngay.Width = 150
        '
        'mach
        '
        Me.mach.DataPropertyName = "mach"
        Me.mach.HeaderText = "Mạch"
        Me.mach.Name = "mach"
        Me.mach.ReadOnly = True
        '
        'nhietdo
        '
        Me.nhietdo.DataPropertyName = "nhietdo"
        Me.nhietdo.HeaderText = "Nhiệt độ"
        Me.nhietdo.Name = "nhietdo"
        Me.nhietdo.ReadOnly = True
        '
        'huyetap
        '
        Me.huyetap.DataPropertyName = "huyetap"
        Me.huyetap.HeaderText = "Huyết áp"
        Me.huyetap.Name = "huyetap"
        Me.huyetap.ReadOnly = True
        '
        'nhiptho
        '
        Me.nhiptho.DataPropertyName = "nhiptho"
        Me.nhiptho.HeaderText = "Nhịp thở"
        Me.nhiptho.Name = "nhiptho"
        Me.nhiptho.ReadOnly = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.Panel5.Controls.Add(Me.Label1)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(407, 25)
        Me.Panel5.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(20, 3)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(168, 18)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "THEO DÕI LỌC MÁU"
        '
        'pnNoiDung
        '
        Me.pnNoiDung.Controls.Add(Me.txtmanv)
        Me.pnNoiDung.Controls.Add(Me.lblMaDdTh)
        Me.pnNoiDung.Controls.Add(Me.txttongcd)
        Me.pnNoiDung.Controls.Add(Me.txtduytri)
        Me.pnNoiDung.Controls.Add(Me.txtbolus)
        Me.pnNoiDung.Controls.Add(Me.txtcokim)
        Me.pnNoiDung.Controls.Add(Me.txtdientich)
        Me.pnNoiDung.Controls.Add(Me.Label27)
        Me.pnNoiDung.Controls.Add(Me.Label28)
        Me.pnNoiDung.Controls.Add(Me.txtqualoccd)
        Me.pnNoiDung.Controls.Add(Me.Label26)
        Me.pnNoiDung.Controls.Add(Me.Label23)
        Me.pnNoiDung.Controls.Add(Me.Label25)
        Me.pnNoiDung.Controls.Add(Me.labeui)
        Me.pnNoiDung.Controls.Add(Me.Label24)
        Me.pnNoiDung.Controls.Add(Me.txtnoidungcdkhac)
        Me.pnNoiDung.Controls.Add(Me.chkcapcuu)
        Me.pnNoiDung.Controls.Add(Me.chkcdkhac)
        Me.pnNoiDung.Controls.Add(Me.chkheparin)
        Me.pnNoiDung.Controls.Add(Me.Label22)
        Me.pnNoiDung.Controls.Add(Me.Label20)
        Me.pnNoiDung.Controls.Add(Me.Label21)
        Me.pnNoiDung.Controls.Add(Me.txtnhiedodich)
        Me.pnNoiDung.Controls.Add(Me.Label18)
        Me.pnNoiDung.Controls.Add(Me.Label19)
        Me.pnNoiDung.Controls.Add(Me.txtluongsieuloc)
        Me.pnNoiDung.Controls.Add(Me.Label16)
        Me.pnNoiDung.Controls.Add(Me.txtluuluongdich)
        Me.pnNoiDung.Controls.Add(Me.Label17)
        Me.pnNoiDung.Controls.Add(Me.Label14)
        Me.pnNoiDung.Controls.Add(Me.txtluuluongmay)
        Me.pnNoiDung.Controls.Add(Me.Label15)
        Me.pnNoiDung.Controls.Add(Me.Label12)
        Me.pnNoiDung.Controls.Add(Me.Label13)
        Me.pnNoiDung.Controls.Add(Me.chkCatheter)
        Me.pnNoiDung.Controls.Add(Me.chkAVF)
        Me.pnNoiDung.Controls.Add(Me.Label11)
        Me.pnNoiDung.Controls.Add(Me.txtlansudungthu)
        Me.pnNoiDung.Controls.Add(Me.Label10)
        Me.pnNoiDung.Controls.Add(Me.Label8)
        Me.pnNoiDung.Controls.Add(Me.Label9)
        Me.pnNoiDung.Controls.Add(Me.txtqualoc)
        Me.pnNoiDung.Controls.Add(Me.Label7)
        Me.pnNoiDung.Controls.Add(Me.txtdichloc)
        Me.pnNoiDung.Controls.Add(Me.lblDichLoc)
        Me.pnNoiDung.Controls.Add(Me.lblMayLoc)
        Me.pnNoiDung.Controls.Add(Me.txtInstrumentID)
        Me.pnNoiDung.Controls.Add(Me.Label5)
        Me.pnNoiDung.Controls.Add(Me.Label6)
        Me.pnNoiDung.Controls.Add(Me.txtcansauloc)
        Me.pnNoiDung.Controls.Add(Me.Label3)
        Me.pnNoiDung.Controls.Add(Me.Label4)
        Me.pnNoiDung.Controls.Add(Me.txtcantruocloc)
        Me.pnNoiDung.Controls.Add(Me.Label2)
        Me.pnNoiDung.Controls.Add(Me.lblCanNangDV)
        Me.pnNoiDung.Controls.Add(Me.lblChieuCaoDV)
        Me.pnNoiDung.Controls.Add(Me.txtchieucao)
        Me.pnNoiDung.Controls.Add(Me.lblCanNang)
        Me.pnNoiDung.Controls.Add(Me.txtcankho)
        Me.pnNoiDung.Controls.Add(Me.lblChieuCao)
        Me.pnNoiDung.Controls.Add(Me.Uc_DauNhac1)
        Me.pnNoiDung.Controls.Add(Me.txtngayketthuc)
        Me.pnNoiDung.Controls.Add(Me.lblBatDau)
        Me.pnNoiDung.Controls.Add(Me.txtngaybatdau)
        Me.pnNoiDung.Controls.Add(Me.Panel6)
        Me.pnNoiDung.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnNoiDung.Location = New System.Drawing.Point(0, 0)
        Me.pnNoiDung.Name = "pnNoiDung"
        Me.pnNoiDung.Size = New System.Drawing.Size(736, 336)
        Me.pnNoiDung.TabIndex = 0
        '
        'txttongcd
        '
        Me.txttongcd.BackColor = System.Drawing.SystemColors.Window
        Me.txttongcd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttongcd.Location = New System.Drawing.Point(589, 279)
        Me.txttongcd.LrDinhDangNhap = "###,#"
        Me.txttongcd.LrGiaTri = 0R
        Me.txttongcd.LrGiaTriKhong = ""
        Me.txttongcd.LrNhapSoAm = False
        Me.txttongcd.LrPhanCachNhom = " "
        Me.txttongcd.Name = "txttongcd"
        Me.txttongcd.Size = New System.Drawing.Size(72, 22)
        Me.txttongcd.TabIndex = 95
        Me.txttongcd.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtduytri
        '
        Me.txtduytri.BackColor = System.Drawing.SystemColors.Window
        Me.txtduytri.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtduytri.Location = New System.Drawing.Point(371, 277)
        Me.txtduytri.LrDinhDangNhap = "###,#"
        Me.txtduytri.LrGiaTri = 0R
        Me.txtduytri.LrGiaTriKhong = ""
        Me.txtduytri.LrNhapSoAm = False
        Me.txtduytri.LrPhanCachNhom = " "
        Me.txtduytri.Name = "txtduytri"
        Me.txtduytri.Size = New System.Drawing.Size(62, 22)
        Me.txtduytri.TabIndex = 93
        Me.txtduytri.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtbolus
        '
        Me.txtbolus.BackColor = System.Drawing.SystemColors.Window
        Me.txtbolus.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbolus.Location = New System.Drawing.Point(217, 277)
        Me.txtbolus.LrDinhDangNhap = "###,#"
        Me.txtbolus.LrGiaTri = 0R
        Me.txtbolus.LrGiaTriKhong = ""
        Me.txtbolus.LrNhapSoAm = False
        Me.txtbolus.LrPhanCachNhom = " "
        Me.txtbolus.Name = "txtbolus"
        Me.txtbolus.Size = New System.Drawing.Size(62, 22)
        Me.txtbolus.TabIndex = 91
        Me.txtbolus.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtcokim
        '
        Me.txtcokim.BackColor = System.Drawing.SystemColors.Window
        Me.txtcokim.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcokim.Location = New System.Drawing.Point(416, 171)
        Me.txtcokim.LrDinhDangNhap = "###,#"
        Me.txtcokim.LrGiaTri = 0R
        Me.txtcokim.LrGiaTriKhong = ""
        Me.txtcokim.LrNhapSoAm = False
        Me.txtcokim.LrPhanCachNhom = " "
        Me.txtcokim.Name = "txtcokim"
        Me.txtcokim.Size = New System.Drawing.Size(52, 22)
        Me.txtcokim.TabIndex = 55
        Me.txtcokim.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtdientich
        '
        Me.txtdientich.BackColor = System.Drawing.SystemColors.Window
        Me.txtdientich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdientich.Location = New System.Drawing.Point(416, 144)
        Me.txtdientich.LrDinhDangNhap = "###,#"
        Me.txtdientich.LrGiaTri = 0R
        Me.txtdientich.LrGiaTriKhong = ""
        Me.txtdientich.LrNhapSoAm = False
        Me.txtdientich.LrPhanCachNhom = " "
        Me.txtdientich.Name = "txtdientich"
        Me.txtdientich.Size = New System.Drawing.Size(52, 22)
        Me.txtdientich.TabIndex = 43
        Me.txtdientich.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label27.Location = New System.Drawing.Point(664, 282)
        Me.Label27.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(21, 17)
        Me.Label27.TabIndex = 177
        Me.Label27.Text = "UI"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label28.Location = New System.Drawing.Point(537, 282)
        Me.Label28.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(45, 17)
        Me.Label28.TabIndex = 175
        Me.Label28.Text = "Tổng:"
        '
        'txtqualoccd
        '
        Me.txtqualoccd.BackColor = System.Drawing.SystemColors.Window
        Me.txtqualoccd.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtqualoccd.Location = New System.Drawing.Point(217, 305)
        Me.txtqualoccd.Name = "txtqualoccd"
        Me.txtqualoccd.Size = New System.Drawing.Size(215, 22)
        Me.txtqualoccd.TabIndex = 101
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label26.Location = New System.Drawing.Point(145, 308)
        Me.Label26.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(61, 17)
        Me.Label26.TabIndex = 173
        Me.Label26.Text = "Quả lọc:"
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label23.Location = New System.Drawing.Point(432, 282)
        Me.Label23.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(44, 17)
        Me.Label23.TabIndex = 172
        Me.Label23.Text = "UI/giờ"
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label25.Location = New System.Drawing.Point(311, 280)
        Me.Label25.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(53, 17)
        Me.Label25.TabIndex = 170
        Me.Label25.Text = "Duy trì:"
        '
        'labeui
        '
        Me.labeui.AutoSize = True
        Me.labeui.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.labeui.Location = New System.Drawing.Point(282, 282)
        Me.labeui.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labeui.Name = "labeui"
        Me.labeui.Size = New System.Drawing.Size(21, 17)
        Me.labeui.TabIndex = 169
        Me.labeui.Text = "UI"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label24.Location = New System.Drawing.Point(145, 282)
        Me.Label24.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(43, 17)
        Me.Label24.TabIndex = 167
        Me.Label24.Text = "Bolus"
        '
        'txtnoidungcdkhac
        '
        Me.txtnoidungcdkhac.BackColor = System.Drawing.SystemColors.Window
        Me.txtnoidungcdkhac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoidungcdkhac.Location = New System.Drawing.Point(304, 252)
        Me.txtnoidungcdkhac.Name = "txtnoidungcdkhac"
        Me.txtnoidungcdkhac.ReadOnly = True
        Me.txtnoidungcdkhac.Size = New System.Drawing.Size(398, 22)
        Me.txtnoidungcdkhac.TabIndex = 85
        '
        'chkcapcuu
        '
        Me.chkcapcuu.AutoSize = True
        Me.chkcapcuu.Location = New System.Drawing.Point(566, 63)
        Me.chkcapcuu.Name = "chkcapcuu"
        Me.chkcapcuu.Size = New System.Drawing.Size(75, 20)
        Me.chkcapcuu.TabIndex = 13
        Me.chkcapcuu.Text = "Cấp cứu"
        Me.chkcapcuu.UseVisualStyleBackColor = True
        '
        'chkcdkhac
        '
        Me.chkcdkhac.AutoSize = True
        Me.chkcdkhac.Location = New System.Drawing.Point(230, 254)
        Me.chkcdkhac.Name = "chkcdkhac"
        Me.chkcdkhac.Size = New System.Drawing.Size(56, 20)
        Me.chkcdkhac.TabIndex = 83
        Me.chkcdkhac.Text = "Khác"
        Me.chkcdkhac.UseVisualStyleBackColor = True
        '
        'chkheparin
        '
        Me.chkheparin.AutoSize = True
        Me.chkheparin.Location = New System.Drawing.Point(148, 254)
        Me.chkheparin.Name = "chkheparin"
        Me.chkheparin.Size = New System.Drawing.Size(74, 20)
        Me.chkheparin.TabIndex = 81
        Me.chkheparin.Text = "Heparin"
        Me.chkheparin.UseVisualStyleBackColor = True
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label22.Location = New System.Drawing.Point(14, 257)
        Me.Label22.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(89, 17)
        Me.Label22.TabIndex = 162
        Me.Label22.Text = "Chống đông:"
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label20.Location = New System.Drawing.Point(472, 227)
        Me.Label20.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(20, 17)
        Me.Label20.TabIndex = 161
        Me.Label20.Text = "℃"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label21.Location = New System.Drawing.Point(301, 227)
        Me.Label21.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(99, 17)
        Me.Label21.TabIndex = 159
        Me.Label21.Text = "Nhiệt độ dịch :"
        '
        'txtnhiedodich
        '
        Me.txtnhiedodich.BackColor = System.Drawing.SystemColors.Window
        Me.txtnhiedodich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnhiedodich.Location = New System.Drawing.Point(417, 224)
        Me.txtnhiedodich.LrDinhDangNhap = "###,#"
        Me.txtnhiedodich.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtnhiedodich.LrGiaTriKhong = ""
        Me.txtnhiedodich.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoAm000
        Me.txtnhiedodich.LrNhapSoAm = False
        Me.txtnhiedodich.LrPhanCachNhom = " "
        Me.txtnhiedodich.Name = "txtnhiedodich"
        Me.txtnhiedodich.Size = New System.Drawing.Size(52, 22)
        Me.txtnhiedodich.TabIndex = 73
        Me.txtnhiedodich.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label18.Location = New System.Drawing.Point(204, 227)
        Me.Label18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(23, 17)
        Me.Label18.TabIndex = 158
        Me.Label18.Text = "kg"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label19.Location = New System.Drawing.Point(14, 227)
        Me.Label19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(104, 17)
        Me.Label19.TabIndex = 156
        Me.Label19.Text = "Lượng siêu lọc:"
        '
        'txtluongsieuloc
        '
        Me.txtluongsieuloc.BackColor = System.Drawing.SystemColors.Window
        Me.txtluongsieuloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtluongsieuloc.Location = New System.Drawing.Point(148, 224)
        Me.txtluongsieuloc.LrDinhDangNhap = "###,#"
        Me.txtluongsieuloc.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtluongsieuloc.LrGiaTriKhong = ""
        Me.txtluongsieuloc.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoAm000
        Me.txtluongsieuloc.LrNhapSoAm = False
        Me.txtluongsieuloc.LrPhanCachNhom = " "
        Me.txtluongsieuloc.Name = "txtluongsieuloc"
        Me.txtluongsieuloc.Size = New System.Drawing.Size(52, 22)
        Me.txtluongsieuloc.TabIndex = 71
        Me.txtluongsieuloc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label16.Location = New System.Drawing.Point(469, 200)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(42, 17)
        Me.Label16.TabIndex = 155
        Me.Label16.Text = "ml/ph"
        '
        'txtluuluongdich
        '
        Me.txtluuluongdich.BackColor = System.Drawing.SystemColors.Window
        Me.txtluuluongdich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtluuluongdich.Location = New System.Drawing.Point(416, 197)
        Me.txtluuluongdich.LrDinhDangNhap = "###,#"
        Me.txtluuluongdich.LrGiaTri = 0R
        Me.txtluuluongdich.LrGiaTriKhong = ""
        Me.txtluuluongdich.LrNhapSoAm = False
        Me.txtluuluongdich.LrPhanCachNhom = " "
        Me.txtluuluongdich.Name = "txtluuluongdich"
        Me.txtluuluongdich.Size = New System.Drawing.Size(52, 22)
        Me.txtluuluongdich.TabIndex = 63
        Me.txtluuluongdich.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label17.Location = New System.Drawing.Point(301, 200)
        Me.Label17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(105, 17)
        Me.Label17.TabIndex = 153
        Me.Label17.Text = "Lưu lượng dịch:"
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label14.Location = New System.Drawing.Point(202, 200)
        Me.Label14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(42, 17)
        Me.Label14.TabIndex = 152
        Me.Label14.Text = "ml/ph"
        '
        'txtluuluongmay
        '
        Me.txtluuluongmay.BackColor = System.Drawing.SystemColors.Window
        Me.txtluuluongmay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtluuluongmay.Location = New System.Drawing.Point(147, 197)
        Me.txtluuluongmay.LrDinhDangNhap = "###,#"
        Me.txtluuluongmay.LrGiaTri = 0R
        Me.txtluuluongmay.LrGiaTriKhong = ""
        Me.txtluuluongmay.LrNhapSoAm = False
        Me.txtluuluongmay.LrPhanCachNhom = " "
        Me.txtluuluongmay.Name = "txtluuluongmay"
        Me.txtluuluongmay.Size = New System.Drawing.Size(52, 22)
        Me.txtluuluongmay.TabIndex = 61
        Me.txtluuluongmay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label15.Location = New System.Drawing.Point(13, 200)
        Me.Label15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(105, 17)
        Me.Label15.TabIndex = 150
        Me.Label15.Text = "Lưu lượng máy:"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label12.Location = New System.Drawing.Point(470, 173)
        Me.Label12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(19, 17)
        Me.Label12.TabIndex = 149
        Me.Label12.Text = "G"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label13.Location = New System.Drawing.Point(342, 173)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(54, 17)
        Me.Label13.TabIndex = 147
        Me.Label13.Text = "Cỡ kim:"
        '
        'chkCatheter
        '
        Me.chkCatheter.AutoSize = True
        Me.chkCatheter.Location = New System.Drawing.Point(230, 173)
        Me.chkCatheter.Name = "chkCatheter"
        Me.chkCatheter.Size = New System.Drawing.Size(76, 20)
        Me.chkCatheter.TabIndex = 53
        Me.chkCatheter.Text = "Catheter"
        Me.chkCatheter.UseVisualStyleBackColor = True
        '
        'chkAVF
        '
        Me.chkAVF.AutoSize = True
        Me.chkAVF.Location = New System.Drawing.Point(148, 173)
        Me.chkAVF.Name = "chkAVF"
        Me.chkAVF.Size = New System.Drawing.Size(52, 20)
        Me.chkAVF.TabIndex = 51
        Me.chkAVF.Text = "AVF"
        Me.chkAVF.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label11.Location = New System.Drawing.Point(14, 173)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(107, 17)
        Me.Label11.TabIndex = 144
        Me.Label11.Text = "Đường lấy máu:"
        '
        'txtlansudungthu
        '
        Me.txtlansudungthu.BackColor = System.Drawing.SystemColors.Window
        Me.txtlansudungthu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtlansudungthu.Location = New System.Drawing.Point(650, 144)
        Me.txtlansudungthu.LrDinhDangNhap = "###,#"
        Me.txtlansudungthu.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtlansudungthu.LrGiaTriKhong = ""
        Me.txtlansudungthu.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoAm000
        Me.txtlansudungthu.LrNhapSoAm = False
        Me.txtlansudungthu.LrPhanCachNhom = " "
        Me.txtlansudungthu.Name = "txtlansudungthu"
        Me.txtlansudungthu.Size = New System.Drawing.Size(52, 22)
        Me.txtlansudungthu.TabIndex = 45
        Me.txtlansudungthu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label10.Location = New System.Drawing.Point(520, 146)
        Me.Label10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(112, 17)
        Me.Label10.TabIndex = 142
        Me.Label10.Text = "Sử dụng lần thứ:"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label8.Location = New System.Drawing.Point(468, 146)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(27, 17)
        Me.Label8.TabIndex = 141
        Me.Label8.Text = "m2"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label9.Location = New System.Drawing.Point(344, 146)
        Me.Label9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(67, 17)
        Me.Label9.TabIndex = 139
        Me.Label9.Text = "Diện tích:"
        '
        'txtqualoc
        '
        Me.txtqualoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtqualoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtqualoc.Location = New System.Drawing.Point(99, 144)
        Me.txtqualoc.Name = "txtqualoc"
        Me.txtqualoc.Size = New System.Drawing.Size(209, 22)
        Me.txtqualoc.TabIndex = 41
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label7.Location = New System.Drawing.Point(14, 146)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 17)
        Me.Label7.TabIndex = 137
        Me.Label7.Text = "Quả lọc:"
        '
        'txtdichloc
        '
        Me.txtdichloc.BackColor = System.Drawing.SystemColors.Window
        Me.txtdichloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdichloc.Location = New System.Drawing.Point(416, 117)
        Me.txtdichloc.Name = "txtdichloc"
        Me.txtdichloc.Size = New System.Drawing.Size(286, 22)
        Me.txtdichloc.TabIndex = 33
        '
        'lblDichLoc
        '
        Me.lblDichLoc.AutoSize = True
        Me.lblDichLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblDichLoc.Location = New System.Drawing.Point(344, 119)
        Me.lblDichLoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblDichLoc.Name = "lblDichLoc"
        Me.lblDichLoc.Size = New System.Drawing.Size(62, 17)
        Me.lblDichLoc.TabIndex = 135
        Me.lblDichLoc.Text = "Dịch lọc:"
        '
        'lblMayLoc
        '
        Me.lblMayLoc.AutoSize = True
        Me.lblMayLoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMayLoc.Location = New System.Drawing.Point(14, 120)
        Me.lblMayLoc.Name = "lblMayLoc"
        Me.lblMayLoc.Size = New System.Drawing.Size(64, 16)
        Me.lblMayLoc.TabIndex = 134
        Me.lblMayLoc.Text = "Máy thận:"
        '
        'txtInstrumentID
        '
        Me.txtInstrumentID.BackColor = System.Drawing.Color.White
        Me.txtInstrumentID.Location = New System.Drawing.Point(99, 117)
        Me.txtInstrumentID.LrCauLenhNguon = "select instrumentid, insname, mamay, manoithuchien, jaldetro from dbo.dmmaycls"
        Me.txtInstrumentID.LrCotGiaTri = "instrumentid"
        Me.txtInstrumentID.LrCotHienThi = "insname"
        Me.txtInstrumentID.LrCotJaldetro = "jaldetro"
        Me.txtInstrumentID.LrCotTimKiem = "instrumentid,insname"
        Me.txtInstrumentID.LrDinhDangTieuDe = "insname|H=Tên|W=50;insname|H=Tên|W=50;mamay|H=Tên|W=50;manoithuchien|H=Tên|W=FILL"
        Me.txtInstrumentID.LrKichThuocLuoi = New System.Drawing.Size(500, 133)
        Me.txtInstrumentID.LrTenBang = "dbo.dmmaycls"
        Me.txtInstrumentID.Name = "txtInstrumentID"
        Me.txtInstrumentID.Size = New System.Drawing.Size(209, 22)
        Me.txtInstrumentID.TabIndex = 31
        Me.txtInstrumentID.Tag = resources.GetObject("txtInstrumentID.Tag")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label5.Location = New System.Drawing.Point(702, 93)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 30
        Me.Label5.Text = "kg"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label6.Location = New System.Drawing.Point(585, 93)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(59, 17)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "Sau lọc:"
        '
        'txtcansauloc
        '
        Me.txtcansauloc.BackColor = System.Drawing.SystemColors.Window
        Me.txtcansauloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcansauloc.Location = New System.Drawing.Point(650, 89)
        Me.txtcansauloc.LrDinhDangNhap = "###,#"
        Me.txtcansauloc.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtcansauloc.LrGiaTriKhong = ""
        Me.txtcansauloc.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoAm000
        Me.txtcansauloc.LrNhapSoAm = False
        Me.txtcansauloc.LrPhanCachNhom = " "
        Me.txtcansauloc.Name = "txtcansauloc"
        Me.txtcansauloc.Size = New System.Drawing.Size(52, 22)
        Me.txtcansauloc.TabIndex = 27
        Me.txtcansauloc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label3.Location = New System.Drawing.Point(549, 93)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(23, 17)
        Me.Label3.TabIndex = 27
        Me.Label3.Text = "kg"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(422, 93)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(71, 17)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "Trước lọc:"
        '
        'txtcantruocloc
        '
        Me.txtcantruocloc.BackColor = System.Drawing.SystemColors.Window
        Me.txtcantruocloc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcantruocloc.Location = New System.Drawing.Point(493, 89)
        Me.txtcantruocloc.LrDinhDangNhap = "###,#"
        Me.txtcantruocloc.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtcantruocloc.LrGiaTriKhong = ""
        Me.txtcantruocloc.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoAm000
        Me.txtcantruocloc.LrNhapSoAm = False
        Me.txtcantruocloc.LrPhanCachNhom = " "
        Me.txtcantruocloc.Name = "txtcantruocloc"
        Me.txtcantruocloc.Size = New System.Drawing.Size(52, 22)
        Me.txtcantruocloc.TabIndex = 25
        Me.txtcantruocloc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label2.Location = New System.Drawing.Point(344, 93)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 17)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "Cân nặng:"
        '
        'lblCanNangDV
        '
        Me.lblCanNangDV.AutoSize = True
        Me.lblCanNangDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCanNangDV.Location = New System.Drawing.Point(308, 93)
        Me.lblCanNangDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanNangDV.Name = "lblCanNangDV"
        Me.lblCanNangDV.Size = New System.Drawing.Size(23, 17)
        Me.lblCanNangDV.TabIndex = 23
        Me.lblCanNangDV.Text = "kg"
        '
        'lblChieuCaoDV
        '
        Me.lblChieuCaoDV.AutoSize = True
        Me.lblChieuCaoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblChieuCaoDV.Location = New System.Drawing.Point(151, 93)
        Me.lblChieuCaoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChieuCaoDV.Name = "lblChieuCaoDV"
        Me.lblChieuCaoDV.Size = New System.Drawing.Size(26, 17)
        Me.lblChieuCaoDV.TabIndex = 20
        Me.lblChieuCaoDV.Text = "cm"
        '
        'txtchieucao
        '
        Me.txtchieucao.BackColor = System.Drawing.SystemColors.Window
        Me.txtchieucao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtchieucao.Location = New System.Drawing.Point(99, 89)
        Me.txtchieucao.LrDinhDangNhap = "###,#"
        Me.txtchieucao.LrGiaTri = 0R
        Me.txtchieucao.LrGiaTriKhong = ""
        Me.txtchieucao.LrNhapSoAm = False
        Me.txtchieucao.LrPhanCachNhom = " "
        Me.txtchieucao.Name = "txtchieucao"
        Me.txtchieucao.Size = New System.Drawing.Size(52, 22)
        Me.txtchieucao.TabIndex = 21
        Me.txtchieucao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCanNang
        '
        Me.lblCanNang.AutoSize = True
        Me.lblCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCanNang.Location = New System.Drawing.Point(188, 93)
        Me.lblCanNang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanNang.Name = "lblCanNang"
        Me.lblCanNang.Size = New System.Drawing.Size(64, 17)
        Me.lblCanNang.TabIndex = 21
        Me.lblCanNang.Text = "Cân khô:"
        '
        'txtcankho
        '
        Me.txtcankho.BackColor = System.Drawing.SystemColors.Window
        Me.txtcankho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcankho.Location = New System.Drawing.Point(256, 89)
        Me.txtcankho.LrDinhDangNhap = "###,#"
        Me.txtcankho.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtcankho.LrGiaTriKhong = ""
        Me.txtcankho.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoAm000
        Me.txtcankho.LrNhapSoAm = False
        Me.txtcankho.LrPhanCachNhom = " "
        Me.txtcankho.Name = "txtcankho"
        Me.txtcankho.Size = New System.Drawing.Size(52, 22)
        Me.txtcankho.TabIndex = 23
        Me.txtcankho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblChieuCao
        '
        Me.lblChieuCao.AutoSize = True
        Me.lblChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblChieuCao.Location = New System.Drawing.Point(14, 93)
        Me.lblChieuCao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChieuCao.Name = "lblChieuCao"
        Me.lblChieuCao.Size = New System.Drawing.Size(75, 17)
        Me.lblChieuCao.TabIndex = 18
        Me.lblChieuCao.Text = "Chiều cao:"
        '
        'Uc_DauNhac1
        '
        Me.Uc_DauNhac1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uc_DauNhac1.Location = New System.Drawing.Point(345, 67)
        Me.Uc_DauNhac1.LrHienDauNhac = False
        Me.Uc_DauNhac1.Margin = New System.Windows.Forms.Padding(0)
        Me.Uc_DauNhac1.Name = "Uc_DauNhac1"
        Me.Uc_DauNhac1.Size = New System.Drawing.Size(53, 16)
        Me.Uc_DauNhac1.TabIndex = 7
        Me.Uc_DauNhac1.Text = "Kết thúc"
        '
        'txtngayketthuc
        '
        Me.txtngayketthuc.BackColor = System.Drawing.SystemColors.Window
        Me.txtngayketthuc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngayketthuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngayketthuc.Location = New System.Drawing.Point(416, 61)
        Me.txtngayketthuc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngayketthuc.Name = "txtngayketthuc"
        Me.txtngayketthuc.Size = New System.Drawing.Size(129, 22)
        Me.txtngayketthuc.TabIndex = 12
        Me.txtngayketthuc.Value = New Date(CType(0, Long))
        '
        'lblBatDau
        '
        Me.lblBatDau.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatDau.Location = New System.Drawing.Point(14, 67)
        Me.lblBatDau.LrHienDauNhac = False
        Me.lblBatDau.Margin = New System.Windows.Forms.Padding(0)
        Me.lblBatDau.Name = "lblBatDau"
        Me.lblBatDau.Size = New System.Drawing.Size(53, 16)
        Me.lblBatDau.TabIndex = 5
        Me.lblBatDau.Text = "Bắt đầu"
        '
        'txtngaybatdau
        '
        Me.txtngaybatdau.BackColor = System.Drawing.SystemColors.Window
        Me.txtngaybatdau.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngaybatdau.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngaybatdau.Location = New System.Drawing.Point(99, 61)
        Me.txtngaybatdau.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngaybatdau.Name = "txtngaybatdau"
        Me.txtngaybatdau.Size = New System.Drawing.Size(124, 22)
        Me.txtngaybatdau.TabIndex = 3
        Me.txtngaybatdau.Value = New Date(CType(0, Long))
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.Panel6.Controls.Add(Me.lblTieuDe)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(736, 25)
        Me.Panel6.TabIndex = 1
        '
        'lblTieuDe
        '
        Me.lblTieuDe.AutoSize = True
        Me.lblTieuDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe.ForeColor = System.Drawing.Color.White
        Me.lblTieuDe.Location = New System.Drawing.Point(18, 3)
        Me.lblTieuDe.Name = "lblTieuDe"
        Me.lblTieuDe.Size = New System.Drawing.Size(165, 18)
        Me.lblTieuDe.TabIndex = 1
        Me.lblTieuDe.Text = "THÔNG TIN CHUNG"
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
        Me.ucHC.Size = New System.Drawing.Size(1143, 86)
        Me.ucHC.TabIndex = 1
        '
        'PrintDialog1
        '
        Me.PrintDialog1.UseEXDialog = True
        '
        'txtmanv
        '
        Me.txtmanv.BackColor = System.Drawing.Color.White
        Me.txtmanv.Location = New System.Drawing.Point(99, 33)
        Me.txtmanv.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtmanv.LrCotGiaTri = "manv"
        Me.txtmanv.LrCotHienThi = "tennv"
        Me.txtmanv.LrCotJaldetro = "nghiviec"
        Me.txtmanv.LrCotTimKiem = "manv,tennv"
        Me.txtmanv.LrCotTimKiemEn = "tennv"
        Me.txtmanv.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40"
        Me.txtmanv.LrKichThuocLuoi = New System.Drawing.Size(220, 133)
        Me.txtmanv.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtmanv.Name = "txtmanv"
        Me.txtmanv.ReadOnly = True
        Me.txtmanv.Size = New System.Drawing.Size(209, 22)
        Me.txtmanv.TabIndex = 1
        Me.txtmanv.Tag = resources.GetObject("txtmanv.Tag")
        '
        'lblMaDdTh
        '
        Me.lblMaDdTh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaDdTh.Location = New System.Drawing.Point(14, 37)
        Me.lblMaDdTh.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaDdTh.Name = "lblMaDdTh"
        Me.lblMaDdTh.Size = New System.Drawing.Size(87, 16)
        Me.lblMaDdTh.TabIndex = 178
        Me.lblMaDdTh.Text = "Điều dưỡng:"
        '
        'frmPhieuTheoDoiLocMau
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1143, 619)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.ucHC)
        Me.Controls.Add(Me.pnBottom)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPhieuTheoDoiLocMau"
        Me.Text = "Phiếu theo dõi lọc máu"
        Me.pnBottom.ResumeLayout(False)
        DirectCast(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        CType(Me.dtgTheoDoi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.pnNoiDung.ResumeLayout(False)
        Me.pnNoiDung.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
