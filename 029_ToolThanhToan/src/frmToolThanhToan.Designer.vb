Partial Class frmToolThanhToan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToolThanhToan))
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
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblSoLuong = New System.Windows.Forms.Label()
        Me.fpnExecState = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblBatDau = New System.Windows.Forms.Label()
        Me.lblDaQua = New System.Windows.Forms.Label()
        Me.lblDuKien = New System.Windows.Forms.Label()
        Me.lblHoanThanh = New System.Windows.Forms.Label()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnChay = New LrSystemCore.ExPanelSplitButton()
        Me.pnlSuaNgayTt = New System.Windows.Forms.Panel()
        Me.uctNgayTt = New LrSystemCore.uc_NgayGio()
        Me.rbbNgayTtNhap = New System.Windows.Forms.RadioButton()
        Me.rbbNgayRvHienTai = New System.Windows.Forms.RadioButton()
        Me.rbbNgayTtTheoNgayRv = New System.Windows.Forms.RadioButton()
        Me.chkSuaNgayTt = New System.Windows.Forms.CheckBox()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnNap = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.rbbTheoMaKCB = New System.Windows.Forms.RadioButton()
        Me.rbbTheoDieuKien = New System.Windows.Forms.RadioButton()
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.rtxtMaKCB = New System.Windows.Forms.RichTextBox()
        Me.lblThanhToan = New System.Windows.Forms.Label()
        Me.dtgDanhSachBN = New System.Windows.Forms.DataGridView()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcMaKCB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcHoTen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgaySinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayDK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayRV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoaRv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayTT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDaThu = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTrangThai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.fpnSearch = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.spcContent = New System.Windows.Forms.SplitContainer()
        Me.mtvMode = New LrSystemCore.MultiView()
        Me.mtpNapTheoDs = New LrSystemCore.MultiPanePage()
        Me.cbxLoaiNgay = New System.Windows.Forms.ComboBox()
        Me.mtsMaThe = New LrSystemCore.MultiSelect()
        Me.mtsThanhToan = New LrSystemCore.MultiSelect()
        Me.mtsPhong = New LrSystemCore.MultiSelect()
        Me.mtsDangDT = New LrSystemCore.MultiSelect()
        Me.mtsNoiCapThe = New LrSystemCore.MultiSelect()
        Me.mtsDoiTuong = New LrSystemCore.MultiSelect()
        Me.mtsKhoa = New LrSystemCore.MultiSelect()
        Me.uctDenNgay = New LrSystemCore.uc_NgayGio()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.uctTuNgay = New LrSystemCore.uc_NgayGio()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.mtpNapTheoMaKCB = New LrSystemCore.MultiPanePage()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.fpnPath = New System.Windows.Forms.FlowLayoutPanel()
        Me.object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_5225306c_a01d_48ef_af2a_8d17318333d1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_71881df6_60be_4b9c_891d_b056177e31a1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_50ca202f_ae0d_44e2_914f_92d3d5c9f486 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_87fbe3ed_d388_4db5_84d4_46f315036dfd = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_534b6d45_7a58_40b7_be13_e0541eec638d = New System.Windows.Forms.DataGridViewCheckBoxColumn()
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
        Me.grgNhom = New LrSystemCore.GridGrouper(Me.components)
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.object_1058d5e0_e610_4458_bfe9_2422b0a776fa = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_b90b468c_858d_49de_9943_693a6fd79241 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_9b32c222_041e_488d_bff2_2befe83a8ffe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_d6a969db_7531_4805_b3f3_bf0c2bdf5368 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_46115a13_e9bb_468d_96f9_002dcb8fd97a = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_04e56bde_c245_464a_9d52_32555a017e7f = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_a32ee25c_478c_487b_8962_827fb82e342d = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_e705782d_6e62_43d6_887b_4612161aa977 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_01c788c9_8f44_4c63_a974_6cbd202ab0b5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_57da76fd_7f4e_456a_a510_568c1d779607 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_24f10da5_4d8c_4ec8_95a7_039006cf11b5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_bf7e5f1a_b953_46cd_9315_b435b34ed849 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_aa58309c_7088_45d2_8294_4772a9392448 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_c5ab45a8_ca13_4936_a124_8a25478d879e = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_a4021792_24d3_40d0_a2ff_4044dc8a28a1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTaiSao = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlFooter.SuspendLayout()
        Me.fpnInfo.SuspendLayout()
        Me.fpnExecState.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        Me.btnChay.ExPanel.SuspendLayout()
        Me.btnChay.SuspendLayout()
        Me.pnlSuaNgayTt.SuspendLayout()
        CType(Me.dtgDanhSachBN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.fpnSearch.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcContent.Panel1.SuspendLayout()
        Me.spcContent.Panel2.SuspendLayout()
        Me.spcContent.SuspendLayout()
        Me.mtvMode.SuspendLayout()
        Me.mtpNapTheoDs.SuspendLayout()
        Me.mtpNapTheoMaKCB.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.fpnPath.SuspendLayout()
        Me.cmsActions.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnInfo)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 646)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 0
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
        Me.fpnInfo.TabIndex = 9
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
        Me.fpnExecState.Controls.Add(Me.lblBatDau)
        Me.fpnExecState.Controls.Add(Me.lblDaQua)
        Me.fpnExecState.Controls.Add(Me.lblDuKien)
        Me.fpnExecState.Controls.Add(Me.lblHoanThanh)
        Me.fpnExecState.Location = New System.Drawing.Point(101, 6)
        Me.fpnExecState.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.fpnExecState.Name = "fpnExecState"
        Me.fpnExecState.Size = New System.Drawing.Size(487, 22)
        Me.fpnExecState.TabIndex = 6
        Me.fpnExecState.WrapContents = False
        '
        'lblBatDau
        '
        Me.lblBatDau.AutoSize = True
        Me.lblBatDau.BackColor = System.Drawing.Color.Transparent
        Me.lblBatDau.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBatDau.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblBatDau.Location = New System.Drawing.Point(3, 3)
        Me.lblBatDau.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.lblBatDau.Name = "lblBatDau"
        Me.lblBatDau.Size = New System.Drawing.Size(115, 16)
        Me.lblBatDau.TabIndex = 1
        Me.lblBatDau.Text = "Bắt đầu: 00:00:00"
        Me.lblBatDau.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        'lblDuKien
        '
        Me.lblDuKien.AutoSize = True
        Me.lblDuKien.BackColor = System.Drawing.Color.Transparent
        Me.lblDuKien.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDuKien.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblDuKien.Location = New System.Drawing.Point(210, 3)
        Me.lblDuKien.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.lblDuKien.Name = "lblDuKien"
        Me.lblDuKien.Size = New System.Drawing.Size(115, 16)
        Me.lblDuKien.TabIndex = 1
        Me.lblDuKien.Text = "Dự kiến: 00:00:00"
        Me.lblDuKien.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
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
        Me.fpnButons.Controls.Add(Me.btnExcel)
        Me.fpnButons.Controls.Add(Me.btnChay)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(932, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(332, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(224, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 2
        Me.btnThoat.Text = "      Thoát (&Esc)"
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnExcel
        '
        Me.btnExcel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcel.Image = My.Resources.Resources.Excel
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(116, 3)
        Me.btnExcel.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnExcel.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnExcel.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(105, 30)
        Me.btnExcel.TabIndex = 1
        Me.btnExcel.Text = "      E&xcel (F10)"
        Me.ToolTip.SetToolTip(Me.btnExcel, "Xuất Exel (F10)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Xuất dữ liệu ra Excel.")
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnChay
        '
        Me.btnChay.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnChay.ExPanel.Controls.Add(Me.pnlSuaNgayTt)
        Me.btnChay.ExPanel.Controls.Add(Me.chkSuaNgayTt)
        Me.btnChay.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChay.ExPanel.Location = New System.Drawing.Point(834, 546)
        Me.btnChay.ExPanel.Name = "ExPanel"
        Me.btnChay.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnChay.ExPanel.Size = New System.Drawing.Size(430, 103)
        Me.btnChay.ExPanel.TabIndex = 0
        Me.btnChay.ExPanelSize = New System.Drawing.Size(430, 103)
        Me.btnChay.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChay.Image = My.Resources.Resources.Run
        Me.btnChay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChay.Location = New System.Drawing.Point(3, 3)
        Me.btnChay.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnChay.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnChay.Name = "btnChay"
        Me.btnChay.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnChay.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnChay.ShowPopupDirection = LrSystemCore.ShowPopupDirections.TopLeft
        Me.btnChay.Size = New System.Drawing.Size(110, 30)
        Me.btnChay.SplitImage = CType(resources.GetObject("btnChay.SplitImage"), System.Drawing.Image)
        Me.btnChay.TabIndex = 0
        Me.btnChay.Text = "      &Chạy (F12)"
        Me.ToolTip.SetToolTip(Me.btnChay, "Chạy (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Chạy thanh toán lại c" & _
                "ho các bệnh nhân được chọn trong danh sách bệnh nhân đã nạp.")
        Me.btnChay.UseVisualStyleBackColor = True
        '
        'pnlSuaNgayTt
        '
        Me.pnlSuaNgayTt.Controls.Add(Me.uctNgayTt)
        Me.pnlSuaNgayTt.Controls.Add(Me.rbbNgayTtNhap)
        Me.pnlSuaNgayTt.Controls.Add(Me.rbbNgayRvHienTai)
        Me.pnlSuaNgayTt.Controls.Add(Me.rbbNgayTtTheoNgayRv)
        Me.pnlSuaNgayTt.Enabled = False
        Me.pnlSuaNgayTt.Location = New System.Drawing.Point(1, 25)
        Me.pnlSuaNgayTt.Name = "pnlSuaNgayTt"
        Me.pnlSuaNgayTt.Size = New System.Drawing.Size(428, 77)
        Me.pnlSuaNgayTt.TabIndex = 0
        '
        'uctNgayTt
        '
        Me.uctNgayTt.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayTt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayTt.Enabled = False
        Me.uctNgayTt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayTt.Location = New System.Drawing.Point(150, 48)
        Me.uctNgayTt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayTt.Name = "uctNgayTt"
        Me.uctNgayTt.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayTt.TabIndex = 2
        Me.uctNgayTt.Value = New Date(CType(0, Long))
        '
        'rbbNgayTtNhap
        '
        Me.rbbNgayTtNhap.AutoSize = True
        Me.rbbNgayTtNhap.Location = New System.Drawing.Point(29, 50)
        Me.rbbNgayTtNhap.Name = "rbbNgayTtNhap"
        Me.rbbNgayTtNhap.Size = New System.Drawing.Size(97, 20)
        Me.rbbNgayTtNhap.TabIndex = 1
        Me.rbbNgayTtNhap.Text = "Thành ngày"
        Me.rbbNgayTtNhap.UseVisualStyleBackColor = True
        '
        'rbbNgayRvHienTai
        '
        Me.rbbNgayRvHienTai.AutoSize = True
        Me.rbbNgayRvHienTai.Location = New System.Drawing.Point(29, 1)
        Me.rbbNgayRvHienTai.Name = "rbbNgayRvHienTai"
        Me.rbbNgayRvHienTai.Size = New System.Drawing.Size(282, 20)
        Me.rbbNgayRvHienTai.TabIndex = 0
        Me.rbbNgayRvHienTai.Text = "Sửa ngày thanh toán thành ngày giờ hiện tại"
        Me.rbbNgayRvHienTai.UseVisualStyleBackColor = True
        '
        'rbbNgayTtTheoNgayRv
        '
        Me.rbbNgayTtTheoNgayRv.AutoSize = True
        Me.rbbNgayTtTheoNgayRv.Checked = True
        Me.rbbNgayTtTheoNgayRv.Location = New System.Drawing.Point(29, 24)
        Me.rbbNgayTtTheoNgayRv.Name = "rbbNgayTtTheoNgayRv"
        Me.rbbNgayTtTheoNgayRv.Size = New System.Drawing.Size(375, 20)
        Me.rbbNgayTtTheoNgayRv.TabIndex = 0
        Me.rbbNgayTtTheoNgayRv.TabStop = True
        Me.rbbNgayTtTheoNgayRv.Text = "Lấy ngày thanh toán theo ngày ra viện (kết thúc khám bệnh)"
        Me.rbbNgayTtTheoNgayRv.UseVisualStyleBackColor = True
        '
        'chkSuaNgayTt
        '
        Me.chkSuaNgayTt.AutoSize = True
        Me.chkSuaNgayTt.Location = New System.Drawing.Point(6, 4)
        Me.chkSuaNgayTt.Name = "chkSuaNgayTt"
        Me.chkSuaNgayTt.Size = New System.Drawing.Size(148, 20)
        Me.chkSuaNgayTt.TabIndex = 0
        Me.chkSuaNgayTt.Text = "Sửa ngày thanh toán"
        Me.chkSuaNgayTt.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.ShowAlways = True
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
        Me.ToolTip.SetToolTip(Me.btnNap, "Nạp (F5)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nạp danh sách bệnh nhân từ danh s" & _
                "ách Mã KCB đã nhập.")
        Me.btnNap.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(111, 1)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(0, 1, 3, 3)
        Me.btnXoa.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnXoa.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(105, 30)
        Me.btnXoa.TabIndex = 1
        Me.btnXoa.Text = "      Xóa (F8)"
        Me.ToolTip.SetToolTip(Me.btnXoa, "Xóa (F8)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Xóa danh sách bệnh nhân đã nhập.")
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'rbbTheoMaKCB
        '
        Me.rbbTheoMaKCB.AutoSize = True
        Me.rbbTheoMaKCB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbTheoMaKCB.Location = New System.Drawing.Point(143, 5)
        Me.rbbTheoMaKCB.Name = "rbbTheoMaKCB"
        Me.rbbTheoMaKCB.Size = New System.Drawing.Size(120, 20)
        Me.rbbTheoMaKCB.TabIndex = 1
        Me.rbbTheoMaKCB.Text = "Theo mã KC&B"
        Me.ToolTip.SetToolTip(Me.rbbTheoMaKCB, "Lấy danh sách bệnh nhân theo danh sách makcb nhập vào")
        Me.rbbTheoMaKCB.UseVisualStyleBackColor = True
        '
        'rbbTheoDieuKien
        '
        Me.rbbTheoDieuKien.AutoSize = True
        Me.rbbTheoDieuKien.Checked = True
        Me.rbbTheoDieuKien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbTheoDieuKien.Location = New System.Drawing.Point(8, 5)
        Me.rbbTheoDieuKien.Name = "rbbTheoDieuKien"
        Me.rbbTheoDieuKien.Size = New System.Drawing.Size(129, 20)
        Me.rbbTheoDieuKien.TabIndex = 0
        Me.rbbTheoDieuKien.TabStop = True
        Me.rbbTheoDieuKien.Text = "Theo điều kiện"
        Me.ToolTip.SetToolTip(Me.rbbTheoDieuKien, "Lấy danh sách bệnh nhân theo điều kiện chọn")
        Me.rbbTheoDieuKien.UseVisualStyleBackColor = True
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.LinkLabel1.AutoSize = True
        Me.LinkLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(3, 7)
        Me.LinkLabel1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(52, 16)
        Me.LinkLabel1.TabIndex = 5
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.LinkLabel1, "Xem thông tin liên quan đến lịch sử xuất XML trên XmlTool.")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(354, 60)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(62, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "&Dạng ĐT"
        Me.ToolTip.SetToolTip(Me.Label6, "Dạng điều trị")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(354, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(65, 16)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Đến n&gày"
        Me.ToolTip.SetToolTip(Me.Label3, "Ngày đăng ký ra viện (Kết thúc khám bệnh) đến ngày")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 60)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Đố&i tượng"
        Me.ToolTip.SetToolTip(Me.Label5, "Đối tượng bệnh nhân")
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(6, 34)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(39, 16)
        Me.Label7.TabIndex = 5
        Me.Label7.Text = "&Khoa"
        Me.ToolTip.SetToolTip(Me.Label7, "Khoa đăng ký ra viện (Kết thúc khám bệnh)")
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(146, 9)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(57, 16)
        Me.lblTuNgay.TabIndex = 1
        Me.lblTuNgay.Text = "Từ &ngày"
        Me.ToolTip.SetToolTip(Me.lblTuNgay, "Ngày đăng ký ra viện (Kết thúc khám bệnh) từ ngày")
        '
        'rtxtMaKCB
        '
        Me.rtxtMaKCB.Dock = System.Windows.Forms.DockStyle.Fill
        Me.rtxtMaKCB.Location = New System.Drawing.Point(0, 0)
        Me.rtxtMaKCB.Name = "rtxtMaKCB"
        Me.rtxtMaKCB.Size = New System.Drawing.Size(1264, 110)
        Me.rtxtMaKCB.TabIndex = 6
        Me.rtxtMaKCB.Text = ""
        Me.ToolTip.SetToolTip(Me.rtxtMaKCB, "Nhập câu lệnh để nạp danh sách bệnh nhân hoặc danh sách mã KCB vào đây cách nhau " & _
                "bằng dấu phẩy, dấu chấm, dấu chấm phẩy, dấu cách hoặc dấu xuống dòng.")
        '
        'lblThanhToan
        '
        Me.lblThanhToan.AutoSize = True
        Me.lblThanhToan.Location = New System.Drawing.Point(693, 34)
        Me.lblThanhToan.Name = "lblThanhToan"
        Me.lblThanhToan.Size = New System.Drawing.Size(75, 16)
        Me.lblThanhToan.TabIndex = 9
        Me.lblThanhToan.Text = "&Thanh toán"
        Me.ToolTip.SetToolTip(Me.lblThanhToan, "Trạng thái đã thanh toán của bệnh nhân")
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
        Me.dtgDanhSachBN.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcMaKCB, Me.dtcHoTen, Me.dtcNgaySinh, Me.dtcNgayDK, Me.dtcNgayRV, Me.dtcKhoaRv, Me.dtcNgayTT, Me.dtcDaThu, Me.dtcTrangThai})
        Me.dtgDanhSachBN.ContextMenuStrip = Me.cmsActions
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgDanhSachBN.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgDanhSachBN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDanhSachBN.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDanhSachBN.EnableHeadersVisualStyles = False
        Me.dtgDanhSachBN.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgDanhSachBN.Location = New System.Drawing.Point(0, 36)
        Me.dtgDanhSachBN.Name = "dtgDanhSachBN"
        Me.dtgDanhSachBN.ReadOnly = True
        Me.dtgDanhSachBN.RowHeadersVisible = False
        Me.dtgDanhSachBN.RowHeadersWidth = 24
        Me.dtgDanhSachBN.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDanhSachBN.Size = New System.Drawing.Size(1264, 466)
        Me.dtgDanhSachBN.TabIndex = 1
        '
        'dtcChon
        '
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 40.0!
        Me.dtcChon.HeaderText = "Chọn"
        Me.dtcChon.Name = "dtcChon"
        Me.dtcChon.ReadOnly = True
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
        'dtcNgayDK
        '
        Me.dtcNgayDK.DataPropertyName = "ngaydk"
        Me.dtcNgayDK.HeaderText = "Ngày ĐK"
        Me.dtcNgayDK.Name = "dtcNgayDK"
        Me.dtcNgayDK.ReadOnly = True
        Me.dtcNgayDK.ToolTipText = "Ngày đăng ký"
        '
        'dtcNgayRV
        '
        Me.dtcNgayRV.DataPropertyName = "ngayrv"
        Me.dtcNgayRV.HeaderText = "Ngày RV"
        Me.dtcNgayRV.Name = "dtcNgayRV"
        Me.dtcNgayRV.ReadOnly = True
        Me.dtcNgayRV.ToolTipText = "Ngày đăng ký ra viện (Kết thúc khám bệnh)"
        '
        'dtcKhoaRv
        '
        Me.dtcKhoaRv.DataPropertyName = "tenkkrv"
        Me.dtcKhoaRv.FillWeight = 150.0!
        Me.dtcKhoaRv.HeaderText = "Khoa RV"
        Me.dtcKhoaRv.Name = "dtcKhoaRv"
        Me.dtcKhoaRv.ReadOnly = True
        Me.dtcKhoaRv.ToolTipText = "Khoa đăng ký ra viện (Kết thúc khám bệnh)"
        Me.dtcKhoaRv.Width = 150
        '
        'dtcNgayTT
        '
        Me.dtcNgayTT.DataPropertyName = "ngaytt"
        Me.dtcNgayTT.HeaderText = "Ngày TT"
        Me.dtcNgayTT.Name = "dtcNgayTT"
        Me.dtcNgayTT.ReadOnly = True
        Me.dtcNgayTT.ToolTipText = "Ngày thanh toán"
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
        'dtcTrangThai
        '
        Me.dtcTrangThai.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTrangThai.DataPropertyName = "trangthai"
        Me.dtcTrangThai.HeaderText = "Trạng thái"
        Me.dtcTrangThai.Name = "dtcTrangThai"
        Me.dtcTrangThai.ReadOnly = True
        Me.dtcTrangThai.ToolTipText = "Trạng thái"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.fpnSearch)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1264, 36)
        Me.Panel2.TabIndex = 0
        '
        'fpnSearch
        '
        Me.fpnSearch.AutoSize = True
        Me.fpnSearch.Controls.Add(Me.grsTimChiTiet)
        Me.fpnSearch.Controls.Add(Me.Label19)
        Me.fpnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnSearch.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSearch.Location = New System.Drawing.Point(871, 0)
        Me.fpnSearch.Name = "fpnSearch"
        Me.fpnSearch.Padding = New System.Windows.Forms.Padding(0, 4, 4, 0)
        Me.fpnSearch.Size = New System.Drawing.Size(174, 36)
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
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 8)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 4, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Tì&m"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(246, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Danh sách bệnh nhân đã được nạp"
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.btnXoa)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnNap)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(1045, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(219, 36)
        Me.FlowLayoutPanel1.TabIndex = 6
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'spcContent
        '
        Me.spcContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcContent.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcContent.IsSplitterFixed = True
        Me.spcContent.Location = New System.Drawing.Point(0, 0)
        Me.spcContent.Name = "spcContent"
        Me.spcContent.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'spcContent.Panel1
        '
        Me.spcContent.Panel1.Controls.Add(Me.mtvMode)
        Me.spcContent.Panel1.Controls.Add(Me.pnlHeader)
        '
        'spcContent.Panel2
        '
        Me.spcContent.Panel2.Controls.Add(Me.dtgDanhSachBN)
        Me.spcContent.Panel2.Controls.Add(Me.Panel2)
        Me.spcContent.Size = New System.Drawing.Size(1264, 646)
        Me.spcContent.SplitterDistance = 140
        Me.spcContent.TabIndex = 7
        '
        'mtvMode
        '
        Me.mtvMode.BackColor = System.Drawing.Color.Transparent
        Me.mtvMode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mtvMode.Controls.Add(Me.mtpNapTheoDs)
        Me.mtvMode.Controls.Add(Me.mtpNapTheoMaKCB)
        Me.mtvMode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtvMode.Location = New System.Drawing.Point(0, 30)
        Me.mtvMode.Name = "mtvMode"
        Me.mtvMode.SelectedPage = Me.mtpNapTheoDs
        Me.mtvMode.Size = New System.Drawing.Size(1264, 110)
        Me.mtvMode.TabIndex = 8
        Me.mtvMode.Text = "MultiView1"
        '
        'mtpNapTheoDs
        '
        Me.mtpNapTheoDs.Controls.Add(Me.cbxLoaiNgay)
        Me.mtpNapTheoDs.Controls.Add(Me.mtsMaThe)
        Me.mtpNapTheoDs.Controls.Add(Me.mtsThanhToan)
        Me.mtpNapTheoDs.Controls.Add(Me.mtsPhong)
        Me.mtpNapTheoDs.Controls.Add(Me.mtsDangDT)
        Me.mtpNapTheoDs.Controls.Add(Me.mtsNoiCapThe)
        Me.mtpNapTheoDs.Controls.Add(Me.mtsDoiTuong)
        Me.mtpNapTheoDs.Controls.Add(Me.mtsKhoa)
        Me.mtpNapTheoDs.Controls.Add(Me.uctDenNgay)
        Me.mtpNapTheoDs.Controls.Add(Me.Label12)
        Me.mtpNapTheoDs.Controls.Add(Me.lblThanhToan)
        Me.mtpNapTheoDs.Controls.Add(Me.uctTuNgay)
        Me.mtpNapTheoDs.Controls.Add(Me.Label1)
        Me.mtpNapTheoDs.Controls.Add(Me.Label6)
        Me.mtpNapTheoDs.Controls.Add(Me.Label11)
        Me.mtpNapTheoDs.Controls.Add(Me.Label3)
        Me.mtpNapTheoDs.Controls.Add(Me.Label5)
        Me.mtpNapTheoDs.Controls.Add(Me.Label7)
        Me.mtpNapTheoDs.Controls.Add(Me.lblTuNgay)
        Me.mtpNapTheoDs.Name = "mtpNapTheoDs"
        Me.mtpNapTheoDs.Size = New System.Drawing.Size(1264, 110)
        Me.mtpNapTheoDs.TabIndex = 0
        '
        'cbxLoaiNgay
        '
        Me.cbxLoaiNgay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLoaiNgay.FormattingEnabled = True
        Me.cbxLoaiNgay.Items.AddRange(New Object() {"Ngày đăng ký", "Ngày ra viện (Kết thúc khám bệnh)", "Ngày thanh toán"})
        Me.cbxLoaiNgay.Location = New System.Drawing.Point(9, 5)
        Me.cbxLoaiNgay.Name = "cbxLoaiNgay"
        Me.cbxLoaiNgay.Size = New System.Drawing.Size(128, 24)
        Me.cbxLoaiNgay.TabIndex = 0
        '
        'mtsMaThe
        '
        Me.mtsMaThe.AutoFitDropDownWidth = False
        Me.mtsMaThe.CodeMember = "mathe"
        Me.mtsMaThe.DefaultSelectAll = True
        Me.mtsMaThe.DisplayMember = "tenthe"
        Me.mtsMaThe.DropDownWidth = 300
        Me.mtsMaThe.ExtendedColumnWidth = 84
        Me.mtsMaThe.GridSearchTargetColums = ""
        Me.mtsMaThe.Location = New System.Drawing.Point(430, 81)
        Me.mtsMaThe.Name = "mtsMaThe"
        Me.mtsMaThe.Size = New System.Drawing.Size(252, 22)
        Me.mtsMaThe.TabIndex = 10
        Me.mtsMaThe.Text = "Không chọn"
        Me.mtsMaThe.ValueMember = "mathe"
        '
        'mtsThanhToan
        '
        Me.mtsThanhToan.AutoFitDropDownWidth = False
        Me.mtsThanhToan.DefaultSelectAll = True
        Me.mtsThanhToan.DisplayMember = "text"
        Me.mtsThanhToan.DropDownWidth = 350
        Me.mtsThanhToan.ExtendedColumnWidth = 104
        Me.mtsThanhToan.GridSearchTargetColums = ""
        Me.mtsThanhToan.Location = New System.Drawing.Point(780, 31)
        Me.mtsThanhToan.Name = "mtsThanhToan"
        Me.mtsThanhToan.Size = New System.Drawing.Size(252, 22)
        Me.mtsThanhToan.TabIndex = 10
        Me.mtsThanhToan.Text = "Không chọn"
        Me.mtsThanhToan.ValueMember = "val"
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
        Me.mtsPhong.Location = New System.Drawing.Point(430, 31)
        Me.mtsPhong.Name = "mtsPhong"
        Me.mtsPhong.Size = New System.Drawing.Size(252, 22)
        Me.mtsPhong.TabIndex = 10
        Me.mtsPhong.Text = "Không chọn"
        Me.mtsPhong.ValueMember = "maphong"
        '
        'mtsDangDT
        '
        Me.mtsDangDT.CodeMember = "dangdieutri"
        Me.mtsDangDT.DefaultSelectAll = True
        Me.mtsDangDT.DisplayMember = "tendangdieutri"
        Me.mtsDangDT.GridSearchTargetColums = ""
        Me.mtsDangDT.Location = New System.Drawing.Point(430, 56)
        Me.mtsDangDT.Name = "mtsDangDT"
        Me.mtsDangDT.Size = New System.Drawing.Size(252, 22)
        Me.mtsDangDT.TabIndex = 10
        Me.mtsDangDT.Text = "Không chọn"
        Me.mtsDangDT.ValueMember = "dangdieutri"
        '
        'mtsNoiCapThe
        '
        Me.mtsNoiCapThe.AutoFitDropDownWidth = False
        Me.mtsNoiCapThe.CodeMember = "mahanhchinh"
        Me.mtsNoiCapThe.DefaultSelectAll = True
        Me.mtsNoiCapThe.DisplayMember = "tennoicapthe"
        Me.mtsNoiCapThe.DropDownWidth = 300
        Me.mtsNoiCapThe.ExtendedColumnWidth = 84
        Me.mtsNoiCapThe.ExtendedMember = "mahanhchinh"
        Me.mtsNoiCapThe.GridSearchTargetColums = ""
        Me.mtsNoiCapThe.Location = New System.Drawing.Point(90, 81)
        Me.mtsNoiCapThe.Name = "mtsNoiCapThe"
        Me.mtsNoiCapThe.Size = New System.Drawing.Size(252, 22)
        Me.mtsNoiCapThe.TabIndex = 8
        Me.mtsNoiCapThe.Text = "Không chọn"
        Me.mtsNoiCapThe.ValueMember = "mahanhchinh"
        '
        'mtsDoiTuong
        '
        Me.mtsDoiTuong.CodeMember = "madoituong"
        Me.mtsDoiTuong.DefaultSelectAll = True
        Me.mtsDoiTuong.DisplayMember = "tendoituong"
        Me.mtsDoiTuong.GridSearchTargetColums = ""
        Me.mtsDoiTuong.Location = New System.Drawing.Point(90, 56)
        Me.mtsDoiTuong.Name = "mtsDoiTuong"
        Me.mtsDoiTuong.Size = New System.Drawing.Size(252, 22)
        Me.mtsDoiTuong.TabIndex = 8
        Me.mtsDoiTuong.Text = "Không chọn"
        Me.mtsDoiTuong.ValueMember = "madoituong"
        '
        'mtsKhoa
        '
        Me.mtsKhoa.CodeMember = "makk"
        Me.mtsKhoa.DefaultSelectAll = True
        Me.mtsKhoa.DisplayMember = "tenkk"
        Me.mtsKhoa.GridSearchTargetColums = ""
        Me.mtsKhoa.Location = New System.Drawing.Point(90, 31)
        Me.mtsKhoa.Name = "mtsKhoa"
        Me.mtsKhoa.Size = New System.Drawing.Size(252, 22)
        Me.mtsKhoa.TabIndex = 6
        Me.mtsKhoa.Text = "Không chọn"
        Me.mtsKhoa.ValueMember = "makk"
        '
        'uctDenNgay
        '
        Me.uctDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctDenNgay.Location = New System.Drawing.Point(430, 6)
        Me.uctDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctDenNgay.Name = "uctDenNgay"
        Me.uctDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.uctDenNgay.TabIndex = 4
        Me.uctDenNgay.Value = New Date(CType(0, Long))
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(354, 85)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(48, 16)
        Me.Label12.TabIndex = 9
        Me.Label12.Text = "Mã thẻ"
        '
        'uctTuNgay
        '
        Me.uctTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctTuNgay.Location = New System.Drawing.Point(218, 6)
        Me.uctTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctTuNgay.Name = "uctTuNgay"
        Me.uctTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.uctTuNgay.TabIndex = 2
        Me.uctTuNgay.Value = New Date(CType(0, Long))
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(354, 34)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "&Phòng"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 85)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(76, 16)
        Me.Label11.TabIndex = 7
        Me.Label11.Text = "Nơi cấp thẻ"
        '
        'mtpNapTheoMaKCB
        '
        Me.mtpNapTheoMaKCB.Controls.Add(Me.rtxtMaKCB)
        Me.mtpNapTheoMaKCB.Name = "mtpNapTheoMaKCB"
        Me.mtpNapTheoMaKCB.Size = New System.Drawing.Size(1264, 110)
        Me.mtpNapTheoMaKCB.TabIndex = 1
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.fpnPath)
        Me.pnlHeader.Controls.Add(Me.rbbTheoMaKCB)
        Me.pnlHeader.Controls.Add(Me.rbbTheoDieuKien)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1264, 30)
        Me.pnlHeader.TabIndex = 9
        '
        'fpnPath
        '
        Me.fpnPath.AutoSize = True
        Me.fpnPath.Controls.Add(Me.LinkLabel1)
        Me.fpnPath.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnPath.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnPath.Location = New System.Drawing.Point(1206, 0)
        Me.fpnPath.Name = "fpnPath"
        Me.fpnPath.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.fpnPath.Size = New System.Drawing.Size(58, 30)
        Me.fpnPath.TabIndex = 3
        Me.fpnPath.WrapContents = False
        '
        'object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8
        '
        Me.object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8.DataPropertyName = "chon"
        Me.object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8.HeaderText = "Chọn"
        Me.object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8.Name = "object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8"
        Me.object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8.ReadOnly = True
        Me.object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_dd2088bd_b8b0_4d1c_a041_097bb55eb0f8.Width = 31
        '
        'object_5225306c_a01d_48ef_af2a_8d17318333d1
        '
        Me.object_5225306c_a01d_48ef_af2a_8d17318333d1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_5225306c_a01d_48ef_af2a_8d17318333d1.DataPropertyName = "chon"
        Me.object_5225306c_a01d_48ef_af2a_8d17318333d1.HeaderText = "Chọn"
        Me.object_5225306c_a01d_48ef_af2a_8d17318333d1.Name = "object_5225306c_a01d_48ef_af2a_8d17318333d1"
        Me.object_5225306c_a01d_48ef_af2a_8d17318333d1.ReadOnly = True
        Me.object_5225306c_a01d_48ef_af2a_8d17318333d1.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_5225306c_a01d_48ef_af2a_8d17318333d1.Width = 31
        '
        'object_71881df6_60be_4b9c_891d_b056177e31a1
        '
        Me.object_71881df6_60be_4b9c_891d_b056177e31a1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_71881df6_60be_4b9c_891d_b056177e31a1.DataPropertyName = "chon"
        Me.object_71881df6_60be_4b9c_891d_b056177e31a1.HeaderText = "Chọn"
        Me.object_71881df6_60be_4b9c_891d_b056177e31a1.Name = "object_71881df6_60be_4b9c_891d_b056177e31a1"
        Me.object_71881df6_60be_4b9c_891d_b056177e31a1.ReadOnly = True
        Me.object_71881df6_60be_4b9c_891d_b056177e31a1.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_71881df6_60be_4b9c_891d_b056177e31a1.Width = 31
        '
        'object_50ca202f_ae0d_44e2_914f_92d3d5c9f486
        '
        Me.object_50ca202f_ae0d_44e2_914f_92d3d5c9f486.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_50ca202f_ae0d_44e2_914f_92d3d5c9f486.DataPropertyName = "chon"
        Me.object_50ca202f_ae0d_44e2_914f_92d3d5c9f486.HeaderText = "Chọn"
        Me.object_50ca202f_ae0d_44e2_914f_92d3d5c9f486.Name = "object_50ca202f_ae0d_44e2_914f_92d3d5c9f486"
        Me.object_50ca202f_ae0d_44e2_914f_92d3d5c9f486.ReadOnly = True
        Me.object_50ca202f_ae0d_44e2_914f_92d3d5c9f486.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_50ca202f_ae0d_44e2_914f_92d3d5c9f486.Width = 31
        '
        'object_87fbe3ed_d388_4db5_84d4_46f315036dfd
        '
        Me.object_87fbe3ed_d388_4db5_84d4_46f315036dfd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_87fbe3ed_d388_4db5_84d4_46f315036dfd.DataPropertyName = "chon"
        Me.object_87fbe3ed_d388_4db5_84d4_46f315036dfd.HeaderText = "Chọn"
        Me.object_87fbe3ed_d388_4db5_84d4_46f315036dfd.Name = "object_87fbe3ed_d388_4db5_84d4_46f315036dfd"
        Me.object_87fbe3ed_d388_4db5_84d4_46f315036dfd.ReadOnly = True
        Me.object_87fbe3ed_d388_4db5_84d4_46f315036dfd.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_87fbe3ed_d388_4db5_84d4_46f315036dfd.Width = 31
        '
        'object_534b6d45_7a58_40b7_be13_e0541eec638d
        '
        Me.object_534b6d45_7a58_40b7_be13_e0541eec638d.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_534b6d45_7a58_40b7_be13_e0541eec638d.DataPropertyName = "chon"
        Me.object_534b6d45_7a58_40b7_be13_e0541eec638d.HeaderText = "Chọn"
        Me.object_534b6d45_7a58_40b7_be13_e0541eec638d.Name = "object_534b6d45_7a58_40b7_be13_e0541eec638d"
        Me.object_534b6d45_7a58_40b7_be13_e0541eec638d.ReadOnly = True
        Me.object_534b6d45_7a58_40b7_be13_e0541eec638d.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_534b6d45_7a58_40b7_be13_e0541eec638d.Width = 31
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
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 250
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
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "donvitinh"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn6.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Đ.V.T"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Đơn vị tính"
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "soluong"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N1"
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn7.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "S.L"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Số lượng"
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "dongia"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N1"
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn8.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Đơn giá"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "tyle"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N0"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn9.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "T.lệ"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 35
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "thanhtien"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N1"
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle8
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
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N1"
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle9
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
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N1"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle10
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
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N1"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle11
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
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N1"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn14.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Đ. chỉnh"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.Width = 75
        '
        'grgNhom
        '
        Me.grgNhom.DataGridView = Me.dtgDanhSachBN
        Me.grgNhom.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgNhom.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNhom.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNhom.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grgNhom.Sort = "makcb"
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = False
        '
        'object_1058d5e0_e610_4458_bfe9_2422b0a776fa
        '
        Me.object_1058d5e0_e610_4458_bfe9_2422b0a776fa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_1058d5e0_e610_4458_bfe9_2422b0a776fa.DataPropertyName = "chon"
        Me.object_1058d5e0_e610_4458_bfe9_2422b0a776fa.HeaderText = "Chọn"
        Me.object_1058d5e0_e610_4458_bfe9_2422b0a776fa.Name = "object_1058d5e0_e610_4458_bfe9_2422b0a776fa"
        Me.object_1058d5e0_e610_4458_bfe9_2422b0a776fa.ReadOnly = True
        Me.object_1058d5e0_e610_4458_bfe9_2422b0a776fa.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_1058d5e0_e610_4458_bfe9_2422b0a776fa.Width = 31
        '
        'object_b90b468c_858d_49de_9943_693a6fd79241
        '
        Me.object_b90b468c_858d_49de_9943_693a6fd79241.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_b90b468c_858d_49de_9943_693a6fd79241.DataPropertyName = "mathe"
        Me.object_b90b468c_858d_49de_9943_693a6fd79241.HeaderText = "Mã"
        Me.object_b90b468c_858d_49de_9943_693a6fd79241.Name = "object_b90b468c_858d_49de_9943_693a6fd79241"
        Me.object_b90b468c_858d_49de_9943_693a6fd79241.ReadOnly = True
        Me.object_b90b468c_858d_49de_9943_693a6fd79241.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_b90b468c_858d_49de_9943_693a6fd79241.Width = 40
        '
        'object_9b32c222_041e_488d_bff2_2befe83a8ffe
        '
        Me.object_9b32c222_041e_488d_bff2_2befe83a8ffe.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_9b32c222_041e_488d_bff2_2befe83a8ffe.DataPropertyName = "tenthe"
        Me.object_9b32c222_041e_488d_bff2_2befe83a8ffe.HeaderText = "Hiển thị"
        Me.object_9b32c222_041e_488d_bff2_2befe83a8ffe.Name = "object_9b32c222_041e_488d_bff2_2befe83a8ffe"
        Me.object_9b32c222_041e_488d_bff2_2befe83a8ffe.ReadOnly = True
        Me.object_9b32c222_041e_488d_bff2_2befe83a8ffe.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_d6a969db_7531_4805_b3f3_bf0c2bdf5368
        '
        Me.object_d6a969db_7531_4805_b3f3_bf0c2bdf5368.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_d6a969db_7531_4805_b3f3_bf0c2bdf5368.HeaderText = "Mã"
        Me.object_d6a969db_7531_4805_b3f3_bf0c2bdf5368.Name = "object_d6a969db_7531_4805_b3f3_bf0c2bdf5368"
        Me.object_d6a969db_7531_4805_b3f3_bf0c2bdf5368.ReadOnly = True
        Me.object_d6a969db_7531_4805_b3f3_bf0c2bdf5368.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_d6a969db_7531_4805_b3f3_bf0c2bdf5368.Visible = False
        Me.object_d6a969db_7531_4805_b3f3_bf0c2bdf5368.Width = 40
        '
        'object_46115a13_e9bb_468d_96f9_002dcb8fd97a
        '
        Me.object_46115a13_e9bb_468d_96f9_002dcb8fd97a.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_46115a13_e9bb_468d_96f9_002dcb8fd97a.DataPropertyName = "tendangdieutri"
        Me.object_46115a13_e9bb_468d_96f9_002dcb8fd97a.HeaderText = "Hiển thị"
        Me.object_46115a13_e9bb_468d_96f9_002dcb8fd97a.Name = "object_46115a13_e9bb_468d_96f9_002dcb8fd97a"
        Me.object_46115a13_e9bb_468d_96f9_002dcb8fd97a.ReadOnly = True
        Me.object_46115a13_e9bb_468d_96f9_002dcb8fd97a.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_04e56bde_c245_464a_9d52_32555a017e7f
        '
        Me.object_04e56bde_c245_464a_9d52_32555a017e7f.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_04e56bde_c245_464a_9d52_32555a017e7f.DataPropertyName = "mahanhchinh"
        Me.object_04e56bde_c245_464a_9d52_32555a017e7f.HeaderText = "Mã"
        Me.object_04e56bde_c245_464a_9d52_32555a017e7f.Name = "object_04e56bde_c245_464a_9d52_32555a017e7f"
        Me.object_04e56bde_c245_464a_9d52_32555a017e7f.ReadOnly = True
        Me.object_04e56bde_c245_464a_9d52_32555a017e7f.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_04e56bde_c245_464a_9d52_32555a017e7f.Width = 35
        '
        'object_a32ee25c_478c_487b_8962_827fb82e342d
        '
        Me.object_a32ee25c_478c_487b_8962_827fb82e342d.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_a32ee25c_478c_487b_8962_827fb82e342d.DataPropertyName = "tennoicapthe"
        Me.object_a32ee25c_478c_487b_8962_827fb82e342d.HeaderText = "Hiển thị"
        Me.object_a32ee25c_478c_487b_8962_827fb82e342d.Name = "object_a32ee25c_478c_487b_8962_827fb82e342d"
        Me.object_a32ee25c_478c_487b_8962_827fb82e342d.ReadOnly = True
        Me.object_a32ee25c_478c_487b_8962_827fb82e342d.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_e705782d_6e62_43d6_887b_4612161aa977
        '
        Me.object_e705782d_6e62_43d6_887b_4612161aa977.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_e705782d_6e62_43d6_887b_4612161aa977.HeaderText = "Mã"
        Me.object_e705782d_6e62_43d6_887b_4612161aa977.Name = "object_e705782d_6e62_43d6_887b_4612161aa977"
        Me.object_e705782d_6e62_43d6_887b_4612161aa977.ReadOnly = True
        Me.object_e705782d_6e62_43d6_887b_4612161aa977.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_e705782d_6e62_43d6_887b_4612161aa977.Visible = False
        Me.object_e705782d_6e62_43d6_887b_4612161aa977.Width = 40
        '
        'object_01c788c9_8f44_4c63_a974_6cbd202ab0b5
        '
        Me.object_01c788c9_8f44_4c63_a974_6cbd202ab0b5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_01c788c9_8f44_4c63_a974_6cbd202ab0b5.DataPropertyName = "tendoituong"
        Me.object_01c788c9_8f44_4c63_a974_6cbd202ab0b5.HeaderText = "Hiển thị"
        Me.object_01c788c9_8f44_4c63_a974_6cbd202ab0b5.Name = "object_01c788c9_8f44_4c63_a974_6cbd202ab0b5"
        Me.object_01c788c9_8f44_4c63_a974_6cbd202ab0b5.ReadOnly = True
        Me.object_01c788c9_8f44_4c63_a974_6cbd202ab0b5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_57da76fd_7f4e_456a_a510_568c1d779607
        '
        Me.object_57da76fd_7f4e_456a_a510_568c1d779607.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_57da76fd_7f4e_456a_a510_568c1d779607.HeaderText = "Mã"
        Me.object_57da76fd_7f4e_456a_a510_568c1d779607.Name = "object_57da76fd_7f4e_456a_a510_568c1d779607"
        Me.object_57da76fd_7f4e_456a_a510_568c1d779607.ReadOnly = True
        Me.object_57da76fd_7f4e_456a_a510_568c1d779607.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_57da76fd_7f4e_456a_a510_568c1d779607.Visible = False
        Me.object_57da76fd_7f4e_456a_a510_568c1d779607.Width = 40
        '
        'object_24f10da5_4d8c_4ec8_95a7_039006cf11b5
        '
        Me.object_24f10da5_4d8c_4ec8_95a7_039006cf11b5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_24f10da5_4d8c_4ec8_95a7_039006cf11b5.DataPropertyName = "tenkk"
        Me.object_24f10da5_4d8c_4ec8_95a7_039006cf11b5.HeaderText = "Hiển thị"
        Me.object_24f10da5_4d8c_4ec8_95a7_039006cf11b5.Name = "object_24f10da5_4d8c_4ec8_95a7_039006cf11b5"
        Me.object_24f10da5_4d8c_4ec8_95a7_039006cf11b5.ReadOnly = True
        Me.object_24f10da5_4d8c_4ec8_95a7_039006cf11b5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_bf7e5f1a_b953_46cd_9315_b435b34ed849
        '
        Me.object_bf7e5f1a_b953_46cd_9315_b435b34ed849.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_bf7e5f1a_b953_46cd_9315_b435b34ed849.HeaderText = "Mã"
        Me.object_bf7e5f1a_b953_46cd_9315_b435b34ed849.Name = "object_bf7e5f1a_b953_46cd_9315_b435b34ed849"
        Me.object_bf7e5f1a_b953_46cd_9315_b435b34ed849.ReadOnly = True
        Me.object_bf7e5f1a_b953_46cd_9315_b435b34ed849.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_bf7e5f1a_b953_46cd_9315_b435b34ed849.Visible = False
        Me.object_bf7e5f1a_b953_46cd_9315_b435b34ed849.Width = 40
        '
        'object_aa58309c_7088_45d2_8294_4772a9392448
        '
        Me.object_aa58309c_7088_45d2_8294_4772a9392448.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_aa58309c_7088_45d2_8294_4772a9392448.DataPropertyName = "tendangdieutri"
        Me.object_aa58309c_7088_45d2_8294_4772a9392448.HeaderText = "Hiển thị"
        Me.object_aa58309c_7088_45d2_8294_4772a9392448.Name = "object_aa58309c_7088_45d2_8294_4772a9392448"
        Me.object_aa58309c_7088_45d2_8294_4772a9392448.ReadOnly = True
        Me.object_aa58309c_7088_45d2_8294_4772a9392448.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_c5ab45a8_ca13_4936_a124_8a25478d879e
        '
        Me.object_c5ab45a8_ca13_4936_a124_8a25478d879e.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_c5ab45a8_ca13_4936_a124_8a25478d879e.HeaderText = "Mã"
        Me.object_c5ab45a8_ca13_4936_a124_8a25478d879e.Name = "object_c5ab45a8_ca13_4936_a124_8a25478d879e"
        Me.object_c5ab45a8_ca13_4936_a124_8a25478d879e.ReadOnly = True
        Me.object_c5ab45a8_ca13_4936_a124_8a25478d879e.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_c5ab45a8_ca13_4936_a124_8a25478d879e.Visible = False
        Me.object_c5ab45a8_ca13_4936_a124_8a25478d879e.Width = 40
        '
        'object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae
        '
        Me.object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae.DataPropertyName = "tenphong"
        Me.object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae.HeaderText = "Hiển thị"
        Me.object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae.Name = "object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae"
        Me.object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae.ReadOnly = True
        Me.object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_a4021792_24d3_40d0_a2ff_4044dc8a28a1
        '
        Me.object_a4021792_24d3_40d0_a2ff_4044dc8a28a1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_a4021792_24d3_40d0_a2ff_4044dc8a28a1.DataPropertyName = "tenkk"
        Me.object_a4021792_24d3_40d0_a2ff_4044dc8a28a1.HeaderText = "Mở rộng"
        Me.object_a4021792_24d3_40d0_a2ff_4044dc8a28a1.Name = "object_a4021792_24d3_40d0_a2ff_4044dc8a28a1"
        Me.object_a4021792_24d3_40d0_a2ff_4044dc8a28a1.ReadOnly = True
        Me.object_a4021792_24d3_40d0_a2ff_4044dc8a28a1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cmsActions
        '
        Me.cmsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTaiSao})
        Me.cmsActions.Name = "cmsActions"
        Me.cmsActions.Size = New System.Drawing.Size(343, 26)
        '
        'mnuTaiSao
        '
        Me.mnuTaiSao.Name = "mnuTaiSao"
        Me.mnuTaiSao.Size = New System.Drawing.Size(342, 22)
        Me.mnuTaiSao.Text = "Tại sao tôi không thể thao tác trên bệnh nhân nào?"
        '
        'frmToolThanhToan
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 682)
        Me.Controls.Add(Me.spcContent)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmToolThanhToan"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chạy thanh toán lại"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnInfo.ResumeLayout(False)
        Me.fpnInfo.PerformLayout()
        Me.fpnExecState.ResumeLayout(False)
        Me.fpnExecState.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        Me.btnChay.ExPanel.ResumeLayout(False)
        Me.btnChay.ExPanel.PerformLayout()
        Me.btnChay.ResumeLayout(False)
        Me.pnlSuaNgayTt.ResumeLayout(False)
        Me.pnlSuaNgayTt.PerformLayout()
        CType(Me.dtgDanhSachBN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.fpnSearch.ResumeLayout(False)
        Me.fpnSearch.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.spcContent.Panel1.ResumeLayout(False)
        Me.spcContent.Panel2.ResumeLayout(False)
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcContent.ResumeLayout(False)
        Me.mtvMode.ResumeLayout(False)
        Me.mtpNapTheoDs.ResumeLayout(False)
        Me.mtpNapTheoDs.PerformLayout()
        Me.mtpNapTheoMaKCB.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.fpnPath.ResumeLayout(False)
        Me.fpnPath.PerformLayout()
        Me.cmsActions.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
