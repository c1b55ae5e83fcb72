Partial Class frmTraCuuBnTreo
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraCuuBnTreo))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcNgayDK_CellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcNgayRV_CellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcTongChiPhi_CellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcTienPhaiNop_CellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcTienDaNop_CellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcTienThieu_CellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_DonGia As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_NgayRV As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_KRV As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_NgayTT As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_TrangThai As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_TongDaNop As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_TienThieu As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_TrangThai11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle_TrangThai12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblSoLuong = New System.Windows.Forms.Label()
        Me.fpnExecState = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDuKien = New System.Windows.Forms.Label()
        Me.lblDaQua = New System.Windows.Forms.Label()
        Me.lblBatDau = New System.Windows.Forms.Label()
        Me.lblHoanThanh = New System.Windows.Forms.Label()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnXoaBenhNhan = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnNap = New System.Windows.Forms.Button()
        Me.lblMore = New System.Windows.Forms.LinkLabel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.fpnDieuKien = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnLine1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsKhoa = New LrSystemCore.MultiSelect()
        Me.mtsPhong = New LrSystemCore.MultiSelect()
        Me.fpnLine2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsDoiTuong = New LrSystemCore.MultiSelect()
        Me.mtsDangDT = New LrSystemCore.MultiSelect()
        Me.fpnLine3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsNoiCapThe = New LrSystemCore.MultiSelect()
        Me.mtsMaThe = New LrSystemCore.MultiSelect()
        Me.fpnLine4 = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsXML = New LrSystemCore.MultiSelect()
        Me.mtsCoChiPhi = New LrSystemCore.MultiSelect()
        Me.fpnLine5 = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsDaKham = New LrSystemCore.MultiSelect()
        Me.mtsKhoanCoCP = New LrSystemCore.MultiSelect()
        Me.fpnSoNgayTreo = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtSoNgayTreo = New System.Windows.Forms.TextBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fpnSearch = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.dtgDanhSachBN = New System.Windows.Forms.DataGridView()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcMaKCB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcHoTen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgaySinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcPhong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaThe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayDK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayRV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTongChiPhi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienPhaiNop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienDaNop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienThieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoNgayTreo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTrangThai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDaThu = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcDaLamCLS = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.lblTim = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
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
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.grgNhom = New LrSystemCore.GridGrouper(Me.components)
        Me.Label10 = New System.Windows.Forms.Label()
        Me.mtsTrangThaiBN = New LrSystemCore.MultiSelect()
        Me.pnlFooter.SuspendLayout()
        Me.fpnInfo.SuspendLayout()
        Me.fpnExecState.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.fpnDieuKien.SuspendLayout()
        Me.fpnLine1.SuspendLayout()
        Me.fpnLine2.SuspendLayout()
        Me.fpnLine3.SuspendLayout()
        Me.fpnLine4.SuspendLayout()
        Me.fpnLine5.SuspendLayout()
        Me.fpnSoNgayTreo.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.fpnSearch.SuspendLayout()
        CType(Me.dtgDanhSachBN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnInfo)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 575)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 2
        '
        'fpnInfo
        '
        Me.fpnInfo.AutoSize = True
        Me.fpnInfo.Controls.Add(Me.lblSoLuong)
        Me.fpnInfo.Controls.Add(Me.fpnExecState)
        Me.fpnInfo.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnInfo.Location = New System.Drawing.Point(0, 0)
        Me.fpnInfo.Name = "fpnInfo"
        Me.fpnInfo.Size = New System.Drawing.Size(591, 36)
        Me.fpnInfo.TabIndex = 10
        Me.fpnInfo.WrapContents = False
        '
        'lblSoLuong
        '
        Me.lblSoLuong.AutoSize = True
        Me.lblSoLuong.Location = New System.Drawing.Point(3, 9)
        Me.lblSoLuong.Margin = New System.Windows.Forms.Padding(3, 9, 3, 0)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(92, 16)
        Me.lblSoLuong.TabIndex = 1
        Me.lblSoLuong.Text = "Tổng số: 9999"
        '
        'fpnExecState
        '
        Me.fpnExecState.AutoSize = True
        Me.fpnExecState.Controls.Add(Me.lblDuKien)
        Me.fpnExecState.Controls.Add(Me.lblDaQua)
        Me.fpnExecState.Controls.Add(Me.lblBatDau)
        Me.fpnExecState.Controls.Add(Me.lblHoanThanh)
        Me.fpnExecState.Location = New System.Drawing.Point(101, 6)
        Me.fpnExecState.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.fpnExecState.Name = "fpnExecState"
        Me.fpnExecState.Size = New System.Drawing.Size(487, 22)
        Me.fpnExecState.TabIndex = 7
        Me.fpnExecState.WrapContents = False
        '
        'lblDuKien
        '
        Me.lblDuKien.AutoSize = True
        Me.lblDuKien.BackColor = System.Drawing.Color.Transparent
        Me.lblDuKien.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuKien.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDuKien.Location = New System.Drawing.Point(3, 3)
        Me.lblDuKien.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.lblDuKien.Name = "lblDuKien"
        Me.lblDuKien.Size = New System.Drawing.Size(115, 16)
        Me.lblDuKien.TabIndex = 1
        Me.lblDuKien.Text = "Dự kiến: 00:00:00"
        Me.lblDuKien.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDaQua
        '
        Me.lblDaQua.AutoSize = True
        Me.lblDaQua.BackColor = System.Drawing.Color.Transparent
        Me.lblDaQua.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDaQua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDaQua.Location = New System.Drawing.Point(118, 3)
        Me.lblDaQua.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblDaQua.Name = "lblDaQua"
        Me.lblDaQua.Size = New System.Drawing.Size(92, 16)
        Me.lblDaQua.TabIndex = 1
        Me.lblDaQua.Text = "→ 00:00:00 ←"
        Me.lblDaQua.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBatDau
        '
        Me.lblBatDau.AutoSize = True
        Me.lblBatDau.BackColor = System.Drawing.Color.Transparent
        Me.lblBatDau.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatDau.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBatDau.Location = New System.Drawing.Point(210, 3)
        Me.lblBatDau.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblBatDau.Name = "lblBatDau"
        Me.lblBatDau.Size = New System.Drawing.Size(115, 16)
        Me.lblBatDau.TabIndex = 1
        Me.lblBatDau.Text = "Bắt đầu: 00:00:00"
        Me.lblBatDau.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHoanThanh
        '
        Me.lblHoanThanh.AutoSize = True
        Me.lblHoanThanh.BackColor = System.Drawing.Color.Transparent
        Me.lblHoanThanh.ForeColor = System.Drawing.Color.SaddleBrown
        Me.lblHoanThanh.Location = New System.Drawing.Point(328, 3)
        Me.lblHoanThanh.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHoanThanh.Name = "lblHoanThanh"
        Me.lblHoanThanh.Size = New System.Drawing.Size(156, 16)
        Me.lblHoanThanh.TabIndex = 2
        Me.lblHoanThanh.Text = "00/0000 - 00/00 - 0.05s/bn"
        Me.lblHoanThanh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInPhieu)
        Me.fpnButons.Controls.Add(Me.btnExcel)
        Me.fpnButons.Controls.Add(Me.btnXoaBenhNhan)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(824, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(440, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(332, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 3
        Me.btnThoat.Text = "      Thoát (&Esc)"
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
        '
        'btnInPhieu.CheckInLuon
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
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(155, 0)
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
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = False
        Me.btnInPhieu.Image = CType(resources.GetObject("btnInPhieu.Image"), System.Drawing.Image)
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InDsBnTreo"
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
        Me.btnInPhieu.Location = New System.Drawing.Point(224, 3)
        Me.btnInPhieu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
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
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.RightBottom
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 2
        Me.btnInPhieu.Text = " &In D.Sách"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhieu, "In danh sách (F9)")
        '
        'btnExcel
        '
        Me.btnExcel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcel.Image = My.Resources.Resources.Excel
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(111, 3)
        Me.btnExcel.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnExcel.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnExcel.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(110, 30)
        Me.btnExcel.TabIndex = 1
        Me.btnExcel.Text = "      E&xcel (F10)"
        Me.ToolTip.SetToolTip(Me.btnExcel, "Xuất Exel (F10)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Xuất dữ liệu ra Excel.")
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnXoaBenhNhan
        '
        Me.btnXoaBenhNhan.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoaBenhNhan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoaBenhNhan.Image = My.Resources.Resources.Xoa
        Me.btnXoaBenhNhan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoaBenhNhan.Location = New System.Drawing.Point(3, 3)
        Me.btnXoaBenhNhan.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnXoaBenhNhan.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnXoaBenhNhan.Name = "btnXoaBenhNhan"
        Me.btnXoaBenhNhan.Size = New System.Drawing.Size(105, 30)
        Me.btnXoaBenhNhan.TabIndex = 0
        Me.btnXoaBenhNhan.Text = "      &Xóa BN"
        Me.ToolTip.SetToolTip(Me.btnXoaBenhNhan, "Xóa bệnh nhân (chỉ những bệnh nhân có thể xóa)")
        Me.btnXoaBenhNhan.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(364, 5)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 23
        Me.Label6.Text = "&Dạng ĐT"
        Me.ToolTip.SetToolTip(Me.Label6, "Dạng điều trị")
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(3, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(100, 16)
        Me.Label5.TabIndex = 18
        Me.Label5.Text = "Đố&i tượng"
        Me.ToolTip.SetToolTip(Me.Label5, "Đối tượng bệnh nhân")
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(3, 5)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(100, 16)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "&Khoa HT"
        Me.ToolTip.SetToolTip(Me.Label7, "Khoa hiện tại của bệnh nhân")
        '
        'btnNap
        '
        Me.btnNap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNap.Image = My.Resources.Resources.Load
        Me.btnNap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNap.Location = New System.Drawing.Point(3, 1)
        Me.btnNap.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.btnNap.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnNap.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnNap.Name = "btnNap"
        Me.btnNap.Size = New System.Drawing.Size(105, 30)
        Me.btnNap.TabIndex = 0
        Me.btnNap.Text = "      Nạp (F5)"
        Me.ToolTip.SetToolTip(Me.btnNap, "Nạp (F5)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nạp danh sách bệnh nhân từ danh sách Mã KCB đã nhập.")
        Me.btnNap.UseVisualStyleBackColor = True
        '
        'lblMore
        '
        Me.lblMore.AutoSize = True
        Me.lblMore.Location = New System.Drawing.Point(3, 8)
        Me.lblMore.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblMore.Name = "lblMore"
        Me.lblMore.Size = New System.Drawing.Size(68, 16)
        Me.lblMore.TabIndex = 504
        Me.lblMore.TabStop = True
        Me.lblMore.Text = "Nhiều hơn"
        Me.ToolTip.SetToolTip(Me.lblMore, "Hiện tất cả điều kiện chọn")
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(3, 5)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Số ngày treo"
        Me.ToolTip.SetToolTip(Me.Label2, "Số ngày tối thiểu mà bệnh nhân chưa phát sinh thêm chi phí")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(364, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "&Phòng HT"
        Me.ToolTip.SetToolTip(Me.Label1, "Phòng hiện tại của bệnh nhân")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(3, 5)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(100, 16)
        Me.Label11.TabIndex = 19
        Me.Label11.Text = "Nơi cấp thẻ"
        Me.ToolTip.SetToolTip(Me.Label11, "Nơi cấp thẻ")
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(364, 5)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(100, 16)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Mã thẻ"
        Me.ToolTip.SetToolTip(Me.Label12, "Mã thẻ")
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(3, 5)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(100, 16)
        Me.Label3.TabIndex = 19
        Me.Label3.Text = "Xuất XML"
        Me.ToolTip.SetToolTip(Me.Label3, "Trạng thái xuất XML")
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(364, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(100, 16)
        Me.Label4.TabIndex = 19
        Me.Label4.Text = "Có chi phí"
        Me.ToolTip.SetToolTip(Me.Label4, "Bệnh nhân có phát sinh chi phí")
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(3, 5)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(100, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Đã khám"
        Me.ToolTip.SetToolTip(Me.Label8, "Trạng thái đã khám")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(364, 5)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(100, 16)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Khoản C.Phí"
        Me.ToolTip.SetToolTip(Me.Label9, "Bệnh nhân chỉ có chi phí thuộc các khoản được chọn")
        '
        'fpnDieuKien
        '
        Me.fpnDieuKien.AutoSize = True
        Me.fpnDieuKien.Controls.Add(Me.fpnLine1)
        Me.fpnDieuKien.Controls.Add(Me.fpnLine2)
        Me.fpnDieuKien.Controls.Add(Me.fpnLine3)
        Me.fpnDieuKien.Controls.Add(Me.fpnLine4)
        Me.fpnDieuKien.Controls.Add(Me.fpnLine5)
        Me.fpnDieuKien.Controls.Add(Me.fpnSoNgayTreo)
        Me.fpnDieuKien.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnDieuKien.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnDieuKien.Location = New System.Drawing.Point(0, 0)
        Me.fpnDieuKien.Name = "fpnDieuKien"
        Me.fpnDieuKien.Padding = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.fpnDieuKien.Size = New System.Drawing.Size(1264, 172)
        Me.fpnDieuKien.TabIndex = 3
        Me.fpnDieuKien.WrapContents = False
        '
        'fpnLine1
        '
        Me.fpnLine1.Controls.Add(Me.Label7)
        Me.fpnLine1.Controls.Add(Me.mtsKhoa)
        Me.fpnLine1.Controls.Add(Me.Label1)
        Me.fpnLine1.Controls.Add(Me.mtsPhong)
        Me.fpnLine1.Controls.Add(Me.Label10)
        Me.fpnLine1.Controls.Add(Me.mtsTrangThaiBN)
        Me.fpnLine1.Location = New System.Drawing.Point(3, 3)
        Me.fpnLine1.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnLine1.Name = "fpnLine1"
        Me.fpnLine1.Size = New System.Drawing.Size(1143, 26)
        Me.fpnLine1.TabIndex = 0
        Me.fpnLine1.WrapContents = False
        '
        'mtsKhoa
        '
        Me.mtsKhoa.CodeMember = "makk"
        Me.mtsKhoa.DefaultSelectAll = True
        Me.mtsKhoa.DisplayMember = "tenkk"
        Me.mtsKhoa.GridSearchTargetColums = ""
        Me.mtsKhoa.Location = New System.Drawing.Point(106, 2)
        Me.mtsKhoa.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsKhoa.Name = "mtsKhoa"
        Me.mtsKhoa.Size = New System.Drawing.Size(252, 22)
        Me.mtsKhoa.TabIndex = 1
        Me.mtsKhoa.Text = "Không chọn"
        Me.mtsKhoa.ValueMember = "makk"
        '
        'mtsPhong
        '
        Me.mtsPhong.AutoFitDropDownWidth = False
        Me.mtsPhong.DefaultSelectAll = True
        Me.mtsPhong.DisplayMember = "tenphong"
        Me.mtsPhong.DropDownWidth = 350
        Me.mtsPhong.ExtendedColumnWidth = 104
        Me.mtsPhong.ExtendedMember = "tenkk"
        Me.mtsPhong.GridSearchTargetColums = ""
        Me.mtsPhong.Location = New System.Drawing.Point(467, 2)
        Me.mtsPhong.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsPhong.Name = "mtsPhong"
        Me.mtsPhong.Size = New System.Drawing.Size(252, 22)
        Me.mtsPhong.TabIndex = 3
        Me.mtsPhong.Text = "Không chọn"
        Me.mtsPhong.ValueMember = "maphong"
        '
        'fpnLine2
        '
        Me.fpnLine2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine2.Controls.Add(Me.Label5)
        Me.fpnLine2.Controls.Add(Me.mtsDoiTuong)
        Me.fpnLine2.Controls.Add(Me.Label6)
        Me.fpnLine2.Controls.Add(Me.mtsDangDT)
        Me.fpnLine2.Location = New System.Drawing.Point(3, 31)
        Me.fpnLine2.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnLine2.Name = "fpnLine2"
        Me.fpnLine2.Size = New System.Drawing.Size(1143, 26)
        Me.fpnLine2.TabIndex = 1
        Me.fpnLine2.WrapContents = False
        '
        'mtsDoiTuong
        '
        Me.mtsDoiTuong.CodeMember = "madoituong"
        Me.mtsDoiTuong.DefaultSelectAll = True
        Me.mtsDoiTuong.DisplayMember = "tendoituong"
        Me.mtsDoiTuong.GridSearchTargetColums = ""
        Me.mtsDoiTuong.Location = New System.Drawing.Point(106, 2)
        Me.mtsDoiTuong.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsDoiTuong.Name = "mtsDoiTuong"
        Me.mtsDoiTuong.Size = New System.Drawing.Size(252, 22)
        Me.mtsDoiTuong.TabIndex = 21
        Me.mtsDoiTuong.Text = "Không chọn"
        Me.mtsDoiTuong.ValueMember = "madoituong"
        '
        'mtsDangDT
        '
        Me.mtsDangDT.CodeMember = "dangdieutri"
        Me.mtsDangDT.DefaultSelectAll = True
        Me.mtsDangDT.DisplayMember = "tendangdieutri"
        Me.mtsDangDT.GridSearchTargetColums = ""
        Me.mtsDangDT.Location = New System.Drawing.Point(467, 2)
        Me.mtsDangDT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsDangDT.Name = "mtsDangDT"
        Me.mtsDangDT.Size = New System.Drawing.Size(252, 22)
        Me.mtsDangDT.TabIndex = 27
        Me.mtsDangDT.Text = "Không chọn"
        Me.mtsDangDT.ValueMember = "dangdieutri"
        '
        'fpnLine3
        '
        Me.fpnLine3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine3.Controls.Add(Me.Label11)
        Me.fpnLine3.Controls.Add(Me.mtsNoiCapThe)
        Me.fpnLine3.Controls.Add(Me.Label12)
        Me.fpnLine3.Controls.Add(Me.mtsMaThe)
        Me.fpnLine3.Location = New System.Drawing.Point(3, 59)
        Me.fpnLine3.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnLine3.Name = "fpnLine3"
        Me.fpnLine3.Size = New System.Drawing.Size(1143, 26)
        Me.fpnLine3.TabIndex = 2
        Me.fpnLine3.Visible = False
        Me.fpnLine3.WrapContents = False
        '
        'mtsNoiCapThe
        '
        Me.mtsNoiCapThe.AutoFitDropDownWidth = False
        Me.mtsNoiCapThe.CodeMember = "manoicapthe"
        Me.mtsNoiCapThe.DisplayMember = "tennoicapthe"
        Me.mtsNoiCapThe.DropDownWidth = 300
        Me.mtsNoiCapThe.ExtendedColumnWidth = 40
        Me.mtsNoiCapThe.ExtendedMember = "mahanhchinh"
        Me.mtsNoiCapThe.GridSearchTargetColums = ""
        Me.mtsNoiCapThe.Location = New System.Drawing.Point(106, 2)
        Me.mtsNoiCapThe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsNoiCapThe.Name = "mtsNoiCapThe"
        Me.mtsNoiCapThe.Size = New System.Drawing.Size(252, 22)
        Me.mtsNoiCapThe.TabIndex = 20
        Me.mtsNoiCapThe.Text = "Không chọn"
        Me.mtsNoiCapThe.ValueMember = "mahanhchinh"
        '
        'mtsMaThe
        '
        Me.mtsMaThe.AutoFitDropDownWidth = False
        Me.mtsMaThe.CodeMember = "mathe"
        Me.mtsMaThe.DisplayMember = "tenthe"
        Me.mtsMaThe.DropDownWidth = 300
        Me.mtsMaThe.ExtendedColumnWidth = 84
        Me.mtsMaThe.GridSearchTargetColums = ""
        Me.mtsMaThe.Location = New System.Drawing.Point(467, 2)
        Me.mtsMaThe.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsMaThe.Name = "mtsMaThe"
        Me.mtsMaThe.Size = New System.Drawing.Size(252, 22)
        Me.mtsMaThe.TabIndex = 26
        Me.mtsMaThe.Text = "Không chọn"
        Me.mtsMaThe.ValueMember = "mathe"
        '
        'fpnLine4
        '
        Me.fpnLine4.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine4.Controls.Add(Me.Label3)
        Me.fpnLine4.Controls.Add(Me.mtsXML)
        Me.fpnLine4.Controls.Add(Me.Label4)
        Me.fpnLine4.Controls.Add(Me.mtsCoChiPhi)
        Me.fpnLine4.Location = New System.Drawing.Point(3, 87)
        Me.fpnLine4.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnLine4.Name = "fpnLine4"
        Me.fpnLine4.Size = New System.Drawing.Size(1143, 26)
        Me.fpnLine4.TabIndex = 3
        Me.fpnLine4.WrapContents = False
        '
        'mtsXML
        '
        Me.mtsXML.AutoFitDropDownWidth = False
        Me.mtsXML.DefaultSelectAll = True
        Me.mtsXML.DisplayMember = "txt"
        Me.mtsXML.DropDownWidth = 350
        Me.mtsXML.GridSearchTargetColums = ""
        Me.mtsXML.Location = New System.Drawing.Point(106, 2)
        Me.mtsXML.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsXML.Name = "mtsXML"
        Me.mtsXML.Size = New System.Drawing.Size(252, 22)
        Me.mtsXML.TabIndex = 20
        Me.mtsXML.Text = "Không chọn"
        Me.mtsXML.ValueMember = "val"
        '
        'mtsCoChiPhi
        '
        Me.mtsCoChiPhi.AutoFitDropDownWidth = False
        Me.mtsCoChiPhi.DefaultSelectAll = True
        Me.mtsCoChiPhi.DisplayMember = "txt"
        Me.mtsCoChiPhi.DropDownWidth = 350
        Me.mtsCoChiPhi.GridSearchTargetColums = ""
        Me.mtsCoChiPhi.Location = New System.Drawing.Point(467, 2)
        Me.mtsCoChiPhi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsCoChiPhi.Name = "mtsCoChiPhi"
        Me.mtsCoChiPhi.Size = New System.Drawing.Size(252, 22)
        Me.mtsCoChiPhi.TabIndex = 20
        Me.mtsCoChiPhi.Text = "Không chọn"
        Me.mtsCoChiPhi.ValueMember = "val"
        '
        'fpnLine5
        '
        Me.fpnLine5.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine5.Controls.Add(Me.Label8)
        Me.fpnLine5.Controls.Add(Me.mtsDaKham)
        Me.fpnLine5.Controls.Add(Me.Label9)
        Me.fpnLine5.Controls.Add(Me.mtsKhoanCoCP)
        Me.fpnLine5.Location = New System.Drawing.Point(3, 115)
        Me.fpnLine5.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnLine5.Name = "fpnLine5"
        Me.fpnLine5.Size = New System.Drawing.Size(1143, 26)
        Me.fpnLine5.TabIndex = 5
        Me.fpnLine5.Visible = False
        Me.fpnLine5.WrapContents = False
        '
        'mtsDaKham
        '
        Me.mtsDaKham.AutoFitDropDownWidth = False
        Me.mtsDaKham.DefaultSelectAll = True
        Me.mtsDaKham.DisplayMember = "txt"
        Me.mtsDaKham.DropDownWidth = 350
        Me.mtsDaKham.GridSearchTargetColums = ""
        Me.mtsDaKham.Location = New System.Drawing.Point(106, 2)
        Me.mtsDaKham.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsDaKham.Name = "mtsDaKham"
        Me.mtsDaKham.Size = New System.Drawing.Size(252, 22)
        Me.mtsDaKham.TabIndex = 20
        Me.mtsDaKham.Text = "Không chọn"
        Me.mtsDaKham.ValueMember = "val"
        '
        'mtsKhoanCoCP
        '
        Me.mtsKhoanCoCP.AutoFitDropDownWidth = False
        Me.mtsKhoanCoCP.CodeMember = "makhoan"
        Me.mtsKhoanCoCP.DisplayMember = "tenkhoan"
        Me.mtsKhoanCoCP.DropDownWidth = 350
        Me.mtsKhoanCoCP.GridSearchTargetColums = ""
        Me.mtsKhoanCoCP.Location = New System.Drawing.Point(467, 2)
        Me.mtsKhoanCoCP.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsKhoanCoCP.Name = "mtsKhoanCoCP"
        Me.mtsKhoanCoCP.Size = New System.Drawing.Size(252, 22)
        Me.mtsKhoanCoCP.TabIndex = 20
        Me.mtsKhoanCoCP.Text = "Không chọn"
        Me.mtsKhoanCoCP.ValueMember = "makhoan"
        '
        'fpnSoNgayTreo
        '
        Me.fpnSoNgayTreo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnSoNgayTreo.Controls.Add(Me.Label2)
        Me.fpnSoNgayTreo.Controls.Add(Me.txtSoNgayTreo)
        Me.fpnSoNgayTreo.Location = New System.Drawing.Point(3, 143)
        Me.fpnSoNgayTreo.Margin = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnSoNgayTreo.Name = "fpnSoNgayTreo"
        Me.fpnSoNgayTreo.Size = New System.Drawing.Size(1143, 26)
        Me.fpnSoNgayTreo.TabIndex = 4
        Me.fpnSoNgayTreo.WrapContents = False
        '
        'txtSoNgayTreo
        '
        Me.txtSoNgayTreo.Location = New System.Drawing.Point(106, 2)
        Me.txtSoNgayTreo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtSoNgayTreo.Name = "txtSoNgayTreo"
        Me.txtSoNgayTreo.Size = New System.Drawing.Size(62, 22)
        Me.txtSoNgayTreo.TabIndex = 20
        Me.txtSoNgayTreo.Text = "5"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblMore)
        Me.Panel2.Controls.Add(Me.fpnSearch)
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 172)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1264, 32)
        Me.Panel2.TabIndex = 7
        '
        'fpnSearch
        '
        Me.fpnSearch.AutoSize = True
        Me.fpnSearch.Controls.Add(Me.grsTimChiTiet)
        Me.fpnSearch.Controls.Add(Me.lblTim)
        Me.fpnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnSearch.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSearch.Location = New System.Drawing.Point(979, 0)
        Me.fpnSearch.Name = "fpnSearch"
        Me.fpnSearch.Padding = New System.Windows.Forms.Padding(0, 4, 4, 0)
        Me.fpnSearch.Size = New System.Drawing.Size(174, 32)
        Me.fpnSearch.TabIndex = 503
        Me.fpnSearch.WrapContents = False
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.DataGridView = Me.dtgDanhSachBN
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(40, 5)
        Me.grsTimChiTiet.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.Size = New System.Drawing.Size(127, 22)
        Me.grsTimChiTiet.TabIndex = 1
        Me.grsTimChiTiet.WatermarkText = "Tìm bệnh nhân..."
        '
        'dtgDanhSachBN
        '
        Me.dtgDanhSachBN.AllowUserToAddRows = False
        Me.dtgDanhSachBN.AllowUserToResizeRows = False
        Me.dtgDanhSachBN.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDanhSachBN.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgDanhSachBN.ColumnHeadersHeight = 28
        Me.dtgDanhSachBN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDanhSachBN.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcMaKCB, Me.dtcHoTen, Me.dtcNgaySinh, Me.dtcKhoa, Me.dtcPhong, Me.dtcMaThe, Me.dtcNgayDK, Me.dtcNgayRV, Me.dtcTongChiPhi, Me.dtcTienPhaiNop, Me.dtcTienDaNop, Me.dtcTienThieu, Me.dtcSoNgayTreo, Me.dtcTrangThai, Me.dtcDaThu, Me.dtcDaLamCLS})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgDanhSachBN.DefaultCellStyle = DataGridViewCellStyle8
        Me.dtgDanhSachBN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDanhSachBN.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDanhSachBN.EnableHeadersVisualStyles = False
        Me.dtgDanhSachBN.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgDanhSachBN.Location = New System.Drawing.Point(0, 204)
        Me.dtgDanhSachBN.Name = "dtgDanhSachBN"
        Me.dtgDanhSachBN.ReadOnly = True
        Me.dtgDanhSachBN.RowHeadersWidth = 24
        Me.dtgDanhSachBN.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDanhSachBN.Size = New System.Drawing.Size(1264, 371)
        Me.dtgDanhSachBN.TabIndex = 8
        '
        'dtcChon
        '
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 40.0!
        Me.dtcChon.HeaderText = "Chọn"
        Me.dtcChon.Name = "dtcChon"
        Me.dtcChon.ReadOnly = True
        Me.dtcChon.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.dtcChon.Width = 40
        '
        'dtcMaKCB
        '
        Me.dtcMaKCB.DataPropertyName = "makcb"
        Me.dtcMaKCB.FillWeight = 85.0!
        Me.dtcMaKCB.HeaderText = "Mã KCB"
        Me.dtcMaKCB.Name = "dtcMaKCB"
        Me.dtcMaKCB.ReadOnly = True
        Me.dtcMaKCB.ToolTipText = "Mã KCB của bệnh nhân"
        Me.dtcMaKCB.Width = 85
        '
        'dtcHoTen
        '
        Me.dtcHoTen.DataPropertyName = "hoten"
        Me.dtcHoTen.FillWeight = 150.0!
        Me.dtcHoTen.HeaderText = "Họ và tên"
        Me.dtcHoTen.Name = "dtcHoTen"
        Me.dtcHoTen.ReadOnly = True
        Me.dtcHoTen.ToolTipText = "Họ và tên của bệnh nhân"
        Me.dtcHoTen.Width = 150
        '
        'dtcNgaySinh
        '
        Me.dtcNgaySinh.DataPropertyName = "ngaysinh"
        Me.dtcNgaySinh.HeaderText = "Ngày sinh"
        Me.dtcNgaySinh.Name = "dtcNgaySinh"
        Me.dtcNgaySinh.ReadOnly = True
        Me.dtcNgaySinh.ToolTipText = "Ngày sinh"
        '
        'dtcKhoa
        '
        Me.dtcKhoa.DataPropertyName = "tenkk"
        Me.dtcKhoa.FillWeight = 75.0!
        Me.dtcKhoa.HeaderText = "Khoa"
        Me.dtcKhoa.Name = "dtcKhoa"
        Me.dtcKhoa.ReadOnly = True
        Me.dtcKhoa.ToolTipText = "Khoa hiện tại của bệnh nhân"
        Me.dtcKhoa.Width = 75
        '
        'dtcPhong
        '
        Me.dtcPhong.DataPropertyName = "tenphong"
        Me.dtcPhong.FillWeight = 75.0!
        Me.dtcPhong.HeaderText = "Phòng"
        Me.dtcPhong.Name = "dtcPhong"
        Me.dtcPhong.ReadOnly = True
        Me.dtcPhong.ToolTipText = "Phòng hiện tại của bệnh nhân"
        Me.dtcPhong.Width = 75
        '
        'dtcMaThe
        '
        Me.dtcMaThe.DataPropertyName = "sothebhyt"
        Me.dtcMaThe.FillWeight = 65.0!
        Me.dtcMaThe.HeaderText = "Mã thẻ"
        Me.dtcMaThe.Name = "dtcMaThe"
        Me.dtcMaThe.ReadOnly = True
        Me.dtcMaThe.Width = 65
        '
        'dtcNgayDK
        '
        Me.dtcNgayDK.DataPropertyName = "ngaydk"
        dtcNgayDK_CellStyle.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayDK.DefaultCellStyle = dtcNgayDK_CellStyle
        Me.dtcNgayDK.FillWeight = 75.0!
        Me.dtcNgayDK.HeaderText = "Ngày ĐK"
        Me.dtcNgayDK.Name = "dtcNgayDK"
        Me.dtcNgayDK.ReadOnly = True
        Me.dtcNgayDK.ToolTipText = "Ngày đăng ký"
        Me.dtcNgayDK.Width = 75
        '
        'dtcNgayRV
        '
        Me.dtcNgayRV.DataPropertyName = "ngayrv"
        dtcNgayRV_CellStyle.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayRV.DefaultCellStyle = dtcNgayRV_CellStyle
        Me.dtcNgayRV.FillWeight = 75.0!
        Me.dtcNgayRV.HeaderText = "Ngày RV"
        Me.dtcNgayRV.Name = "dtcNgayRV"
        Me.dtcNgayRV.ReadOnly = True
        Me.dtcNgayRV.ToolTipText = "Ngày đăng ký ra viện (Kết thúc khám bệnh)"
        Me.dtcNgayRV.Width = 75
        '
        'dtcTongChiPhi
        '
        Me.dtcTongChiPhi.DataPropertyName = "tongchiphi"
        dtcTongChiPhi_CellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTongChiPhi.DefaultCellStyle = dtcTongChiPhi_CellStyle
        Me.dtcTongChiPhi.FillWeight = 75.0!
        Me.dtcTongChiPhi.HeaderText = "Tổng C.P"
        Me.dtcTongChiPhi.Name = "dtcTongChiPhi"
        Me.dtcTongChiPhi.ReadOnly = True
        Me.dtcTongChiPhi.ToolTipText = "Tổng chi phí"
        Me.dtcTongChiPhi.Width = 75
        '
        'dtcTienPhaiNop
        '
        Me.dtcTienPhaiNop.DataPropertyName = "tongpnop"
        dtcTienPhaiNop_CellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienPhaiNop.DefaultCellStyle = dtcTienPhaiNop_CellStyle
        Me.dtcTienPhaiNop.FillWeight = 65.0!
        Me.dtcTienPhaiNop.HeaderText = "P.Nộp"
        Me.dtcTienPhaiNop.Name = "dtcTienPhaiNop"
        Me.dtcTienPhaiNop.ReadOnly = True
        Me.dtcTienPhaiNop.ToolTipText = "Tổng tiền bệnh nhân phải nộp"
        Me.dtcTienPhaiNop.Width = 65
        '
        'dtcTienDaNop
        '
        Me.dtcTienDaNop.DataPropertyName = "tongdnop"
        dtcTienDaNop_CellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienDaNop.DefaultCellStyle = dtcTienDaNop_CellStyle
        Me.dtcTienDaNop.FillWeight = 65.0!
        Me.dtcTienDaNop.HeaderText = "Đ.Nộp"
        Me.dtcTienDaNop.Name = "dtcTienDaNop"
        Me.dtcTienDaNop.ReadOnly = True
        Me.dtcTienDaNop.ToolTipText = "Tổng tiền bệnh nhân đã nộp"
        Me.dtcTienDaNop.Width = 65
        '
        'dtcTienThieu
        '
        Me.dtcTienThieu.DataPropertyName = "tienthieu"
        dtcTienThieu_CellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienThieu.DefaultCellStyle = dtcTienThieu_CellStyle
        Me.dtcTienThieu.FillWeight = 65.0!
        Me.dtcTienThieu.HeaderText = "C.Thiếu"
        Me.dtcTienThieu.Name = "dtcTienThieu"
        Me.dtcTienThieu.ReadOnly = True
        Me.dtcTienThieu.ToolTipText = "Tiền bệnh nhân còn thiếu"
        Me.dtcTienThieu.Width = 65
        '
        'dtcSoNgayTreo
        '
        Me.dtcSoNgayTreo.DataPropertyName = "songaytreo"
        Me.dtcSoNgayTreo.FillWeight = 85.0!
        Me.dtcSoNgayTreo.HeaderText = "Số Ng.Treo"
        Me.dtcSoNgayTreo.Name = "dtcSoNgayTreo"
        Me.dtcSoNgayTreo.ReadOnly = True
        Me.dtcSoNgayTreo.ToolTipText = "Số ngày bệnh nhân chưa phát sinh chi phí"
        Me.dtcSoNgayTreo.Width = 85
        '
        'dtcTrangThai
        '
        Me.dtcTrangThai.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTrangThai.DataPropertyName = "trangthai"
        Me.dtcTrangThai.HeaderText = "Trạng thái"
        Me.dtcTrangThai.MinimumWidth = 150
        Me.dtcTrangThai.Name = "dtcTrangThai"
        Me.dtcTrangThai.ReadOnly = True
        Me.dtcTrangThai.ToolTipText = "Trạng thái"
        '
        'dtcDaThu
        '
        Me.dtcDaThu.DataPropertyName = "dathu"
        Me.dtcDaThu.FillWeight = 40.0!
        Me.dtcDaThu.HeaderText = "Đ.T"
        Me.dtcDaThu.Name = "dtcDaThu"
        Me.dtcDaThu.ReadOnly = True
        Me.dtcDaThu.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaThu.ToolTipText = "Bệnh nhân đã phát sinh tiền thu"
        Me.dtcDaThu.Width = 40
        '
        'dtcDaLamCLS
        '
        Me.dtcDaLamCLS.DataPropertyName = "dalamcls"
        Me.dtcDaLamCLS.FillWeight = 40.0!
        Me.dtcDaLamCLS.HeaderText = "CLS"
        Me.dtcDaLamCLS.Name = "dtcDaLamCLS"
        Me.dtcDaLamCLS.ReadOnly = True
        Me.dtcDaLamCLS.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaLamCLS.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcDaLamCLS.ToolTipText = "Bệnh nhân đã làm CLS"
        Me.dtcDaLamCLS.Width = 40
        '
        'lblTim
        '
        Me.lblTim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTim.AutoSize = True
        Me.lblTim.Location = New System.Drawing.Point(3, 8)
        Me.lblTim.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.lblTim.Name = "lblTim"
        Me.lblTim.Size = New System.Drawing.Size(31, 16)
        Me.lblTim.TabIndex = 0
        Me.lblTim.Text = "Tì&m"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.btnNap)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(1153, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(111, 32)
        Me.FlowLayoutPanel1.TabIndex = 6
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "giadichvu"
        DataGridViewCellStyle_DonGia.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle_DonGia
        Me.DataGridViewTextBoxColumn1.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Mã KCB của bệnh nhân"
        Me.DataGridViewTextBoxColumn1.Width = 85
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "ghichu"
        Me.DataGridViewTextBoxColumn2.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Ghi chú"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Họ và tên của bệnh nhân"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngaysinh"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày sinh"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Ngày sinh"
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ngaydk"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Ngày ĐK"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Ngày đăng ký"
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "ngayrv"
        DataGridViewCellStyle_NgayRV.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle_NgayRV
        Me.DataGridViewTextBoxColumn5.HeaderText = "Ngày RV"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Ngày đăng ký ra viện (Kết thúc khám bệnh)"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "tenkkrv"
        DataGridViewCellStyle_KRV.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle_KRV
        Me.DataGridViewTextBoxColumn6.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Khoa RV"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Khoa đăng ký ra viện (Kết thúc khám bệnh)"
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "ngaytt"
        DataGridViewCellStyle_NgayTT.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle_NgayTT
        Me.DataGridViewTextBoxColumn7.HeaderText = "Ngày TT"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Ngày thanh toán"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "trangthai"
        DataGridViewCellStyle_TrangThai.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle_TrangThai
        Me.DataGridViewTextBoxColumn8.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Trạng thái"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "tongdnop"
        DataGridViewCellStyle_TongDaNop.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle_TongDaNop
        Me.DataGridViewTextBoxColumn9.HeaderText = "Tiền Đ.Nộp"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "tienthieu"
        DataGridViewCellStyle_TienThieu.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle_TienThieu
        Me.DataGridViewTextBoxColumn10.HeaderText = "Tiền thiếu"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Tiền bệnh nhân còn thiếu"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "trangthai"
        DataGridViewCellStyle_TrangThai11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle_TrangThai11
        Me.DataGridViewTextBoxColumn11.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Trạng thái"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "trangthai"
        DataGridViewCellStyle_TrangThai12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle_TrangThai12
        Me.DataGridViewTextBoxColumn12.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Trạng thái"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "trangthai"
        Me.DataGridViewTextBoxColumn13.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Trạng thái"
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "trangthai"
        Me.DataGridViewTextBoxColumn14.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn14.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Trạng thái"
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = False
        '
        'grgNhom
        '
        Me.grgNhom.DataGridView = Me.dtgDanhSachBN
        Me.grgNhom.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgNhom.GroupHeaderContentColumns = "dtcTongChiPhi~sum, dtcTienPhaiNop~sum, dtcTienDaNop~sum, dtcTienThieu~sum"
        Me.grgNhom.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNhom.GroupOn = "tenkk"
        Me.grgNhom.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(725, 5)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(100, 16)
        Me.Label10.TabIndex = 4
        Me.Label10.Text = "Trạng thái BN"
        Me.ToolTip.SetToolTip(Me.Label10, "Phòng hiện tại của bệnh nhân")
        '
        'mtsTrangThaiBN
        '
        Me.mtsTrangThaiBN.AutoFitDropDownWidth = False
        Me.mtsTrangThaiBN.DefaultSelectAll = True
        Me.mtsTrangThaiBN.DisplayMember = "description"
        Me.mtsTrangThaiBN.DropDownWidth = 350
        Me.mtsTrangThaiBN.GridSearchTargetColums = ""
        Me.mtsTrangThaiBN.Location = New System.Drawing.Point(828, 2)
        Me.mtsTrangThaiBN.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsTrangThaiBN.Name = "mtsTrangThaiBN"
        Me.mtsTrangThaiBN.Size = New System.Drawing.Size(252, 22)
        Me.mtsTrangThaiBN.TabIndex = 5
        Me.mtsTrangThaiBN.Text = "Không chọn"
        Me.mtsTrangThaiBN.ValueMember = "intval"
        '
        'frmTraCuuBnTreo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 611)
        Me.Controls.Add(Me.dtgDanhSachBN)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.fpnDieuKien)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTraCuuBnTreo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tra cứu bệnh nhân treo"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnInfo.ResumeLayout(False)
        Me.fpnInfo.PerformLayout()
        Me.fpnExecState.ResumeLayout(False)
        Me.fpnExecState.PerformLayout()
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
        Me.fpnDieuKien.ResumeLayout(False)
        Me.fpnLine1.ResumeLayout(False)
        Me.fpnLine2.ResumeLayout(False)
        Me.fpnLine3.ResumeLayout(False)
        Me.fpnLine4.ResumeLayout(False)
        Me.fpnLine5.ResumeLayout(False)
        Me.fpnSoNgayTreo.ResumeLayout(False)
        Me.fpnSoNgayTreo.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.fpnSearch.ResumeLayout(False)
        Me.fpnSearch.PerformLayout()
        CType(Me.dtgDanhSachBN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
