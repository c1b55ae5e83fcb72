Partial Class frmXuatDungChung
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panbottom = New System.Windows.Forms.Panel
        Me.btnThem = New System.Windows.Forms.Button
        Me.btnSua = New System.Windows.Forms.Button
        Me.btnLuu = New System.Windows.Forms.Button
        Me.btnXoa = New System.Windows.Forms.Button
        Me.btnInPhieuXuat = New LrHelperCore.BtnPrint
        Me.chkChonDonGiaIn = New System.Windows.Forms.CheckBox
        Me.btnClose = New System.Windows.Forms.Button
        Me.panmain = New System.Windows.Forms.Panel
        Me.pandschitiet = New System.Windows.Forms.Panel
        Me.dgvchitiet = New LrSystemCore.LrDataGridView
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.multiloaidichvu = New LrSystemCore.MultiSelect
        Me.Label5 = New System.Windows.Forms.Label
        Me.chklaytatca = New LrSystemCore.LrCheckBox
        Me.labTTChiTietPhieu = New System.Windows.Forms.Label
        Me.labxoadong = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.labtongtienxuat = New System.Windows.Forms.Label
        Me.grsChiTiet = New LrSystemCore.GridSearch
        Me.panDortalorPhieu = New System.Windows.Forms.Panel
        Me.txtghichu = New LrSystemCore.LrTextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtSoPhieu = New LrSystemCore.LrTextBox
        Me.labelSoPhieu = New System.Windows.Forms.Label
        Me.labStatus = New System.Windows.Forms.Label
        Me.txtkhoxuat = New LrSystemCore.LrTextBox
        Me.txtloaiphieu = New LrSystemCore.LrTextBox
        Me.btnSuaGhiChu = New System.Windows.Forms.Button
        Me.btnSuaNgay = New System.Windows.Forms.Button
        Me.ucdateNgayPhieu = New LrSystemCore.uc_NgayGio
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.labelNgay = New System.Windows.Forms.Label
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.btnLamTuoiDS = New System.Windows.Forms.Button
        Me.cbonam = New LrSystemCore.LrComboBox
        Me.cbothang = New LrSystemCore.LrComboBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dgvdsphieu = New LrSystemCore.LrDataGridView
        Me.Label1 = New System.Windows.Forms.Label
        Me.pandsphieu = New System.Windows.Forms.Panel
        Me.grskho = New LrSystemCore.GridSearch
        Me.panbottom.SuspendLayout()
        DirectCast(Me.btnInPhieuXuat.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInPhieuXuat.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieuXuat.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieuXuat.PanelFooter.SuspendLayout()
        Me.btnInPhieuXuat.PanelOptions.SuspendLayout()
        CType(Me.btnInPhieuXuat, System.Windows.Forms.Control).SuspendLayout()
        Me.panmain.SuspendLayout()
        Me.pandschitiet.SuspendLayout()
        CType(Me.dgvchitiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panDortalorPhieu.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvdsphieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pandsphieu.SuspendLayout()
        Me.SuspendLayout()
        '
        'panbottom
        '
        Me.panbottom.Controls.Add(Me.btnThem)
        Me.panbottom.Controls.Add(Me.btnSua)
        Me.panbottom.Controls.Add(Me.btnLuu)
        Me.panbottom.Controls.Add(Me.btnXoa)
        Me.panbottom.Controls.Add(Me.btnInPhieuXuat)
        Me.panbottom.Controls.Add(Me.btnClose)
        Me.panbottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panbottom.Location = New System.Drawing.Point(250, 431)
        Me.panbottom.Name = "panbottom"
        Me.panbottom.Size = New System.Drawing.Size(1014, 30)
        Me.panbottom.TabIndex = 4
        '
        'btnThem
        '
        Me.btnThem.BackColor = System.Drawing.Color.White
        Me.btnThem.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Add
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(459, 0)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(100, 30)
        Me.btnThem.TabIndex = 9
        Me.btnThem.TabStop = False
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = False
        '
        'btnSua
        '
        Me.btnSua.BackColor = System.Drawing.Color.White
        Me.btnSua.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(559, 0)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(84, 30)
        Me.btnSua.TabIndex = 7
        Me.btnSua.TabStop = False
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = False
        '
        'btnLuu
        '
        Me.btnLuu.BackColor = System.Drawing.Color.White
        Me.btnLuu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLuu.Enabled = False
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(643, 0)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(80, 30)
        Me.btnLuu.TabIndex = 5
        Me.btnLuu.TabStop = False
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = False
        '
        'btnXoa
        '
        Me.btnXoa.BackColor = System.Drawing.Color.White
        Me.btnXoa.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(723, 0)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(84, 30)
        Me.btnXoa.TabIndex = 8
        Me.btnXoa.TabStop = False
        Me.btnXoa.Text = "Xóa (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = False
        '
        'btnInPhieuXuat
        '
        Me.btnInPhieuXuat.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuXuat.CheckInLuon.AutoSize = True
        Me.btnInPhieuXuat.CheckInLuon.Location = New System.Drawing.Point(79, 4)
        Me.btnInPhieuXuat.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieuXuat.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieuXuat.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieuXuat.CheckInLuon.TabIndex = 0
        Me.btnInPhieuXuat.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieuXuat.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInPhieuXuat.CheckMacDinh
        '
        Me.btnInPhieuXuat.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuXuat.CheckMacDinh.AutoSize = True
        Me.btnInPhieuXuat.CheckMacDinh.Location = New System.Drawing.Point(146, 4)
        Me.btnInPhieuXuat.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieuXuat.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieuXuat.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhieuXuat.CheckMacDinh.TabIndex = 0
        Me.btnInPhieuXuat.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieuXuat.CheckMacDinh.UseVisualStyleBackColor = True
        '
        'btnInPhieuXuat.chkInLuon
        '
        Me.btnInPhieuXuat.chkInLuon = Me.btnInPhieuXuat.CheckInLuon
        Me.btnInPhieuXuat.Dock = System.Windows.Forms.DockStyle.Right
        '
        'btnInPhieuXuat.ExPanel
        '
        Me.btnInPhieuXuat.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieuXuat.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnInPhieuXuat.ExPanel.Location = New System.Drawing.Point(889, 181)
        Me.btnInPhieuXuat.ExPanel.Name = "ExPanel"
        Me.btnInPhieuXuat.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieuXuat.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieuXuat.ExPanel.TabIndex = 0
        Me.btnInPhieuXuat.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        '
        'btnInPhieuXuat.FlowPanelCheck
        '
        Me.btnInPhieuXuat.FlowPanelCheck.AutoSize = True
        Me.btnInPhieuXuat.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieuXuat.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieuXuat.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.btnInPhieuXuat.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieuXuat.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInPhieuXuat.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieuXuat.FlowPanelCheck.WrapContents = False
        '
        'btnInPhieuXuat.FlowPanelSettings
        '
        Me.btnInPhieuXuat.FlowPanelSettings.AutoSize = True
        Me.btnInPhieuXuat.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieuXuat.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieuXuat.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieuXuat.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieuXuat.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnInPhieuXuat.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieuXuat.FlowPanelSettings.WrapContents = False
        Me.btnInPhieuXuat.Image = Global.My.Resources.Resources.Print
        Me.btnInPhieuXuat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieuXuat.KeyMauIn = "Rpt_DuocXuatKho"
        Me.btnInPhieuXuat.KeyMIni = "btnInDuocPhieuXuatKho"
        '
        'btnInPhieuXuat.LinkLeGiay
        '
        Me.btnInPhieuXuat.LinkLeGiay.AutoSize = True
        Me.btnInPhieuXuat.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieuXuat.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuXuat.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieuXuat.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieuXuat.LinkLeGiay.TabIndex = 0
        Me.btnInPhieuXuat.LinkLeGiay.TabStop = True
        Me.btnInPhieuXuat.LinkLeGiay.Text = "LG"
        '
        'btnInPhieuXuat.LinkLichSu
        '
        Me.btnInPhieuXuat.LinkLichSu.AutoSize = True
        Me.btnInPhieuXuat.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInPhieuXuat.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuXuat.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieuXuat.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuXuat.LinkLichSu.TabIndex = 0
        Me.btnInPhieuXuat.LinkLichSu.TabStop = True
        Me.btnInPhieuXuat.LinkLichSu.Text = "LS"
        '
        'btnInPhieuXuat.LinkThietLap
        '
        Me.btnInPhieuXuat.LinkThietLap.AutoSize = True
        Me.btnInPhieuXuat.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInPhieuXuat.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuXuat.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieuXuat.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuXuat.LinkThietLap.TabIndex = 0
        Me.btnInPhieuXuat.LinkThietLap.TabStop = True
        Me.btnInPhieuXuat.LinkThietLap.Text = "TL"
        Me.btnInPhieuXuat.Location = New System.Drawing.Point(807, 0)
        Me.btnInPhieuXuat.Name = "btnInPhieuXuat"
        Me.btnInPhieuXuat.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnInPhieuXuat.PanelFooter
        '
        Me.btnInPhieuXuat.PanelFooter.Controls.Add(Me.chkChonDonGiaIn)
        Me.btnInPhieuXuat.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInPhieuXuat.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieuXuat.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieuXuat.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInPhieuXuat.PanelFooter.TabIndex = 0
        '
        'btnInPhieuXuat.PanelHeader
        '
        Me.btnInPhieuXuat.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieuXuat.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieuXuat.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieuXuat.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInPhieuXuat.PanelHeader.TabIndex = 0
        '
        'btnInPhieuXuat.PanelLeft
        '
        Me.btnInPhieuXuat.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieuXuat.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieuXuat.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieuXuat.PanelLeft.TabIndex = 0
        '
        'btnInPhieuXuat.PanelOptions
        '
        Me.btnInPhieuXuat.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieuXuat.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieuXuat.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieuXuat.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInPhieuXuat.PanelOptions.TabIndex = 0
        '
        'btnInPhieuXuat.PanelRight
        '
        Me.btnInPhieuXuat.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieuXuat.PanelRight.Name = "PnlRight"
        Me.btnInPhieuXuat.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieuXuat.PanelRight.TabIndex = 1
        Me.btnInPhieuXuat.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuXuat.PopupAutoHide = LrSystemCore.PopupAutoHides.Enable
        Me.btnInPhieuXuat.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuXuat.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Down
        CType(Me.btnInPhieuXuat, System.Windows.Forms.Control).Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieuXuat.SplitImage = Global.My.Resources.Resources.ArrowDown
        CType(Me.btnInPhieuXuat, System.Windows.Forms.Control).TabIndex = 10
        Me.btnInPhieuXuat.Text = "&In phiếu"
        Me.btnInPhieuXuat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkChonDonGiaIn
        '
        Me.chkChonDonGiaIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkChonDonGiaIn.AutoSize = True
        Me.chkChonDonGiaIn.Location = New System.Drawing.Point(133, 4)
        Me.chkChonDonGiaIn.Name = "chkChonDonGiaIn"
        Me.chkChonDonGiaIn.Size = New System.Drawing.Size(85, 20)
        Me.chkChonDonGiaIn.TabIndex = 2
        Me.chkChonDonGiaIn.Text = "In giá xuất"
        Me.chkChonDonGiaIn.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.BackColor = System.Drawing.Color.White
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = Global.My.Resources.Resources.Thoat
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(912, 0)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(102, 30)
        Me.btnClose.TabIndex = 6
        Me.btnClose.TabStop = False
        Me.btnClose.Text = "Thoát (Esc)"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = False
        '
        'panmain
        '
        Me.panmain.Controls.Add(Me.pandschitiet)
        Me.panmain.Controls.Add(Me.panDortalorPhieu)
        Me.panmain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panmain.Location = New System.Drawing.Point(250, 0)
        Me.panmain.Name = "panmain"
        Me.panmain.Size = New System.Drawing.Size(1014, 431)
        Me.panmain.TabIndex = 2
        '
        'pandschitiet
        '
        Me.pandschitiet.Controls.Add(Me.dgvchitiet)
        Me.pandschitiet.Controls.Add(Me.Panel3)
        Me.pandschitiet.Controls.Add(Me.Panel2)
        Me.pandschitiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pandschitiet.Location = New System.Drawing.Point(0, 52)
        Me.pandschitiet.Name = "pandschitiet"
        Me.pandschitiet.Size = New System.Drawing.Size(1014, 379)
        Me.pandschitiet.TabIndex = 3
        '
        'dgvchitiet
        '
        Me.dgvchitiet.AllowUserToAddRows = False
        Me.dgvchitiet.AllowUserToDeleteRows = False
        Me.dgvchitiet.AllowUserToResizeColumns = False
        Me.dgvchitiet.AllowUserToResizeRows = False
        Me.dgvchitiet.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvchitiet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvchitiet.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvchitiet.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle
        Me.dgvchitiet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvchitiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvchitiet.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvchitiet.GridColor = System.Drawing.Color.LightGray
        Me.dgvchitiet.Location = New System.Drawing.Point(0, 29)
        Me.dgvchitiet.LrDangVaoDong = False
        Me.dgvchitiet.LrDangVaoO = False
        Me.dgvchitiet.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvchitiet.MultiSelect = False
        Me.dgvchitiet.Name = "dgvchitiet"
        Me.dgvchitiet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvchitiet.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvchitiet.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvchitiet.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvchitiet.Size = New System.Drawing.Size(1014, 327)
        Me.dgvchitiet.TabIndex = 0
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LightGray
        Me.Panel3.Controls.Add(Me.multiloaidichvu)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.chklaytatca)
        Me.Panel3.Controls.Add(Me.labTTChiTietPhieu)
        Me.Panel3.Controls.Add(Me.labxoadong)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1014, 29)
        Me.Panel3.TabIndex = 2
        '
        'multiloaidichvu
        '
        Me.multiloaidichvu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.multiloaidichvu.AutoText = False
        Me.multiloaidichvu.GridSearchTargetColums = ""
        Me.multiloaidichvu.Location = New System.Drawing.Point(717, 1)
        Me.multiloaidichvu.Name = "multiloaidichvu"
        Me.multiloaidichvu.Size = New System.Drawing.Size(206, 26)
        Me.multiloaidichvu.TabIndex = 177
        Me.multiloaidichvu.Text = "Loại dịch vụ"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.LightGray
        Me.Label5.Location = New System.Drawing.Point(643, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 16)
        Me.Label5.TabIndex = 178
        Me.Label5.Text = "Danh mục:"
        '
        'chklaytatca
        '
        Me.chklaytatca.AutoSize = True
        Me.chklaytatca.CheckedNumber = 0
        Me.chklaytatca.Dock = System.Windows.Forms.DockStyle.Right
        Me.chklaytatca.Location = New System.Drawing.Point(931, 0)
        Me.chklaytatca.Name = "chklaytatca"
        Me.chklaytatca.Size = New System.Drawing.Size(83, 29)
        Me.chklaytatca.TabIndex = 2
        Me.chklaytatca.Text = "Lấy tất cả"
        Me.chklaytatca.UseVisualStyleBackColor = True
        '
        'labTTChiTietPhieu
        '
        Me.labTTChiTietPhieu.AutoSize = True
        Me.labTTChiTietPhieu.BackColor = System.Drawing.Color.LightGray
        Me.labTTChiTietPhieu.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTTChiTietPhieu.ForeColor = System.Drawing.Color.Black
        Me.labTTChiTietPhieu.Location = New System.Drawing.Point(3, 3)
        Me.labTTChiTietPhieu.Name = "labTTChiTietPhieu"
        Me.labTTChiTietPhieu.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.labTTChiTietPhieu.Size = New System.Drawing.Size(121, 21)
        Me.labTTChiTietPhieu.TabIndex = 0
        Me.labTTChiTietPhieu.Text = "CHI TIẾT PHIẾU"
        '
        'labxoadong
        '
        Me.labxoadong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labxoadong.AutoSize = True
        Me.labxoadong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labxoadong.ForeColor = System.Drawing.Color.Red
        Me.labxoadong.Location = New System.Drawing.Point(135, 6)
        Me.labxoadong.Name = "labxoadong"
        Me.labxoadong.Size = New System.Drawing.Size(102, 16)
        Me.labxoadong.TabIndex = 1
        Me.labxoadong.Text = "(*) F7: Xóa dòng"
        Me.ttInfo.SetToolTip(Me.labxoadong, "Phím tắt F7: Xóa dòng đang chọn")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.labtongtienxuat)
        Me.Panel2.Controls.Add(Me.grsChiTiet)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 356)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1014, 23)
        Me.Panel2.TabIndex = 1
        '
        'labtongtienxuat
        '
        Me.labtongtienxuat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labtongtienxuat.AutoSize = True
        Me.labtongtienxuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labtongtienxuat.ForeColor = System.Drawing.Color.Red
        Me.labtongtienxuat.Location = New System.Drawing.Point(834, 2)
        Me.labtongtienxuat.Name = "labtongtienxuat"
        Me.labtongtienxuat.Size = New System.Drawing.Size(177, 18)
        Me.labtongtienxuat.TabIndex = 4
        Me.labtongtienxuat.Text = "Tổng tiền: 99.999.999.999"
        '
        'grsChiTiet
        '
        Me.grsChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsChiTiet.DataGridView = Me.dgvchitiet
        Me.grsChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsChiTiet.Location = New System.Drawing.Point(0, 1)
        Me.grsChiTiet.Name = "grsChiTiet"
        Me.grsChiTiet.Size = New System.Drawing.Size(305, 22)
        Me.grsChiTiet.TabIndex = 3
        Me.grsChiTiet.TargetColumns = "mahh, maview, tenhh"
        Me.grsChiTiet.WatermarkText = "Tìm kiếm thuốc - vật tư..."
        '
        'panDortalorPhieu
        '
        Me.panDortalorPhieu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panDortalorPhieu.Controls.Add(Me.txtghichu)
        Me.panDortalorPhieu.Controls.Add(Me.Label8)
        Me.panDortalorPhieu.Controls.Add(Me.txtSoPhieu)
        Me.panDortalorPhieu.Controls.Add(Me.labelSoPhieu)
        Me.panDortalorPhieu.Controls.Add(Me.labStatus)
        Me.panDortalorPhieu.Controls.Add(Me.txtkhoxuat)
        Me.panDortalorPhieu.Controls.Add(Me.txtloaiphieu)
        Me.panDortalorPhieu.Controls.Add(Me.btnSuaGhiChu)
        Me.panDortalorPhieu.Controls.Add(Me.btnSuaNgay)
        Me.panDortalorPhieu.Controls.Add(Me.ucdateNgayPhieu)
        Me.panDortalorPhieu.Controls.Add(Me.Label2)
        Me.panDortalorPhieu.Controls.Add(Me.Label3)
        Me.panDortalorPhieu.Controls.Add(Me.labelNgay)
        Me.panDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.panDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.panDortalorPhieu.Name = "panDortalorPhieu"
        Me.panDortalorPhieu.Size = New System.Drawing.Size(1014, 52)
        Me.panDortalorPhieu.TabIndex = 0
        '
        'txtghichu
        '
        Me.txtghichu.BackColor = System.Drawing.Color.White
        Me.txtghichu.Location = New System.Drawing.Point(378, 28)
        Me.txtghichu.LrBatBuoc = False
        Me.txtghichu.LrKichThuocLuoi = New System.Drawing.Size(343, 133)
        Me.txtghichu.LrNhapTuDo = True
        Me.txtghichu.LrTuDongLaynguon = False
        Me.txtghichu.LrXoDeChon = False
        Me.txtghichu.Name = "txtghichu"
        Me.txtghichu.ReadOnly = True
        Me.txtghichu.Size = New System.Drawing.Size(322, 22)
        Me.txtghichu.TabIndex = 10
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(307, 31)
        Me.Label8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(54, 16)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Ghi chú:"
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.BackColor = System.Drawing.Color.White
        Me.txtSoPhieu.ForeColor = System.Drawing.Color.Red
        Me.txtSoPhieu.Location = New System.Drawing.Point(378, 2)
        Me.txtSoPhieu.LrBatBuoc = False
        Me.txtSoPhieu.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtSoPhieu.LrNhapTuDo = True
        Me.txtSoPhieu.LrTuDongLaynguon = False
        Me.txtSoPhieu.LrXoDeChon = False
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.ReadOnly = True
        Me.txtSoPhieu.Size = New System.Drawing.Size(124, 22)
        Me.txtSoPhieu.TabIndex = 3
        Me.txtSoPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'labelSoPhieu
        '
        Me.labelSoPhieu.AutoSize = True
        Me.labelSoPhieu.Location = New System.Drawing.Point(308, 5)
        Me.labelSoPhieu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelSoPhieu.Name = "labelSoPhieu"
        Me.labelSoPhieu.Size = New System.Drawing.Size(63, 16)
        Me.labelSoPhieu.TabIndex = 2
        Me.labelSoPhieu.Text = "Số phiếu:"
        '
        'labStatus
        '
        Me.labStatus.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labStatus.AutoSize = True
        Me.labStatus.BackColor = System.Drawing.Color.WhiteSmoke
        Me.labStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labStatus.ForeColor = System.Drawing.Color.Red
        Me.labStatus.Location = New System.Drawing.Point(913, 32)
        Me.labStatus.Name = "labStatus"
        Me.labStatus.Size = New System.Drawing.Size(95, 16)
        Me.labStatus.TabIndex = 11
        Me.labStatus.Text = "lab Trạng thái"
        Me.labStatus.Visible = False
        '
        'txtkhoxuat
        '
        Me.txtkhoxuat.BackColor = System.Drawing.Color.White
        Me.txtkhoxuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtkhoxuat.ForeColor = System.Drawing.Color.Blue
        Me.txtkhoxuat.Location = New System.Drawing.Point(79, 27)
        Me.txtkhoxuat.LrBatBuoc = False
        Me.txtkhoxuat.LrCauLenhNguon = "spgetdmkk"
        Me.txtkhoxuat.LrCotGiaTri = "makk"
        Me.txtkhoxuat.LrCotHienThi = "tenkk"
        Me.txtkhoxuat.LrCotTimKiem = "makk,tenkk,sapxep"
        Me.txtkhoxuat.LrCotTimKiemEn = "tenkk"
        Me.txtkhoxuat.LrDieuKienLoc = "not maloaikk = 6"
        Me.txtkhoxuat.LrDinhDangTieuDe = "makk|H=Mã|W=30;tenkk|H=Tên|W=FILL"
        Me.txtkhoxuat.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtkhoxuat.Name = "txtkhoxuat"
        Me.txtkhoxuat.ReadOnly = True
        Me.txtkhoxuat.Size = New System.Drawing.Size(226, 23)
        Me.txtkhoxuat.TabIndex = 8
        '
        'txtloaiphieu
        '
        Me.txtloaiphieu.BackColor = System.Drawing.Color.White
        Me.txtloaiphieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtloaiphieu.ForeColor = System.Drawing.Color.Blue
        Me.txtloaiphieu.Location = New System.Drawing.Point(79, 2)
        Me.txtloaiphieu.LrBatBuoc = False
        Me.txtloaiphieu.LrCauLenhNguon = "spgetdmloaiphieu"
        Me.txtloaiphieu.LrCotGiaTri = "maloai"
        Me.txtloaiphieu.LrCotHienThi = "tenloai"
        Me.txtloaiphieu.LrCotTimKiem = "maloai,tenloai"
        Me.txtloaiphieu.LrCotTimKiemEn = "tenloai"
        Me.txtloaiphieu.LrDieuKienLoc = "loai = 1"
        Me.txtloaiphieu.LrDinhDangTieuDe = "maloai|H=Mã|W=30;tenloai|H=Tên|W=FILL"
        Me.txtloaiphieu.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtloaiphieu.LrTenBang = "dmloaiphieu,dmloailydothongke"
        Me.txtloaiphieu.Name = "txtloaiphieu"
        Me.txtloaiphieu.ReadOnly = True
        Me.txtloaiphieu.Size = New System.Drawing.Size(226, 23)
        Me.txtloaiphieu.TabIndex = 1
        '
        'btnSuaGhiChu
        '
        Me.btnSuaGhiChu.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSuaGhiChu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaGhiChu.Image = Global.My.Resources.Resources.Sua
        Me.btnSuaGhiChu.Location = New System.Drawing.Point(702, 28)
        Me.btnSuaGhiChu.Name = "btnSuaGhiChu"
        Me.btnSuaGhiChu.Size = New System.Drawing.Size(19, 22)
        Me.btnSuaGhiChu.TabIndex = 6
        Me.btnSuaGhiChu.TabStop = False
        Me.ttInfo.SetToolTip(Me.btnSuaGhiChu, "Sửa ghi chú")
        Me.btnSuaGhiChu.UseVisualStyleBackColor = True
        '
        'btnSuaNgay
        '
        Me.btnSuaNgay.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSuaNgay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaNgay.Image = Global.My.Resources.Resources.Sua
        Me.btnSuaNgay.Location = New System.Drawing.Point(702, 2)
        Me.btnSuaNgay.Name = "btnSuaNgay"
        Me.btnSuaNgay.Size = New System.Drawing.Size(19, 22)
        Me.btnSuaNgay.TabIndex = 6
        Me.btnSuaNgay.TabStop = False
        Me.btnSuaNgay.UseVisualStyleBackColor = True
        '
        'ucdateNgayPhieu
        '
        Me.ucdateNgayPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.ucdateNgayPhieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucdateNgayPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdateNgayPhieu.Location = New System.Drawing.Point(576, 2)
        Me.ucdateNgayPhieu.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.TextBox
        Me.ucdateNgayPhieu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdateNgayPhieu.Name = "ucdateNgayPhieu"
        Me.ucdateNgayPhieu.ReadOnly = True
        Me.ucdateNgayPhieu.Size = New System.Drawing.Size(124, 22)
        Me.ucdateNgayPhieu.TabIndex = 5
        Me.ucdateNgayPhieu.Value = New Date(CType(0, Long))
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(506, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Ngày lập:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 31)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(60, 16)
        Me.Label3.TabIndex = 7
        Me.Label3.Text = "Kho xuất:"
        '
        'labelNgay
        '
        Me.labelNgay.AutoSize = True
        Me.labelNgay.Location = New System.Drawing.Point(3, 6)
        Me.labelNgay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelNgay.Name = "labelNgay"
        Me.labelNgay.Size = New System.Drawing.Size(72, 16)
        Me.labelNgay.TabIndex = 0
        Me.labelNgay.Text = "Loại phiếu:"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.btnLamTuoiDS)
        Me.Panel4.Controls.Add(Me.cbonam)
        Me.Panel4.Controls.Add(Me.cbothang)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(250, 28)
        Me.Panel4.TabIndex = 5
        '
        'btnLamTuoiDS
        '
        Me.btnLamTuoiDS.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLamTuoiDS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLamTuoiDS.Image = Global.My.Resources.Resources.Refresh
        Me.btnLamTuoiDS.Location = New System.Drawing.Point(223, 2)
        Me.btnLamTuoiDS.Name = "btnLamTuoiDS"
        Me.btnLamTuoiDS.Size = New System.Drawing.Size(24, 24)
        Me.btnLamTuoiDS.TabIndex = 5
        Me.btnLamTuoiDS.TabStop = False
        Me.btnLamTuoiDS.UseVisualStyleBackColor = True
        '
        'cbonam
        '
        Me.cbonam.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbonam.FormattingEnabled = True
        Me.cbonam.Location = New System.Drawing.Point(115, 2)
        Me.cbonam.LrDinhDangTieuDe = "display|H=Tên|W=FILL"
        Me.cbonam.LrHienTimKiem = False
        Me.cbonam.LrKichThuocLuoi = New System.Drawing.Size(105, 133)
        Me.cbonam.Name = "cbonam"
        Me.cbonam.SelectedItem = Nothing
        Me.cbonam.Size = New System.Drawing.Size(105, 24)
        Me.cbonam.TabIndex = 4
        '
        'cbothang
        '
        Me.cbothang.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbothang.FormattingEnabled = True
        Me.cbothang.Location = New System.Drawing.Point(2, 2)
        Me.cbothang.LrDinhDangTieuDe = "display|H=Tên|W=FILL"
        Me.cbothang.LrHienTimKiem = False
        Me.cbothang.LrKichThuocLuoi = New System.Drawing.Size(112, 133)
        Me.cbothang.LrSuDungF4 = False
        Me.cbothang.Name = "cbothang"
        Me.cbothang.SelectedItem = Nothing
        Me.cbothang.Size = New System.Drawing.Size(108, 24)
        Me.cbothang.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dgvdsphieu)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(250, 411)
        Me.Panel1.TabIndex = 6
        '
        'dgvdsphieu
        '
        Me.dgvdsphieu.AllowUserToAddRows = False
        Me.dgvdsphieu.AllowUserToDeleteRows = False
        Me.dgvdsphieu.AllowUserToResizeColumns = False
        Me.dgvdsphieu.AllowUserToResizeRows = False
        Me.dgvdsphieu.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvdsphieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvdsphieu.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvdsphieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvdsphieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvdsphieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvdsphieu.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvdsphieu.GridColor = System.Drawing.Color.LightGray
        Me.dgvdsphieu.Location = New System.Drawing.Point(0, 0)
        Me.dgvdsphieu.LrDangVaoDong = False
        Me.dgvdsphieu.LrDangVaoO = False
        Me.dgvdsphieu.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvdsphieu.MultiSelect = False
        Me.dgvdsphieu.Name = "dgvdsphieu"
        Me.dgvdsphieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvdsphieu.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvdsphieu.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvdsphieu.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvdsphieu.Size = New System.Drawing.Size(249, 411)
        Me.dgvdsphieu.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Black
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Location = New System.Drawing.Point(249, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1, 411)
        Me.Label1.TabIndex = 4
        '
        'pandsphieu
        '
        Me.pandsphieu.Controls.Add(Me.Panel1)
        Me.pandsphieu.Controls.Add(Me.Panel4)
        Me.pandsphieu.Controls.Add(Me.grskho)
        Me.pandsphieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pandsphieu.Location = New System.Drawing.Point(0, 0)
        Me.pandsphieu.Name = "pandsphieu"
        Me.pandsphieu.Size = New System.Drawing.Size(250, 461)
        Me.pandsphieu.TabIndex = 1
        '
        'grskho
        '
        Me.grskho.BackColor = System.Drawing.SystemColors.Window
        Me.grskho.DataGridView = Me.dgvdsphieu
        Me.grskho.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grskho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grskho.Location = New System.Drawing.Point(0, 439)
        Me.grskho.Name = "grskho"
        Me.grskho.Size = New System.Drawing.Size(250, 22)
        Me.grskho.TabIndex = 2
        Me.grskho.TargetColumns = "sophieu"
        Me.grskho.WatermarkText = "Tìm kiếm phiếu..."
        '
        'frmXuatDungChung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 461)
        Me.Controls.Add(Me.panmain)
        Me.Controls.Add(Me.panbottom)
        Me.Controls.Add(Me.pandsphieu)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmXuatDungChung"
        Me.Text = "Xuất dùng chung"
        Me.panbottom.ResumeLayout(False)
        DirectCast(Me.btnInPhieuXuat.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        Me.btnInPhieuXuat.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieuXuat.FlowPanelCheck.PerformLayout()
        Me.btnInPhieuXuat.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieuXuat.FlowPanelSettings.PerformLayout()
        Me.btnInPhieuXuat.PanelFooter.ResumeLayout(False)
        Me.btnInPhieuXuat.PanelFooter.PerformLayout()
        Me.btnInPhieuXuat.PanelOptions.ResumeLayout(False)
        Me.btnInPhieuXuat.PanelOptions.PerformLayout()
        CType(Me.btnInPhieuXuat, System.Windows.Forms.Control).ResumeLayout(False)
        Me.panmain.ResumeLayout(False)
        Me.pandschitiet.ResumeLayout(False)
        CType(Me.dgvchitiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.panDortalorPhieu.ResumeLayout(False)
        Me.panDortalorPhieu.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.dgvdsphieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pandsphieu.ResumeLayout(False)
        Me.pandsphieu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
