Partial Class frmXuatXML
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXuatXML))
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
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.rbbXuatTheoMaKCB = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblAiLam = New System.Windows.Forms.LinkLabel()
        Me.btnXoa = New CommonComponents.SplitButton()
        Me.btnNap = New CommonComponents.SplitButton()
        Me.btnThoat = New CommonComponents.SplitButton()
        Me.btnExcel = New CommonComponents.SplitButton()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.txtGioTD = New System.Windows.Forms.TextBox()
        Me.btnXoaXML = New CommonComponents.SplitButton()
        Me.rbbXuatTheoDk = New System.Windows.Forms.RadioButton()
        Me.btnMoThuMuc = New System.Windows.Forms.Button()
        Me.btnChay = New CommonComponents.ExPanelSplitButton()
        Me.fpnCheckChay = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkTinhLaiTien = New System.Windows.Forms.CheckBox()
        Me.chkChayTTLai = New System.Windows.Forms.CheckBox()
        Me.pnlTlChay = New System.Windows.Forms.Panel()
        Me.lblNhieuBn = New System.Windows.Forms.Label()
        Me.txtSoBN = New System.Windows.Forms.TextBox()
        Me.rbbNhieuBn1Xml = New System.Windows.Forms.RadioButton()
        Me.rbb1Bn1Xml = New System.Windows.Forms.RadioButton()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.rtxtTruRa = New System.Windows.Forms.RichTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.rtxtMaKCB = New System.Windows.Forms.RichTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.lblMaThe = New System.Windows.Forms.Label()
        Me.lblNoiCapThe = New System.Windows.Forms.Label()
        Me.lblLoaiXmlXuat = New System.Windows.Forms.Label()
        Me.lblChonCT2076 = New System.Windows.Forms.Label()
        Me.btnThietLapKhungGio = New System.Windows.Forms.Button()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.lblDaCauHinh = New System.Windows.Forms.Label()
        Me.chkBoChuaDuyetCap = New System.Windows.Forms.CheckBox()
        Me.btnMoKhoaKhoaPhong = New System.Windows.Forms.Button()
        Me.chkLoaiBnChuaKiemPhoi = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.chkTuDongChay = New CommonComponents.CheckBoxX()
        Me.btnDanhSachBN = New CommonComponents.SplitButton()
        Me.lblTuDong = New System.Windows.Forms.Label()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.fpnPath = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtXmlPath = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.dtgDanhSachBN = New System.Windows.Forms.DataGridView()
        Me.cmsAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChonTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaDaTT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChonTatCaChuaTT = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBoChonTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuTaiSao = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuResetThietLapCot = New System.Windows.Forms.ToolStripMenuItem()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblSpXuTri = New System.Windows.Forms.Label()
        Me.lblSoLuong = New System.Windows.Forms.Label()
        Me.fpnExecState = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblBatDau = New System.Windows.Forms.Label()
        Me.lblDaQua = New System.Windows.Forms.Label()
        Me.lblDuKien = New System.Windows.Forms.Label()
        Me.lblHoanThanh = New System.Windows.Forms.Label()
        Me.pnlTimKiem = New System.Windows.Forms.Panel()
        Me.fpnSearch = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New CommonComponents.GridSearch()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlOptions = New System.Windows.Forms.Panel()
        Me.pnlCheck = New System.Windows.Forms.Panel()
        Me.fpnCheck = New System.Windows.Forms.FlowLayoutPanel()
        Me.chkXuatXMLVienPhi = New System.Windows.Forms.CheckBox()
        Me.mtsChonCT2076 = New CommonComponents.MultiSelect()
        Me.mtsLoaiXML = New CommonComponents.MultiSelect()
        Me.timCounter = New System.Windows.Forms.Timer(Me.components)
        Me.mtvMode = New CommonComponents.MultiView()
        Me.mtpXuatTheoDs = New CommonComponents.MultiPanePage()
        Me.fpnCondition = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnLine1 = New System.Windows.Forms.Panel()
        Me.cboLoaiNgay = New CommonComponents.ExTextComboBox()
        Me.uctTuNgay = New CommonComponents.DateTimePickerX(Me.components)
        Me.uctDenNgay = New CommonComponents.DateTimePickerX(Me.components)
        Me.fpnKhoa = New System.Windows.Forms.Panel()
        Me.mtsKhoa = New CommonComponents.MultiSelect()
        Me.fpnDoiTuong = New System.Windows.Forms.Panel()
        Me.mtsDoiTuong = New CommonComponents.MultiSelect()
        Me.mtsDangDT = New CommonComponents.MultiSelect()
        Me.fpnNoiCapThe = New System.Windows.Forms.Panel()
        Me.mtsNoiCapThe = New CommonComponents.MultiSelect()
        Me.mtsMaThe = New CommonComponents.MultiSelect()
        Me.fpnTuyenDangKy = New System.Windows.Forms.Panel()
        Me.mtsTuyenDangKy = New CommonComponents.MultiSelect()
        Me.fpnDaThanhToan = New System.Windows.Forms.Panel()
        Me.mtsXML = New CommonComponents.MultiSelect()
        Me.mtsThanhToan = New CommonComponents.MultiSelect()
        Me.lblSperator = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.mtpXuatTheoMaKCB = New CommonComponents.MultiPanePage()
        Me.expCheck = New CommonComponents.GridMultiCheckProvider()
        Me.grgGroup = New CommonComponents.GridGrouper(Me.components)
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
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTrangThai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaKCB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcHoTen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgaySinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDoiTuong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayDK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayRV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoaRv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcPhongRV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayTT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTongChiPhi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienBH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDaThu = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcDaXuatXML = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcSoTheBH = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnChay.ExPanel.SuspendLayout
        Me.fpnCheckChay.SuspendLayout
        Me.pnlTlChay.SuspendLayout
        Me.pnlHeader.SuspendLayout
        Me.fpnPath.SuspendLayout
        CType(Me.dtgDanhSachBN,System.ComponentModel.ISupportInitialize).BeginInit
        Me.cmsAction.SuspendLayout
        Me.pnlFooter.SuspendLayout
        Me.fpnButtons.SuspendLayout
        Me.FlowLayoutPanel1.SuspendLayout
        Me.FlowLayoutPanel3.SuspendLayout
        Me.fpnExecState.SuspendLayout
        Me.pnlTimKiem.SuspendLayout
        Me.fpnSearch.SuspendLayout
        Me.FlowLayoutPanel2.SuspendLayout
        Me.pnlOptions.SuspendLayout
        Me.pnlCheck.SuspendLayout
        Me.fpnCheck.SuspendLayout
        Me.mtvMode.SuspendLayout
        Me.mtpXuatTheoDs.SuspendLayout
        Me.fpnCondition.SuspendLayout
        Me.fpnLine1.SuspendLayout
        Me.fpnKhoa.SuspendLayout
        Me.fpnDoiTuong.SuspendLayout
        Me.fpnNoiCapThe.SuspendLayout
        Me.fpnTuyenDangKy.SuspendLayout
        Me.fpnDaThanhToan.SuspendLayout
        Me.mtpXuatTheoMaKCB.SuspendLayout
        Me.SuspendLayout
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'rbbXuatTheoMaKCB
        '
        Me.rbbXuatTheoMaKCB.AutoSize = true
        Me.rbbXuatTheoMaKCB.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.rbbXuatTheoMaKCB.Location = New System.Drawing.Point(171, 5)
        Me.rbbXuatTheoMaKCB.Name = "rbbXuatTheoMaKCB"
        Me.rbbXuatTheoMaKCB.Size = New System.Drawing.Size(148, 20)
        Me.rbbXuatTheoMaKCB.TabIndex = 1
        Me.rbbXuatTheoMaKCB.Text = "Xuất theo mã KC&B"
        Me.ToolTip.SetToolTip(Me.rbbXuatTheoMaKCB, "Xuất XML theo danh sách mã KCB nhập vào")
        Me.rbbXuatTheoMaKCB.UseVisualStyleBackColor = true
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(420, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "&Thư mục XML:"
        Me.ToolTip.SetToolTip(Me.Label1, "Thư mục để lưu trữ XML")
        '
        'lblAiLam
        '
        Me.lblAiLam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.lblAiLam.AutoSize = true
        Me.lblAiLam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblAiLam.Location = New System.Drawing.Point(780, 7)
        Me.lblAiLam.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Size = New System.Drawing.Size(52, 16)
        Me.lblAiLam.TabIndex = 5
        Me.lblAiLam.TabStop = true
        Me.lblAiLam.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.lblAiLam, "Xem thông tin liên quan đến lịch sử xuất XML trên XmlTool.")
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.Image = My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(111, 3)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(105, 30)
        Me.btnXoa.SplitButtonVisible = false
        Me.btnXoa.SplitImage = CType(resources.GetObject("btnXoa.SplitImage"),System.Drawing.Image)
        Me.btnXoa.TabIndex = 1
        Me.btnXoa.Text = "&Xóa (F8)"
        Me.btnXoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXoa, "Xóa (F8)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Xóa danh sách bệnh nhân đã nhập.")
        Me.btnXoa.UseVisualStyleBackColor = true
        '
        'btnNap
        '
        Me.btnNap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnNap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNap.Image = My.Resources.Resources.Load
        Me.btnNap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNap.Location = New System.Drawing.Point(3, 3)
        Me.btnNap.Name = "btnNap"
        Me.btnNap.Size = New System.Drawing.Size(105, 30)
        Me.btnNap.SplitButtonVisible = false
        Me.btnNap.SplitImage = CType(resources.GetObject("btnNap.SplitImage"),System.Drawing.Image)
        Me.btnNap.TabIndex = 0
        Me.btnNap.Text = "&Nạp (F5)"
        Me.btnNap.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnNap, "Nạp (F5)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nạp danh sách bệnh nhân từ danh sách Mã KCB đã nhập.")
        Me.btnNap.UseVisualStyleBackColor = true
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(332, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.SplitButtonVisible = false
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"),System.Drawing.Image)
        Me.btnThoat.TabIndex = 2
        Me.btnThoat.Text = "Thoát (&Esc)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = true
        '
        'btnExcel
        '
        Me.btnExcel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnExcel.Image = My.Resources.Resources.Excel
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(224, 3)
        Me.btnExcel.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnExcel.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnExcel.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(105, 30)
        Me.btnExcel.SplitButtonVisible = false
        Me.btnExcel.SplitImage = CType(resources.GetObject("btnExcel.SplitImage"),System.Drawing.Image)
        Me.btnExcel.TabIndex = 1
        Me.btnExcel.Text = "E&xcel (F10)"
        Me.btnExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnExcel, "Xuất Exel (F10)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Xuất dữ liệu ra Excel.")
        Me.btnExcel.UseVisualStyleBackColor = true
        '
        'btnBrowse
        '
        Me.btnBrowse.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnBrowse.BackgroundImage = My.Resources.Resources.More
        Me.btnBrowse.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnBrowse.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnBrowse.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBrowse.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBrowse.Location = New System.Drawing.Point(723, 4)
        Me.btnBrowse.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(22, 22)
        Me.btnBrowse.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnBrowse, "Chọn đường dẫn đến thư mục xuất XML")
        Me.btnBrowse.UseVisualStyleBackColor = true
        '
        'btnSua
        '
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = My.Resources.Resources.Run
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(3, 3)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(105, 30)
        Me.btnSua.TabIndex = 0
        Me.btnSua.Text = "      &Chạy (F12)"
        Me.ToolTip.SetToolTip(Me.btnSua, "Sửa phiếu (F4)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sửa phiếu thu của bệnh nhân.")
        Me.btnSua.UseVisualStyleBackColor = true
        '
        'txtGioTD
        '
        Me.txtGioTD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtGioTD.Location = New System.Drawing.Point(168, 4)
        Me.txtGioTD.Name = "txtGioTD"
        Me.txtGioTD.Size = new System.Drawing.Size(67, 22)
        Me.txtGioTD.TabIndex = 1
        Me.txtGioTD.Text = "00:15:00"
        Me.txtGioTD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.txtGioTD, "Thời gian để tự động chạy xuất XML (Giờ : Phút : Giây)")
        '
        'btnXoaXML
        '
        Me.btnXoaXML.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoaXML.Image = My.Resources.Resources.Xoa
        Me.btnXoaXML.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoaXML.Location = New System.Drawing.Point(3, 3)
        Me.btnXoaXML.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnXoaXML.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnXoaXML.Name = "btnXoaXML"
        Me.btnXoaXML.Size = New System.Drawing.Size(105, 30)
        Me.btnXoaXML.SplitButtonVisible = false
        Me.btnXoaXML.SplitImage = CType(resources.GetObject("btnXoaXML.SplitImage"),System.Drawing.Image)
        Me.btnXoaXML.TabIndex = 4
        Me.btnXoaXML.Text = "&Xóa XML"
        Me.btnXoaXML.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXoaXML, "Xóa trạng thái đã xuất XML cho các bệnh nhân đang trọn trong danh sách.")
        Me.btnXoaXML.UseVisualStyleBackColor = true
        '
        'rbbXuatTheoDk
        '
        Me.rbbXuatTheoDk.AutoSize = true
        Me.rbbXuatTheoDk.Checked = true
        Me.rbbXuatTheoDk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.rbbXuatTheoDk.Location = New System.Drawing.Point(8, 5)
        Me.rbbXuatTheoDk.Name = "rbbXuatTheoDk"
        Me.rbbXuatTheoDk.Size = New System.Drawing.Size(157, 20)
        Me.rbbXuatTheoDk.TabIndex = 0
        Me.rbbXuatTheoDk.TabStop = true
        Me.rbbXuatTheoDk.Text = "Xuất theo điề&u kiện"
        Me.ToolTip.SetToolTip(Me.rbbXuatTheoDk, "Xuất XML theo danh sách chọn")
        Me.rbbXuatTheoDk.UseVisualStyleBackColor = true
        '
        'btnMoThuMuc
        '
        Me.btnMoThuMuc.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnMoThuMuc.BackgroundImage = My.Resources.Resources.ShowExWindow
        Me.btnMoThuMuc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnMoThuMuc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoThuMuc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoThuMuc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMoThuMuc.Location = New System.Drawing.Point(748, 4)
        Me.btnMoThuMuc.Name = "btnMoThuMuc"
        Me.btnMoThuMuc.Size = New System.Drawing.Size(22, 22)
        Me.btnMoThuMuc.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.btnMoThuMuc, "Mở thư mục bằng cửa sổ Explorer (Control + Shift + O)")
        Me.btnMoThuMuc.UseVisualStyleBackColor = true
        '
        'btnChay
        '
        Me.btnChay.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnChay.ExPanel.Controls.Add(Me.fpnCheckChay)
        Me.btnChay.ExPanel.Controls.Add(Me.pnlTlChay)
        Me.btnChay.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnChay.ExPanel.Location = New System.Drawing.Point(828, 371)
        Me.btnChay.ExPanel.Name = "ExPanel"
        Me.btnChay.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnChay.ExPanel.Size = New System.Drawing.Size(436, 279)
        Me.btnChay.ExPanel.TabIndex = 0
        Me.btnChay.ExPanelSize = New System.Drawing.Size(436, 279)
        Me.btnChay.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChay.Image = My.Resources.Resources.Run
        Me.btnChay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChay.Location = New System.Drawing.Point(111, 3)
        Me.btnChay.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnChay.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnChay.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnChay.Name = "btnChay"
        Me.btnChay.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.btnChay.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.btnChay.PopupOwnerToolTip = Me.ToolTip
        Me.btnChay.ShowPopupDirection = CommonComponents.ShowPopupDirections.Top
        Me.btnChay.Size = New System.Drawing.Size(110, 30)
        Me.btnChay.SplitImage = CType(resources.GetObject("btnChay.SplitImage"),System.Drawing.Image)
        Me.btnChay.TabIndex = 0
        Me.btnChay.Text = "      &Chạy (F12)"
        Me.ToolTip.SetToolTip(Me.btnChay, "Chạy (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thực thi tiến trình xuất XML cho danh sách bệnh nhân được trọn trong danh sách.")
        Me.btnChay.UseVisualStyleBackColor = true
        '
        'fpnCheckChay
        '
        Me.fpnCheckChay.Controls.Add(Me.chkTinhLaiTien)
        Me.fpnCheckChay.Controls.Add(Me.chkChayTTLai)
        Me.fpnCheckChay.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnCheckChay.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnCheckChay.Location = New System.Drawing.Point(1, 77)
        Me.fpnCheckChay.Name = "fpnCheckChay"
        Me.fpnCheckChay.Size = New System.Drawing.Size(434, 52)
        Me.fpnCheckChay.TabIndex = 3
        '
        'chkTinhLaiTien
        '
        Me.chkTinhLaiTien.AutoSize = true
        Me.chkTinhLaiTien.Location = New System.Drawing.Point(3, 3)
        Me.chkTinhLaiTien.Name = "chkTinhLaiTien"
        Me.chkTinhLaiTien.Size = New System.Drawing.Size(388, 20)
        Me.chkTinhLaiTien.TabIndex = 1
        Me.chkTinhLaiTien.Text = "Tính lại tiền cho bệnh nhân chưa thanh toán trước khi xuất XML"
        Me.ToolTip.SetToolTip(Me.chkTinhLaiTien, "Tính lại tiền cho bệnh nhân chưa thanh toán ra viện trước khi xuất XML")
        Me.chkTinhLaiTien.UseVisualStyleBackColor = true
        '
        'chkChayTTLai
        '
        Me.chkChayTTLai.AutoSize = true
        Me.chkChayTTLai.Location = New System.Drawing.Point(3, 29)
        Me.chkChayTTLai.Name = "chkChayTTLai"
        Me.chkChayTTLai.Size = New System.Drawing.Size(420, 20)
        Me.chkChayTTLai.TabIndex = 1
        Me.chkChayTTLai.Text = "Chạy thanh toán lại cho bệnh nhân đã thanh toán trước khi xuất XML"
        Me.ToolTip.SetToolTip(Me.chkChayTTLai, "Chạy thanh toán lại cho bệnh nhân đã thanh toán trước khi xuất XML")
        Me.chkChayTTLai.UseVisualStyleBackColor = true
        '
        'pnlTlChay
        '
        Me.pnlTlChay.Controls.Add(Me.lblNhieuBn)
        Me.pnlTlChay.Controls.Add(Me.txtSoBN)
        Me.pnlTlChay.Controls.Add(Me.rbbNhieuBn1Xml)
        Me.pnlTlChay.Controls.Add(Me.rbb1Bn1Xml)
        Me.pnlTlChay.Controls.Add(Me.Label14)
        Me.pnlTlChay.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTlChay.Location = New System.Drawing.Point(1, 1)
        Me.pnlTlChay.Name = "pnlTlChay"
        Me.pnlTlChay.Size = New System.Drawing.Size(434, 76)
        Me.pnlTlChay.TabIndex = 2
        '
        'lblNhieuBn
        '
        Me.lblNhieuBn.AutoSize = true
        Me.lblNhieuBn.Enabled = false
        Me.lblNhieuBn.Location = New System.Drawing.Point(92, 49)
        Me.lblNhieuBn.Name = "lblNhieuBn"
        Me.lblNhieuBn.Size = New System.Drawing.Size(154, 16)
        Me.lblNhieuBn.TabIndex = 4
        Me.lblNhieuBn.Text = "bệnh nhân trên 1 file XML"
        Me.ToolTip.SetToolTip(Me.lblNhieuBn, "Xuất gộp nhiều bệnh nhân trên 1 file XML")
        '
        'txtSoBN
        '
        Me.txtSoBN.Enabled = false
        Me.txtSoBN.Location = New System.Drawing.Point(53, 46)
        Me.txtSoBN.Name = "txtSoBN"
        Me.txtSoBN.Size = New System.Drawing.Size(33, 22)
        Me.txtSoBN.TabIndex = 3
        Me.txtSoBN.Text = "20"
        Me.txtSoBN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'rbbNhieuBn1Xml
        '
        Me.rbbNhieuBn1Xml.AutoSize = true
        Me.rbbNhieuBn1Xml.Location = New System.Drawing.Point(33, 51)
        Me.rbbNhieuBn1Xml.Name = "rbbNhieuBn1Xml"
        Me.rbbNhieuBn1Xml.Size = New System.Drawing.Size(14, 13)
        Me.rbbNhieuBn1Xml.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.rbbNhieuBn1Xml, "Xuất gộp nhiều bệnh nhân trên 1 file XML")
        Me.rbbNhieuBn1Xml.UseVisualStyleBackColor = true
        '
        'rbb1Bn1Xml
        '
        Me.rbb1Bn1Xml.AutoSize = true
        Me.rbb1Bn1Xml.Checked = true
        Me.rbb1Bn1Xml.Location = New System.Drawing.Point(33, 25)
        Me.rbb1Bn1Xml.Name = "rbb1Bn1Xml"
        Me.rbb1Bn1Xml.Size = New System.Drawing.Size(182, 20)
        Me.rbb1Bn1Xml.TabIndex = 1
        Me.rbb1Bn1Xml.TabStop = true
        Me.rbb1Bn1Xml.Text = "1 bệnh nhân trên 1 file XML"
        Me.ToolTip.SetToolTip(Me.rbb1Bn1Xml, "Xuất 1 bệnh nhân trên 1 file XML")
        Me.rbb1Bn1Xml.UseVisualStyleBackColor = true
        '
        'Label14
        '
        Me.Label14.AutoSize = true
        Me.Label14.Location = New System.Drawing.Point(3, 6)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(172, 16)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Kiểu xuất file XML 4210 / 130"
        '
        'rtxtTruRa
        '
        Me.rtxtTruRa.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.rtxtTruRa.Location = New System.Drawing.Point(671, 29)
        Me.rtxtTruRa.Name = "rtxtTruRa"
        Me.rtxtTruRa.Size = New System.Drawing.Size(590, 134)
        Me.rtxtTruRa.TabIndex = 12
        Me.rtxtTruRa.Text = ""
        Me.ToolTip.SetToolTip(Me.rtxtTruRa, "Nhập danh sách mã KCB vào đây cách nhau bằng dấu phẩy, dấu chấm, dấu chấm phẩy, d"& _ 
        "ấu cách hoặc dấu xuống dòng.")
        '
        'Label6
        '
        Me.Label6.AutoSize = true
        Me.Label6.Location = New System.Drawing.Point(335, 6)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(83, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "&Dạng điều trị"
        Me.ToolTip.SetToolTip(Me.Label6, "Dạng điều trị")
        '
        'Label2
        '
        Me.Label2.AutoSize = true
        Me.Label2.Location = New System.Drawing.Point(371, 5)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Đến n&gày"
        Me.ToolTip.SetToolTip(Me.Label2, "Ngày đăng ký ra viện (Kết thúc khám bệnh) đến ngày")
        '
        'Label5
        '
        Me.Label5.AutoSize = true
        Me.Label5.Location = New System.Drawing.Point(4, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "Đố&i tượng"
        Me.ToolTip.SetToolTip(Me.Label5, "Đối tượng bệnh nhân")
        '
        'Label3
        '
        Me.Label3.AutoSize = true
        Me.Label3.Location = New System.Drawing.Point(4, 5)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "&Khoa"
        Me.ToolTip.SetToolTip(Me.Label3, "Khoa đăng ký ra viện (Kết thúc khám bệnh)")
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = true
        Me.lblTuNgay.Location = New System.Drawing.Point(163, 5)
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
        Me.rtxtMaKCB.Size = New System.Drawing.Size(1264, 166)
        Me.rtxtMaKCB.TabIndex = 6
        Me.rtxtMaKCB.Text = ""
        Me.ToolTip.SetToolTip(Me.rtxtMaKCB, "Nhập danh sách mã KCB vào đây cách nhau bằng dấu phẩy, dấu chấm, dấu chấm phẩy, d"& _ 
        "ấu cách hoặc dấu xuống dòng.")
        '
        'Label10
        '
        Me.Label10.AutoSize = true
        Me.Label10.Location = New System.Drawing.Point(335, 5)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(97, 16)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "Trạng thái &XML"
        Me.ToolTip.SetToolTip(Me.Label10, "Trạng thái xuất XML 4210")
        '
        'Label9
        '
        Me.Label9.AutoSize = true
        Me.Label9.Location = New System.Drawing.Point(4, 5)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(89, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Đã t&hanh toán"
        Me.ToolTip.SetToolTip(Me.Label9, "Trạng thái đã thanh toán ra viện của bệnh nhân")
        '
        'lblMaThe
        '
        Me.lblMaThe.AutoSize = true
        Me.lblMaThe.Location = New System.Drawing.Point(335, 6)
        Me.lblMaThe.Name = "lblMaThe"
        Me.lblMaThe.Size = New System.Drawing.Size(48, 16)
        Me.lblMaThe.TabIndex = 9
        Me.lblMaThe.Text = "Mã thẻ"
        Me.ToolTip.SetToolTip(Me.lblMaThe, "Mã thẻ BHYT")
        '
        'lblNoiCapThe
        '
        Me.lblNoiCapThe.AutoSize = true
        Me.lblNoiCapThe.Location = New System.Drawing.Point(4, 5)
        Me.lblNoiCapThe.Name = "lblNoiCapThe"
        Me.lblNoiCapThe.Size = New System.Drawing.Size(76, 16)
        Me.lblNoiCapThe.TabIndex = 7
        Me.lblNoiCapThe.Text = "Nơi cấp thẻ"
        Me.ToolTip.SetToolTip(Me.lblNoiCapThe, "Nơi cấp trên thẻ BHYT của bệnh nhân")
        '
        'lblLoaiXmlXuat
        '
        Me.lblLoaiXmlXuat.AutoSize = true
        Me.lblLoaiXmlXuat.Location = New System.Drawing.Point(6, 7)
        Me.lblLoaiXmlXuat.Name = "lblLoaiXmlXuat"
        Me.lblLoaiXmlXuat.Size = New System.Drawing.Size(90, 16)
        Me.lblLoaiXmlXuat.TabIndex = 5
        Me.lblLoaiXmlXuat.Text = "Loại XML xuất"
        Me.ToolTip.SetToolTip(Me.lblLoaiXmlXuat, "Chọn loại XML để xuất (Lưu ý, phải thiết lập đường dẫn xuất file cho XML tương ứn"& _ 
        "g thì file mới được xuất ra)")
        '
        'lblChonCT2076
        '
        Me.lblChonCT2076.AutoSize = true
        Me.lblChonCT2076.Location = New System.Drawing.Point(337, 7)
        Me.lblChonCT2076.Name = "lblChonCT2076"
        Me.lblChonCT2076.Size = New System.Drawing.Size(86, 16)
        Me.lblChonCT2076.TabIndex = 5
        Me.lblChonCT2076.Text = "CT XML 2076"
        Me.ToolTip.SetToolTip(Me.lblChonCT2076, "Các CT của XML 2076 để xuất ra")
        '
        'btnThietLapKhungGio
        '
        Me.btnThietLapKhungGio.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnThietLapKhungGio.BackgroundImage = My.Resources.Resources.Options
        Me.btnThietLapKhungGio.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnThietLapKhungGio.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThietLapKhungGio.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThietLapKhungGio.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThietLapKhungGio.Location = New System.Drawing.Point(391, 4)
        Me.btnThietLapKhungGio.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnThietLapKhungGio.Name = "btnThietLapKhungGio"
        Me.btnThietLapKhungGio.Size = New System.Drawing.Size(22, 22)
        Me.btnThietLapKhungGio.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.btnThietLapKhungGio, "Thiết lập các khung giờ để tự động chạy xuất XML")
        Me.btnThietLapKhungGio.UseVisualStyleBackColor = true
        '
        'Label13
        '
        Me.Label13.AutoSize = true
        Me.Label13.ForeColor = System.Drawing.Color.Red
        Me.Label13.Location = New System.Drawing.Point(241, 7)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(124, 16)
        Me.Label13.TabIndex = 7
        Me.Label13.Text = "trong các khung giờ"
        Me.ToolTip.SetToolTip(Me.Label13, "Các khung giờ để tự động chạy xuất XML trong ngày")
        '
        'lblDaCauHinh
        '
        Me.lblDaCauHinh.AutoSize = true
        Me.lblDaCauHinh.ForeColor = System.Drawing.Color.Red
        Me.lblDaCauHinh.Location = New System.Drawing.Point(365, 7)
        Me.lblDaCauHinh.Margin = New System.Windows.Forms.Padding(0, 6, 0, 0)
        Me.lblDaCauHinh.Name = "lblDaCauHinh"
        Me.lblDaCauHinh.Size = New System.Drawing.Size(23, 16)
        Me.lblDaCauHinh.TabIndex = 9
        Me.lblDaCauHinh.Text = "(⁕)"
        Me.ToolTip.SetToolTip(Me.lblDaCauHinh, "Đã có khung giờ được cấu hình. Bấm vào thiết lập để xem chi tiết.")
        Me.lblDaCauHinh.Visible = false
        '
        'chkBoChuaDuyetCap
        '
        Me.chkBoChuaDuyetCap.AutoSize = true
        Me.chkBoChuaDuyetCap.Location = New System.Drawing.Point(248, 3)
        Me.chkBoChuaDuyetCap.Name = "chkBoChuaDuyetCap"
        Me.chkBoChuaDuyetCap.Size = New System.Drawing.Size(275, 20)
        Me.chkBoChuaDuyetCap.TabIndex = 10
        Me.chkBoChuaDuyetCap.Text = "Loại bỏ bệnh nhân có đơn chưa duyệt cấp"
        Me.ToolTip.SetToolTip(Me.chkBoChuaDuyetCap, "Loại bỏ bệnh nhân có đơn chưa duyệt cấp")
        Me.chkBoChuaDuyetCap.UseVisualStyleBackColor = true
        '
        'btnMoKhoaKhoaPhong
        '
        Me.btnMoKhoaKhoaPhong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnMoKhoaKhoaPhong.BackgroundImage = My.Resources.Resources.locklock
        Me.btnMoKhoaKhoaPhong.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnMoKhoaKhoaPhong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMoKhoaKhoaPhong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMoKhoaKhoaPhong.Location = New System.Drawing.Point(635, 2)
        Me.btnMoKhoaKhoaPhong.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnMoKhoaKhoaPhong.Name = "btnMoKhoaKhoaPhong"
        Me.btnMoKhoaKhoaPhong.Size = New System.Drawing.Size(22, 22)
        Me.btnMoKhoaKhoaPhong.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.btnMoKhoaKhoaPhong, "Mở khóa để chọn được khoa")
        Me.btnMoKhoaKhoaPhong.UseVisualStyleBackColor = true
        '
        'chkLoaiBnChuaKiemPhoi
        '
        Me.chkLoaiBnChuaKiemPhoi.AutoSize = true
        Me.chkLoaiBnChuaKiemPhoi.Location = New System.Drawing.Point(529, 3)
        Me.chkLoaiBnChuaKiemPhoi.Name = "chkLoaiBnChuaKiemPhoi"
        Me.chkLoaiBnChuaKiemPhoi.Size = New System.Drawing.Size(230, 20)
        Me.chkLoaiBnChuaKiemPhoi.TabIndex = 11
        Me.chkLoaiBnChuaKiemPhoi.Text = "Loại bỏ bệnh nhân chưa kiểm phơi"
        Me.ToolTip.SetToolTip(Me.chkLoaiBnChuaKiemPhoi, "Loại bỏ bệnh nhân chưa kiểm phơi")
        Me.chkLoaiBnChuaKiemPhoi.UseVisualStyleBackColor = true
        '
        'Label12
        '
        Me.Label12.AutoSize = true
        Me.Label12.Location = New System.Drawing.Point(4, 5)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(66, 16)
        Me.Label12.TabIndex = 7
        Me.Label12.Text = "Tuyến ĐK"
        Me.ToolTip.SetToolTip(Me.Label12, "Tuyến đăng ký")
        '
        'chkTuDongChay
        '
        Me.chkTuDongChay.AutoSize = true
        Me.chkTuDongChay.ForeColor = System.Drawing.Color.Red
        Me.chkTuDongChay.Location = New System.Drawing.Point(3, 4)
        Me.chkTuDongChay.Name = "chkTuDongChay"
        Me.chkTuDongChay.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.chkTuDongChay.Size = New System.Drawing.Size(159, 21)
        Me.chkTuDongChay.TabIndex = 0
        Me.chkTuDongChay.Text = "Tự động chạy sau mỗi"
        Me.ToolTip.SetToolTip(Me.chkTuDongChay, "Tích vào đây để tự động chạy xuất XML cho các bệnh nhân thanh toán trong ngày the"& _ 
        "o thời gian thiết lập")
        Me.chkTuDongChay.UseVisualStyleBackColor = true
        '
        'btnDanhSachBN
        '
        Me.btnDanhSachBN.FlatAppearance.BorderSize = 0
        Me.btnDanhSachBN.Image = My.Resources.Resources.Patients
        Me.btnDanhSachBN.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDanhSachBN.Location = New System.Drawing.Point(3, 3)
        Me.btnDanhSachBN.Name = "btnDanhSachBN"
        Me.btnDanhSachBN.Size = New System.Drawing.Size(25, 25)
        Me.btnDanhSachBN.SplitButtonVisible = false
        Me.btnDanhSachBN.TabIndex = 0
        Me.btnDanhSachBN.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnDanhSachBN, "Chọn bệnh nhân từ các danh sách")
        '
        'lblTuDong
        '
        Me.lblTuDong.AutoSize = true
        Me.lblTuDong.BackColor = System.Drawing.Color.Transparent
        Me.lblTuDong.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblTuDong.ForeColor = System.Drawing.Color.Red
        Me.lblTuDong.Location = New System.Drawing.Point(142, 9)
        Me.lblTuDong.Margin = New System.Windows.Forms.Padding(3, 9, 3, 0)
        Me.lblTuDong.Name = "lblTuDong"
        Me.lblTuDong.Size = New System.Drawing.Size(239, 16)
        Me.lblTuDong.TabIndex = 8
        Me.lblTuDong.Text = "Tự động chạy xuất XML sau 00:00:00"
        Me.lblTuDong.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblTuDong.Visible = false
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = true
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(1045, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(219, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = false
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.fpnPath)
        Me.pnlHeader.Controls.Add(Me.rbbXuatTheoMaKCB)
        Me.pnlHeader.Controls.Add(Me.rbbXuatTheoDk)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1264, 30)
        Me.pnlHeader.TabIndex = 0
        '
        'fpnPath
        '
        Me.fpnPath.AutoSize = true
        Me.fpnPath.Controls.Add(Me.lblAiLam)
        Me.fpnPath.Controls.Add(Me.Label7)
        Me.fpnPath.Controls.Add(Me.btnMoThuMuc)
        Me.fpnPath.Controls.Add(Me.btnBrowse)
        Me.fpnPath.Controls.Add(Me.txtXmlPath)
        Me.fpnPath.Controls.Add(Me.Label1)
        Me.fpnPath.Controls.Add(Me.Label8)
        Me.fpnPath.Controls.Add(Me.btnThietLapKhungGio)
        Me.fpnPath.Controls.Add(Me.lblDaCauHinh)
        Me.fpnPath.Controls.Add(Me.Label13)
        Me.fpnPath.Controls.Add(Me.txtGioTD)
        Me.fpnPath.Controls.Add(Me.chkTuDongChay)
        Me.fpnPath.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnPath.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnPath.Location = New System.Drawing.Point(429, 0)
        Me.fpnPath.Name = "fpnPath"
        Me.fpnPath.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.fpnPath.Size = New System.Drawing.Size(835, 30)
        Me.fpnPath.TabIndex = 2
        Me.fpnPath.WrapContents = false
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Location = New System.Drawing.Point(776, 7)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(1, 16)
        Me.Label7.TabIndex = 4
        '
        'txtXmlPath
        '
        Me.txtXmlPath.Location = New System.Drawing.Point(517, 4)
        Me.txtXmlPath.Name = "txtXmlPath"
        Me.txtXmlPath.Size = New System.Drawing.Size(200, 22)
        Me.txtXmlPath.TabIndex = 3
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Location = New System.Drawing.Point(416, 7)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1, 16)
        Me.Label8.TabIndex = 5
        '
        'dtgDanhSachBN
        '
        Me.dtgDanhSachBN.AllowUserToAddRows = false
        Me.dtgDanhSachBN.AllowUserToOrderColumns = true
        Me.dtgDanhSachBN.AllowUserToResizeRows = false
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
        Me.dtgDanhSachBN.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcTrangThai, Me.dtcMaKCB, Me.dtcMaBN, Me.dtcHoTen, Me.dtcNgaySinh, Me.dtcDoiTuong, Me.dtcNgayDK, Me.dtcNgayRV, Me.dtcKhoaRv, Me.dtcPhongRV, Me.dtcNgayTT, Me.dtcTongChiPhi, Me.dtcTienBH, Me.dtcDaThu, Me.dtcDaXuatXML, Me.dtcSoTheBH})
        Me.dtgDanhSachBN.ContextMenuStrip = Me.cmsAction
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230,Byte),Integer), CType(CType(230,Byte),Integer), CType(CType(230,Byte),Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(255,Byte),Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgDanhSachBN.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgDanhSachBN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDanhSachBN.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDanhSachBN.EnableHeadersVisualStyles = false
        Me.dtgDanhSachBN.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgDanhSachBN.Location = New System.Drawing.Point(0, 293)
        Me.dtgDanhSachBN.Name = "dtgDanhSachBN"
        Me.dtgDanhSachBN.ReadOnly = true
        Me.dtgDanhSachBN.RowHeadersWidth = 24
        Me.dtgDanhSachBN.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDanhSachBN.Size = New System.Drawing.Size(1264, 353)
        Me.dtgDanhSachBN.TabIndex = 3
        '
        'cmsAction
        '
        Me.cmsAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTatCa, Me.mnuChonTatCaDaTT, Me.mnuChonTatCaChuaTT, Me.mnuBoChonTatCa, Me.ToolStripSeparator2, Me.mnuTaiSao, Me.ToolStripSeparator1, Me.mnuResetThietLapCot})
        Me.cmsAction.Name = "cmsAction"
        Me.cmsAction.Size = New System.Drawing.Size(348, 148)
        '
        'mnuChonTatCa
        '
        Me.mnuChonTatCa.Name = "mnuChonTatCa"
        Me.mnuChonTatCa.Size = New System.Drawing.Size(347, 22)
        Me.mnuChonTatCa.Text = "Chọn tất cả"
        '
        'mnuChonTatCaDaTT
        '
        Me.mnuChonTatCaDaTT.Name = "mnuChonTatCaDaTT"
        Me.mnuChonTatCaDaTT.Size = New System.Drawing.Size(347, 22)
        Me.mnuChonTatCaDaTT.Text = "Chọn tất cả bệnh nhân đã thanh toán"
        '
        'mnuChonTatCaChuaTT
        '
        Me.mnuChonTatCaChuaTT.Name = "mnuChonTatCaChuaTT"
        Me.mnuChonTatCaChuaTT.Size = New System.Drawing.Size(347, 22)
        Me.mnuChonTatCaChuaTT.Text = "Chọn tất cả bệnh nhân chưa thanh toán"
        '
        'mnuBoChonTatCa
        '
        Me.mnuBoChonTatCa.Name = "mnuBoChonTatCa"
        Me.mnuBoChonTatCa.Size = New System.Drawing.Size(347, 22)
        Me.mnuBoChonTatCa.Text = "Bỏ chọn tất cả"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(344, 6)
        '
        'mnuTaiSao
        '
        Me.mnuTaiSao.Name = "mnuTaiSao"
        Me.mnuTaiSao.Size = New System.Drawing.Size(347, 22)
        Me.mnuTaiSao.Text = "Tại sao tôi không thể xuất XML cho bệnh nhân này?"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(344, 6)
        '
        'mnuResetThietLapCot
        '
        Me.mnuResetThietLapCot.Name = "mnuResetThietLapCot"
        Me.mnuResetThietLapCot.Size = New System.Drawing.Size(347, 22)
        Me.mnuResetThietLapCot.Text = "Reset thiết lập cột về mặc định"
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButtons)
        Me.pnlFooter.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 646)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 4
        '
        'fpnButtons
        '
        Me.fpnButtons.AutoSize = true
        Me.fpnButtons.Controls.Add(Me.btnThoat)
        Me.fpnButtons.Controls.Add(Me.btnExcel)
        Me.fpnButtons.Controls.Add(Me.btnChay)
        Me.fpnButtons.Controls.Add(Me.btnXoaXML)
        Me.fpnButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButtons.Location = New System.Drawing.Point(824, 1)
        Me.fpnButtons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButtons.Name = "fpnButtons"
        Me.fpnButtons.Size = New System.Drawing.Size(440, 35)
        Me.fpnButtons.TabIndex = 0
        Me.fpnButtons.WrapContents = false
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = true
        Me.FlowLayoutPanel1.Controls.Add(Me.FlowLayoutPanel3)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblSoLuong)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTuDong)
        Me.FlowLayoutPanel1.Controls.Add(Me.fpnExecState)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 1)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(883, 35)
        Me.FlowLayoutPanel1.TabIndex = 8
        Me.FlowLayoutPanel1.WrapContents = false
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.AutoSize = true
        Me.FlowLayoutPanel3.Controls.Add(Me.btnDanhSachBN)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblSpXuTri)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(0, 2)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0, 2, 3, 0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(38, 31)
        Me.FlowLayoutPanel3.TabIndex = 9
        '
        'lblSpXuTri
        '
        Me.lblSpXuTri.BackColor = System.Drawing.Color.Silver
        Me.lblSpXuTri.Location = New System.Drawing.Point(34, 8)
        Me.lblSpXuTri.Margin = New System.Windows.Forms.Padding(3, 8, 3, 0)
        Me.lblSpXuTri.Name = "lblSpXuTri"
        Me.lblSpXuTri.Size = New System.Drawing.Size(1, 16)
        Me.lblSpXuTri.TabIndex = 5
        '
        'lblSoLuong
        '
        Me.lblSoLuong.AutoSize = true
        Me.lblSoLuong.Location = New System.Drawing.Point(44, 9)
        Me.lblSoLuong.Margin = New System.Windows.Forms.Padding(3, 9, 3, 0)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(92, 16)
        Me.lblSoLuong.TabIndex = 1
        Me.lblSoLuong.Text = "Tổng số: 9999"
        '
        'fpnExecState
        '
        Me.fpnExecState.AutoSize = true
        Me.fpnExecState.Controls.Add(Me.lblBatDau)
        Me.fpnExecState.Controls.Add(Me.lblDaQua)
        Me.fpnExecState.Controls.Add(Me.lblDuKien)
        Me.fpnExecState.Controls.Add(Me.lblHoanThanh)
        Me.fpnExecState.Location = New System.Drawing.Point(387, 6)
        Me.fpnExecState.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.fpnExecState.Name = "fpnExecState"
        Me.fpnExecState.Size = New System.Drawing.Size(493, 22)
        Me.fpnExecState.TabIndex = 6
        Me.fpnExecState.WrapContents = false
        '
        'lblBatDau
        '
        Me.lblBatDau.AutoSize = true
        Me.lblBatDau.BackColor = System.Drawing.Color.Transparent
        Me.lblBatDau.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblBatDau.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.lblBatDau.Location = New System.Drawing.Point(0, 3)
        Me.lblBatDau.Margin = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.lblBatDau.Name = "lblBatDau"
        Me.lblBatDau.Size = New System.Drawing.Size(115, 16)
        Me.lblBatDau.TabIndex = 1
        Me.lblBatDau.Text = "Bắt đầu: 00:00:00"
        Me.lblBatDau.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblDaQua
        '
        Me.lblDaQua.AutoSize = true
        Me.lblDaQua.BackColor = System.Drawing.Color.Transparent
        Me.lblDaQua.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDaQua.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.lblDaQua.Location = New System.Drawing.Point(118, 3)
        Me.lblDaQua.Margin = New System.Windows.Forms.Padding(0, 3, 3, 0)
        Me.lblDaQua.Name = "lblDaQua"
        Me.lblDaQua.Size = New System.Drawing.Size(92, 16)
        Me.lblDaQua.TabIndex = 1
        Me.lblDaQua.Text = "→ 00:00:00 ←"
        Me.lblDaQua.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDuKien
        '
        Me.lblDuKien.AutoSize = true
        Me.lblDuKien.BackColor = System.Drawing.Color.Transparent
        Me.lblDuKien.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDuKien.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.lblDuKien.Location = New System.Drawing.Point(216, 3)
        Me.lblDuKien.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.lblDuKien.Name = "lblDuKien"
        Me.lblDuKien.Size = New System.Drawing.Size(115, 16)
        Me.lblDuKien.TabIndex = 1
        Me.lblDuKien.Text = "Dự kiến: 00:00:00"
        Me.lblDuKien.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblHoanThanh
        '
        Me.lblHoanThanh.AutoSize = true
        Me.lblHoanThanh.BackColor = System.Drawing.Color.Transparent
        Me.lblHoanThanh.ForeColor = System.Drawing.Color.SaddleBrown
        Me.lblHoanThanh.Location = New System.Drawing.Point(334, 3)
        Me.lblHoanThanh.Margin = New System.Windows.Forms.Padding(3)
        Me.lblHoanThanh.Name = "lblHoanThanh"
        Me.lblHoanThanh.Size = New System.Drawing.Size(156, 16)
        Me.lblHoanThanh.TabIndex = 2
        Me.lblHoanThanh.Text = "00/0000 - 00/00 - 0.05s/bn"
        Me.lblHoanThanh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlTimKiem
        '
        Me.pnlTimKiem.Controls.Add(Me.fpnSearch)
        Me.pnlTimKiem.Controls.Add(Me.Label4)
        Me.pnlTimKiem.Controls.Add(Me.FlowLayoutPanel2)
        Me.pnlTimKiem.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTimKiem.Location = New System.Drawing.Point(0, 255)
        Me.pnlTimKiem.Name = "pnlTimKiem"
        Me.pnlTimKiem.Size = New System.Drawing.Size(1264, 38)
        Me.pnlTimKiem.TabIndex = 2
        '
        'fpnSearch
        '
        Me.fpnSearch.AutoSize = true
        Me.fpnSearch.Controls.Add(Me.grsTimChiTiet)
        Me.fpnSearch.Controls.Add(Me.Label19)
        Me.fpnSearch.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnSearch.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSearch.Location = New System.Drawing.Point(871, 0)
        Me.fpnSearch.Name = "fpnSearch"
        Me.fpnSearch.Padding = New System.Windows.Forms.Padding(0, 4, 4, 0)
        Me.fpnSearch.Size = New System.Drawing.Size(174, 38)
        Me.fpnSearch.TabIndex = 1
        Me.fpnSearch.WrapContents = false
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.DataGridView = Me.dtgDanhSachBN
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(40, 7)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.Size = New System.Drawing.Size(127, 22)
        Me.grsTimChiTiet.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.All
        Me.grsTimChiTiet.TabIndex = 1
        Me.grsTimChiTiet.WatermarkText = "Tìm bệnh nhân..."
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = true
        Me.Label19.Location = New System.Drawing.Point(3, 10)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Tì&m"
        '
        'Label4
        '
        Me.Label4.AutoSize = true
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Label4.Location = New System.Drawing.Point(5, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(246, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Danh sách bệnh nhân đã được nạp"
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = true
        Me.FlowLayoutPanel2.Controls.Add(Me.btnXoa)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnNap)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(1045, 0)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(4)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(219, 38)
        Me.FlowLayoutPanel2.TabIndex = 2
        Me.FlowLayoutPanel2.WrapContents = false
        '
        'pnlOptions
        '
        Me.pnlOptions.Controls.Add(Me.pnlCheck)
        Me.pnlOptions.Controls.Add(Me.mtsChonCT2076)
        Me.pnlOptions.Controls.Add(Me.mtsLoaiXML)
        Me.pnlOptions.Controls.Add(Me.lblChonCT2076)
        Me.pnlOptions.Controls.Add(Me.lblLoaiXmlXuat)
        Me.pnlOptions.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlOptions.Location = New System.Drawing.Point(0, 196)
        Me.pnlOptions.Name = "pnlOptions"
        Me.pnlOptions.Size = New System.Drawing.Size(1264, 59)
        Me.pnlOptions.TabIndex = 1
        '
        'pnlCheck
        '
        Me.pnlCheck.Controls.Add(Me.fpnCheck)
        Me.pnlCheck.Location = New System.Drawing.Point(0, 32)
        Me.pnlCheck.Name = "pnlCheck"
        Me.pnlCheck.Size = New System.Drawing.Size(1264, 27)
        Me.pnlCheck.TabIndex = 10
        '
        'fpnCheck
        '
        Me.fpnCheck.AutoSize = true
        Me.fpnCheck.Controls.Add(Me.chkXuatXMLVienPhi)
        Me.fpnCheck.Controls.Add(Me.chkBoChuaDuyetCap)
        Me.fpnCheck.Controls.Add(Me.chkLoaiBnChuaKiemPhoi)
        Me.fpnCheck.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnCheck.Location = New System.Drawing.Point(0, 0)
        Me.fpnCheck.Name = "fpnCheck"
        Me.fpnCheck.Size = New System.Drawing.Size(762, 27)
        Me.fpnCheck.TabIndex = 0
        Me.fpnCheck.WrapContents = false
        '
        'chkXuatXMLVienPhi
        '
        Me.chkXuatXMLVienPhi.AutoSize = true
        Me.chkXuatXMLVienPhi.Location = New System.Drawing.Point(3, 3)
        Me.chkXuatXMLVienPhi.Name = "chkXuatXMLVienPhi"
        Me.chkXuatXMLVienPhi.Size = New System.Drawing.Size(239, 20)
        Me.chkXuatXMLVienPhi.TabIndex = 9
        Me.chkXuatXMLVienPhi.Text = "Xuất XML cho cả bệnh nhân viện phí"
        Me.chkXuatXMLVienPhi.UseVisualStyleBackColor = true
        '
        'mtsChonCT2076
        '
        Me.mtsChonCT2076.DefaultSelectAll = true
        Me.mtsChonCT2076.DescriptionMember = "description"
        Me.mtsChonCT2076.DisplayMember = "displayedtext"
        Me.mtsChonCT2076.GridSearchTargetColums = ""
        Me.mtsChonCT2076.Location = New System.Drawing.Point(436, 4)
        Me.mtsChonCT2076.Name = "mtsChonCT2076"
        Me.mtsChonCT2076.Size = New System.Drawing.Size(223, 22)
        Me.mtsChonCT2076.TabIndex = 8
        Me.mtsChonCT2076.Text = "Không chọn"
        Me.mtsChonCT2076.ValueMember = "intval"
        '
        'mtsLoaiXML
        '
        Me.mtsLoaiXML.DefaultSelectAll = true
        Me.mtsLoaiXML.DisplayMember = "description"
        Me.mtsLoaiXML.GridSearchTargetColums = ""
        Me.mtsLoaiXML.Location = New System.Drawing.Point(100, 4)
        Me.mtsLoaiXML.Name = "mtsLoaiXML"
        Me.mtsLoaiXML.Size = New System.Drawing.Size(223, 22)
        Me.mtsLoaiXML.TabIndex = 8
        Me.mtsLoaiXML.Text = "Không chọn"
        Me.mtsLoaiXML.ValueMember = "intval"
        '
        'timCounter
        '
        Me.timCounter.Interval = 1000
        '
        'mtvMode
        '
        Me.mtvMode.BackColor = System.Drawing.Color.Transparent
        Me.mtvMode.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mtvMode.Controls.Add(Me.mtpXuatTheoDs)
        Me.mtvMode.Controls.Add(Me.mtpXuatTheoMaKCB)
        Me.mtvMode.Dock = System.Windows.Forms.DockStyle.Top
        Me.mtvMode.Location = New System.Drawing.Point(0, 30)
        Me.mtvMode.Name = "mtvMode"
        Me.mtvMode.SelectedPage = Me.mtpXuatTheoMaKCB
        Me.mtvMode.Size = New System.Drawing.Size(1264, 166)
        Me.mtvMode.TabIndex = 1
        Me.mtvMode.Text = "MultiView1"
        '
        'mtpXuatTheoDs
        '
        Me.mtpXuatTheoDs.Controls.Add(Me.fpnCondition)
        Me.mtpXuatTheoDs.Controls.Add(Me.rtxtTruRa)
        Me.mtpXuatTheoDs.Controls.Add(Me.lblSperator)
        Me.mtpXuatTheoDs.Controls.Add(Me.Label11)
        Me.mtpXuatTheoDs.Name = "mtpXuatTheoDs"
        Me.mtpXuatTheoDs.Size = New System.Drawing.Size(1264, 166)
        Me.mtpXuatTheoDs.TabIndex = 0
        '
        'fpnCondition
        '
        Me.fpnCondition.AutoSize = true
        Me.fpnCondition.Controls.Add(Me.fpnLine1)
        Me.fpnCondition.Controls.Add(Me.fpnKhoa)
        Me.fpnCondition.Controls.Add(Me.fpnDoiTuong)
        Me.fpnCondition.Controls.Add(Me.fpnNoiCapThe)
        Me.fpnCondition.Controls.Add(Me.fpnTuyenDangKy)
        Me.fpnCondition.Controls.Add(Me.fpnDaThanhToan)
        Me.fpnCondition.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnCondition.Location = New System.Drawing.Point(0, 0)
        Me.fpnCondition.Name = "fpnCondition"
        Me.fpnCondition.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnCondition.Size = New System.Drawing.Size(666, 165)
        Me.fpnCondition.TabIndex = 5
        Me.fpnCondition.WrapContents = false
        '
        'fpnLine1
        '
        Me.fpnLine1.Controls.Add(Me.cboLoaiNgay)
        Me.fpnLine1.Controls.Add(Me.lblTuNgay)
        Me.fpnLine1.Controls.Add(Me.Label2)
        Me.fpnLine1.Controls.Add(Me.uctTuNgay)
        Me.fpnLine1.Controls.Add(Me.uctDenNgay)
        Me.fpnLine1.Location = New System.Drawing.Point(3, 3)
        Me.fpnLine1.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.fpnLine1.Name = "fpnLine1"
        Me.fpnLine1.Size = New System.Drawing.Size(660, 26)
        Me.fpnLine1.TabIndex = 0
        '
        'cboLoaiNgay
        '
        Me.cboLoaiNgay.AutoFitDropDownWidth = false
        Me.cboLoaiNgay.BackColor = System.Drawing.SystemColors.Control
        Me.cboLoaiNgay.DisplayMember = "description"
        Me.cboLoaiNgay.DropDownStyle = CommonComponents.ExTextComboBox.DropDownStyles.DropDownList
        Me.cboLoaiNgay.DropDownWidth = 250
        Me.cboLoaiNgay.Image = CType(resources.GetObject("cboLoaiNgay.Image"),System.Drawing.Image)
        Me.cboLoaiNgay.Location = New System.Drawing.Point(4, 2)
        Me.cboLoaiNgay.Name = "cboLoaiNgay"
        Me.cboLoaiNgay.Size = New System.Drawing.Size(145, 22)
        Me.cboLoaiNgay.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.All
        Me.cboLoaiNgay.TabIndex = 0
        Me.cboLoaiNgay.ValueMember = "intval"
        '
        'uctTuNgay
        '
        Me.uctTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.uctTuNgay.Location = New System.Drawing.Point(235, 2)
        Me.uctTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctTuNgay.Name = "uctTuNgay"
        Me.uctTuNgay.Size = New System.Drawing.Size(132, 22)
        Me.uctTuNgay.TabIndex = 2
        '
        'uctDenNgay
        '
        Me.uctDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.uctDenNgay.Location = New System.Drawing.Point(447, 2)
        Me.uctDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctDenNgay.Name = "uctDenNgay"
        Me.uctDenNgay.Size = New System.Drawing.Size(132, 22)
        Me.uctDenNgay.TabIndex = 4
        '
        'fpnKhoa
        '
        Me.fpnKhoa.Controls.Add(Me.btnMoKhoaKhoaPhong)
        Me.fpnKhoa.Controls.Add(Me.Label3)
        Me.fpnKhoa.Controls.Add(Me.mtsKhoa)
        Me.fpnKhoa.Location = New System.Drawing.Point(3, 30)
        Me.fpnKhoa.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.fpnKhoa.Name = "fpnKhoa"
        Me.fpnKhoa.Size = New System.Drawing.Size(660, 26)
        Me.fpnKhoa.TabIndex = 1
        '
        'mtsKhoa
        '
        Me.mtsKhoa.CodeMember = "makk"
        Me.mtsKhoa.DefaultSelectAll = true
        Me.mtsKhoa.DisplayMember = "tenkk"
        Me.mtsKhoa.GridSearchTargetColums = ""
        Me.mtsKhoa.Location = New System.Drawing.Point(98, 2)
        Me.mtsKhoa.Name = "mtsKhoa"
        Me.mtsKhoa.Size = New System.Drawing.Size(534, 22)
        Me.mtsKhoa.TabIndex = 6
        Me.mtsKhoa.Text = "Không chọn"
        Me.mtsKhoa.ValueMember = "makk"
        '
        'fpnDoiTuong
        '
        Me.fpnDoiTuong.Controls.Add(Me.Label5)
        Me.fpnDoiTuong.Controls.Add(Me.Label6)
        Me.fpnDoiTuong.Controls.Add(Me.mtsDoiTuong)
        Me.fpnDoiTuong.Controls.Add(Me.mtsDangDT)
        Me.fpnDoiTuong.Location = New System.Drawing.Point(3, 57)
        Me.fpnDoiTuong.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.fpnDoiTuong.Name = "fpnDoiTuong"
        Me.fpnDoiTuong.Size = New System.Drawing.Size(660, 26)
        Me.fpnDoiTuong.TabIndex = 2
        '
        'mtsDoiTuong
        '
        Me.mtsDoiTuong.CodeColumnWidth = 30
        Me.mtsDoiTuong.CodeMember = "madoituong"
        Me.mtsDoiTuong.DefaultSelectAll = true
        Me.mtsDoiTuong.DisplayMember = "tendoituong"
        Me.mtsDoiTuong.GridSearchTargetColums = ""
        Me.mtsDoiTuong.Location = New System.Drawing.Point(98, 2)
        Me.mtsDoiTuong.Name = "mtsDoiTuong"
        Me.mtsDoiTuong.Size = New System.Drawing.Size(223, 22)
        Me.mtsDoiTuong.TabIndex = 8
        Me.mtsDoiTuong.Text = "Không chọn"
        Me.mtsDoiTuong.ValueMember = "madoituong"
        '
        'mtsDangDT
        '
        Me.mtsDangDT.DefaultSelectAll = true
        Me.mtsDangDT.DisplayMember = "tendangdieutri"
        Me.mtsDangDT.GridSearchTargetColums = ""
        Me.mtsDangDT.Location = New System.Drawing.Point(434, 2)
        Me.mtsDangDT.Name = "mtsDangDT"
        Me.mtsDangDT.Size = New System.Drawing.Size(223, 22)
        Me.mtsDangDT.TabIndex = 10
        Me.mtsDangDT.Text = "Không chọn"
        Me.mtsDangDT.ValueMember = "dangdieutri"
        '
        'fpnNoiCapThe
        '
        Me.fpnNoiCapThe.Controls.Add(Me.lblNoiCapThe)
        Me.fpnNoiCapThe.Controls.Add(Me.lblMaThe)
        Me.fpnNoiCapThe.Controls.Add(Me.mtsNoiCapThe)
        Me.fpnNoiCapThe.Controls.Add(Me.mtsMaThe)
        Me.fpnNoiCapThe.Location = New System.Drawing.Point(3, 84)
        Me.fpnNoiCapThe.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.fpnNoiCapThe.Name = "fpnNoiCapThe"
        Me.fpnNoiCapThe.Size = New System.Drawing.Size(660, 26)
        Me.fpnNoiCapThe.TabIndex = 3
        '
        'mtsNoiCapThe
        '
        Me.mtsNoiCapThe.AutoFitDropDownWidth = false
        Me.mtsNoiCapThe.CodeColumnWidth = 30
        Me.mtsNoiCapThe.CodeMember = "mahanhchinh"
        Me.mtsNoiCapThe.DefaultSelectAll = true
        Me.mtsNoiCapThe.DisplayMember = "tennoicapthe"
        Me.mtsNoiCapThe.DropDownWidth = 300
        Me.mtsNoiCapThe.GridSearchTargetColums = ""
        Me.mtsNoiCapThe.Location = New System.Drawing.Point(98, 2)
        Me.mtsNoiCapThe.Name = "mtsNoiCapThe"
        Me.mtsNoiCapThe.Size = New System.Drawing.Size(223, 22)
        Me.mtsNoiCapThe.TabIndex = 8
        Me.mtsNoiCapThe.Text = "Không chọn"
        Me.mtsNoiCapThe.ValueMember = "manoicapthe"
        '
        'mtsMaThe
        '
        Me.mtsMaThe.AutoFitDropDownWidth = false
        Me.mtsMaThe.DefaultSelectAll = true
        Me.mtsMaThe.DescriptionColumnWidth = 250
        Me.mtsMaThe.DescriptionMember = "tenthe"
        Me.mtsMaThe.DisplayMember = "mathe"
        Me.mtsMaThe.DropDownWidth = 350
        Me.mtsMaThe.GridSearchTargetColums = ""
        Me.mtsMaThe.Location = New System.Drawing.Point(434, 2)
        Me.mtsMaThe.Name = "mtsMaThe"
        Me.mtsMaThe.Size = New System.Drawing.Size(223, 22)
        Me.mtsMaThe.TabIndex = 10
        Me.mtsMaThe.Text = "Không chọn"
        Me.mtsMaThe.ValueMember = "mathe"
        '
        'fpnTuyenDangKy
        '
        Me.fpnTuyenDangKy.Controls.Add(Me.Label12)
        Me.fpnTuyenDangKy.Controls.Add(Me.mtsTuyenDangKy)
        Me.fpnTuyenDangKy.Location = New System.Drawing.Point(3, 111)
        Me.fpnTuyenDangKy.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.fpnTuyenDangKy.Name = "fpnTuyenDangKy"
        Me.fpnTuyenDangKy.Size = New System.Drawing.Size(660, 26)
        Me.fpnTuyenDangKy.TabIndex = 4
        '
        'mtsTuyenDangKy
        '
        Me.mtsTuyenDangKy.AutoFitDropDownWidth = false
        Me.mtsTuyenDangKy.CodeColumnWidth = 30
        Me.mtsTuyenDangKy.CodeMember = "matuyendangky"
        Me.mtsTuyenDangKy.DefaultSelectAll = true
        Me.mtsTuyenDangKy.DisplayMember = "tentuyendangky"
        Me.mtsTuyenDangKy.DropDownWidth = 300
        Me.mtsTuyenDangKy.GridSearchTargetColums = ""
        Me.mtsTuyenDangKy.Location = New System.Drawing.Point(98, 2)
        Me.mtsTuyenDangKy.Name = "mtsTuyenDangKy"
        Me.mtsTuyenDangKy.Size = New System.Drawing.Size(223, 22)
        Me.mtsTuyenDangKy.TabIndex = 8
        Me.mtsTuyenDangKy.Text = "Không chọn"
        Me.mtsTuyenDangKy.ValueMember = "matuyendangky"
        '
        'fpnDaThanhToan
        '
        Me.fpnDaThanhToan.Controls.Add(Me.Label9)
        Me.fpnDaThanhToan.Controls.Add(Me.mtsXML)
        Me.fpnDaThanhToan.Controls.Add(Me.mtsThanhToan)
        Me.fpnDaThanhToan.Controls.Add(Me.Label10)
        Me.fpnDaThanhToan.Location = New System.Drawing.Point(3, 138)
        Me.fpnDaThanhToan.Margin = New System.Windows.Forms.Padding(3, 0, 3, 1)
        Me.fpnDaThanhToan.Name = "fpnDaThanhToan"
        Me.fpnDaThanhToan.Size = New System.Drawing.Size(660, 26)
        Me.fpnDaThanhToan.TabIndex = 5
        '
        'mtsXML
        '
        Me.mtsXML.AutoFitDropDownWidth = false
        Me.mtsXML.DefaultSelectAll = true
        Me.mtsXML.DisplayMember = "description"
        Me.mtsXML.DropDownWidth = 350
        Me.mtsXML.GridSearchTargetColums = ""
        Me.mtsXML.Location = New System.Drawing.Point(434, 2)
        Me.mtsXML.Name = "mtsXML"
        Me.mtsXML.Size = New System.Drawing.Size(223, 22)
        Me.mtsXML.TabIndex = 8
        Me.mtsXML.Text = "Không chọn"
        Me.mtsXML.ValueMember = "intval"
        '
        'mtsThanhToan
        '
        Me.mtsThanhToan.DefaultSelectAll = true
        Me.mtsThanhToan.DisplayMember = "txt"
        Me.mtsThanhToan.GridSearchTargetColums = ""
        Me.mtsThanhToan.Location = New System.Drawing.Point(98, 2)
        Me.mtsThanhToan.Name = "mtsThanhToan"
        Me.mtsThanhToan.Size = New System.Drawing.Size(223, 22)
        Me.mtsThanhToan.TabIndex = 8
        Me.mtsThanhToan.Text = "Không chọn"
        Me.mtsThanhToan.ValueMember = "val"
        '
        'lblSperator
        '
        Me.lblSperator.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left),System.Windows.Forms.AnchorStyles)
        Me.lblSperator.BackColor = System.Drawing.Color.Silver
        Me.lblSperator.Location = New System.Drawing.Point(666, 1)
        Me.lblSperator.Name = "lblSperator"
        Me.lblSperator.Size = New System.Drawing.Size(1, 162)
        Me.lblSperator.TabIndex = 11
        '
        'Label11
        '
        Me.Label11.AutoSize = true
        Me.Label11.Location = New System.Drawing.Point(673, 6)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(377, 16)
        Me.Label11.TabIndex = 5
        Me.Label11.Text = "Bỏ qua các bệnh nhân có Mã KCB được nhập trong danh sách:"
        '
        'mtpXuatTheoMaKCB
        '
        Me.mtpXuatTheoMaKCB.Controls.Add(Me.rtxtMaKCB)
        Me.mtpXuatTheoMaKCB.Name = "mtpXuatTheoMaKCB"
        Me.mtpXuatTheoMaKCB.Size = New System.Drawing.Size(1264, 166)
        Me.mtpXuatTheoMaKCB.TabIndex = 1
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = false
        '
        'grgGroup
        '
        Me.grgGroup.DataGridView = Me.dtgDanhSachBN
        Me.grgGroup.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169,Byte),Integer), CType(CType(169,Byte),Integer), CType(CType(169,Byte),Integer))
        Me.grgGroup.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.grgGroup.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.grgGroup.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "makcb"
        Me.DataGridViewTextBoxColumn1.FillWeight = 85!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mã KCB"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = true
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Mã KCB của bệnh nhân"
        Me.DataGridViewTextBoxColumn1.Width = 85
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "hoten"
        Me.DataGridViewTextBoxColumn2.FillWeight = 150!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Họ và tên"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = true
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Họ và tên của bệnh nhân"
        Me.DataGridViewTextBoxColumn2.Width = 150
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngaysinh"
        Me.DataGridViewTextBoxColumn3.FillWeight = 150!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày sinh"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = true
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Ngày sinh"
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ngaydk"
        DataGridViewCellStyle3.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn4.FillWeight = 110!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Ngày ĐK"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = true
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Ngày đăng ký"
        Me.DataGridViewTextBoxColumn4.Width = 110
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "ngayrv"
        DataGridViewCellStyle4.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn5.FillWeight = 110!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Ngày RV"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = true
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Ngày đăng ký ra viện (Kết thúc khám bệnh)"
        Me.DataGridViewTextBoxColumn5.Width = 110
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "tenkkrv"
        DataGridViewCellStyle5.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn6.FillWeight = 150!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Khoa RV"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = true
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Khoa đăng ký ra viện (Kết thúc khám bệnh)"
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "ngaytt"
        DataGridViewCellStyle6.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn7.FillWeight = 110!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Ngày TT"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = true
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Ngày thanh toán"
        Me.DataGridViewTextBoxColumn7.Width = 110
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "trangthai"
        DataGridViewCellStyle7.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn8.FillWeight = 110!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 150
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = true
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Trạng thái"
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "trangthai"
        DataGridViewCellStyle8.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn9.FillWeight = 110!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 150
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = true
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Trạng thái"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "trangthai"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn10.FillWeight = 85!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 150
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Trạng thái"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "tongtienbhtt"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn11.HeaderText = "Tiền BH"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Tổng tiền BHYT thanh toán"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "trangthai"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N2"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn12.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 150
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Trạng thái"
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "trangthai"
        Me.DataGridViewTextBoxColumn13.HeaderText = "Trạng thái"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 150
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Trạng thái"
        '
        'dtcChon
        '
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 39!
        Me.dtcChon.HeaderText = "Chọn"
        Me.dtcChon.Name = "dtcChon"
        Me.dtcChon.ReadOnly = true
        Me.dtcChon.Width = 39
        '
        'dtcTrangThai
        '
        Me.dtcTrangThai.DataPropertyName = "trangthai"
        Me.dtcTrangThai.HeaderText = "Trạng thái"
        Me.dtcTrangThai.MinimumWidth = 150
        Me.dtcTrangThai.Name = "dtcTrangThai"
        Me.dtcTrangThai.ReadOnly = true
        Me.dtcTrangThai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTrangThai.ToolTipText = "Trạng thái"
        Me.dtcTrangThai.Width = 150
        '
        'dtcMaKCB
        '
        Me.dtcMaKCB.DataPropertyName = "makcb"
        Me.dtcMaKCB.FillWeight = 85!
        Me.dtcMaKCB.HeaderText = "Mã KCB"
        Me.dtcMaKCB.Name = "dtcMaKCB"
        Me.dtcMaKCB.ReadOnly = true
        Me.dtcMaKCB.ToolTipText = "Mã KCB của bệnh nhân"
        Me.dtcMaKCB.Width = 85
        '
        'dtcMaBN
        '
        Me.dtcMaBN.DataPropertyName = "mabn"
        Me.dtcMaBN.FillWeight = 85!
        Me.dtcMaBN.HeaderText = "Mã BN"
        Me.dtcMaBN.Name = "dtcMaBN"
        Me.dtcMaBN.ReadOnly = true
        Me.dtcMaBN.Width = 85
        '
        'dtcHoTen
        '
        Me.dtcHoTen.DataPropertyName = "hoten"
        Me.dtcHoTen.FillWeight = 150!
        Me.dtcHoTen.HeaderText = "Họ và tên"
        Me.dtcHoTen.Name = "dtcHoTen"
        Me.dtcHoTen.ReadOnly = true
        Me.dtcHoTen.ToolTipText = "Họ và tên của bệnh nhân"
        Me.dtcHoTen.Width = 150
        '
        'dtcNgaySinh
        '
        Me.dtcNgaySinh.DataPropertyName = "txtngaysinh"
        Me.dtcNgaySinh.HeaderText = "Ngày sinh"
        Me.dtcNgaySinh.Name = "dtcNgaySinh"
        Me.dtcNgaySinh.ReadOnly = true
        Me.dtcNgaySinh.ToolTipText = "Ngày sinh"
        '
        'dtcDoiTuong
        '
        Me.dtcDoiTuong.DataPropertyName = "tendoituong"
        Me.dtcDoiTuong.HeaderText = "Đối tượng"
        Me.dtcDoiTuong.Name = "dtcDoiTuong"
        Me.dtcDoiTuong.ReadOnly = true
        Me.dtcDoiTuong.ToolTipText = "Đối tượng bệnh nhân"
        '
        'dtcNgayDK
        '
        Me.dtcNgayDK.DataPropertyName = "ngaydk"
        DataGridViewCellStyle12.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayDK.DefaultCellStyle = DataGridViewCellStyle12
        Me.dtcNgayDK.FillWeight = 85!
        Me.dtcNgayDK.HeaderText = "Ngày ĐK"
        Me.dtcNgayDK.Name = "dtcNgayDK"
        Me.dtcNgayDK.ReadOnly = true
        Me.dtcNgayDK.ToolTipText = "Ngày đăng ký"
        Me.dtcNgayDK.Width = 85
        '
        'dtcNgayRV
        '
        Me.dtcNgayRV.DataPropertyName = "ngayrv"
        DataGridViewCellStyle13.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayRV.DefaultCellStyle = DataGridViewCellStyle13
        Me.dtcNgayRV.FillWeight = 85!
        Me.dtcNgayRV.HeaderText = "Ngày RV"
        Me.dtcNgayRV.Name = "dtcNgayRV"
        Me.dtcNgayRV.ReadOnly = true
        Me.dtcNgayRV.ToolTipText = "Ngày đăng ký ra viện (Kết thúc khám bệnh)"
        Me.dtcNgayRV.Width = 85
        '
        'dtcKhoaRv
        '
        Me.dtcKhoaRv.DataPropertyName = "tenkkrv"
        Me.dtcKhoaRv.HeaderText = "Khoa RV"
        Me.dtcKhoaRv.Name = "dtcKhoaRv"
        Me.dtcKhoaRv.ReadOnly = true
        Me.dtcKhoaRv.ToolTipText = "Khoa đăng ký ra viện (Kết thúc khám bệnh)"
        '
        'dtcPhongRV
        '
        Me.dtcPhongRV.DataPropertyName = "tenphongrv"
        Me.dtcPhongRV.HeaderText = "Phòng RV"
        Me.dtcPhongRV.Name = "dtcPhongRV"
        Me.dtcPhongRV.ReadOnly = true
        Me.dtcPhongRV.ToolTipText = "Phòng ra viện"
        '
        'dtcNgayTT
        '
        Me.dtcNgayTT.DataPropertyName = "ngaytt"
        DataGridViewCellStyle14.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayTT.DefaultCellStyle = DataGridViewCellStyle14
        Me.dtcNgayTT.FillWeight = 85!
        Me.dtcNgayTT.HeaderText = "Ngày TT"
        Me.dtcNgayTT.Name = "dtcNgayTT"
        Me.dtcNgayTT.ReadOnly = true
        Me.dtcNgayTT.ToolTipText = "Ngày thanh toán"
        Me.dtcNgayTT.Width = 85
        '
        'dtcTongChiPhi
        '
        Me.dtcTongChiPhi.DataPropertyName = "tongchiphi"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "N2"
        Me.dtcTongChiPhi.DefaultCellStyle = DataGridViewCellStyle15
        Me.dtcTongChiPhi.HeaderText = "Tổng C.Phí"
        Me.dtcTongChiPhi.Name = "dtcTongChiPhi"
        Me.dtcTongChiPhi.ReadOnly = true
        Me.dtcTongChiPhi.ToolTipText = "Tổng chi phí"
        '
        'dtcTienBH
        '
        Me.dtcTienBH.DataPropertyName = "tongtienbhtt"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N2"
        Me.dtcTienBH.DefaultCellStyle = DataGridViewCellStyle16
        Me.dtcTienBH.HeaderText = "Tiền BH"
        Me.dtcTienBH.Name = "dtcTienBH"
        Me.dtcTienBH.ReadOnly = true
        Me.dtcTienBH.ToolTipText = "Tổng tiền BHYT thanh toán"
        '
        'dtcDaThu
        '
        Me.dtcDaThu.DataPropertyName = "dathu"
        Me.dtcDaThu.FillWeight = 40!
        Me.dtcDaThu.HeaderText = "Đ.T"
        Me.dtcDaThu.Name = "dtcDaThu"
        Me.dtcDaThu.ReadOnly = true
        Me.dtcDaThu.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcDaThu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcDaThu.ToolTipText = "Bệnh nhân đã phát sinh tiền thu"
        Me.dtcDaThu.Width = 40
        '
        'dtcDaXuatXML
        '
        Me.dtcDaXuatXML.DataPropertyName = "daxuatxml"
        Me.dtcDaXuatXML.FillWeight = 40!
        Me.dtcDaXuatXML.HeaderText = "XML"
        Me.dtcDaXuatXML.Name = "dtcDaXuatXML"
        Me.dtcDaXuatXML.ReadOnly = true
        Me.dtcDaXuatXML.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcDaXuatXML.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcDaXuatXML.ToolTipText = "Bệnh nhân đã được xuất XML"
        Me.dtcDaXuatXML.Width = 40
        '
        'dtcSoTheBH
        '
        Me.dtcSoTheBH.DataPropertyName = "sothebhyt"
        Me.dtcSoTheBH.FillWeight = 120!
        Me.dtcSoTheBH.HeaderText = "Số thẻ BH"
        Me.dtcSoTheBH.Name = "dtcSoTheBH"
        Me.dtcSoTheBH.ReadOnly = true
        Me.dtcSoTheBH.ToolTipText = "Số thẻ BHYT"
        Me.dtcSoTheBH.Width = 120
        '
        'frmXuatXML
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 682)
        Me.Controls.Add(Me.dtgDanhSachBN)
        Me.Controls.Add(Me.pnlTimKiem)
        Me.Controls.Add(Me.pnlOptions)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.mtvMode)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmXuatXML"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Xuất XML"
        Me.btnChay.ExPanel.ResumeLayout(false)
        Me.fpnCheckChay.ResumeLayout(false)
        Me.fpnCheckChay.PerformLayout
        Me.pnlTlChay.ResumeLayout(false)
        Me.pnlTlChay.PerformLayout
        Me.pnlHeader.ResumeLayout(false)
        Me.pnlHeader.PerformLayout
        Me.fpnPath.ResumeLayout(false)
        Me.fpnPath.PerformLayout
        CType(Me.dtgDanhSachBN,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsAction.ResumeLayout(false)
        Me.pnlFooter.ResumeLayout(false)
        Me.pnlFooter.PerformLayout
        Me.fpnButtons.ResumeLayout(false)
        Me.FlowLayoutPanel1.ResumeLayout(false)
        Me.FlowLayoutPanel1.PerformLayout
        Me.FlowLayoutPanel3.ResumeLayout(false)
        Me.fpnExecState.ResumeLayout(false)
        Me.fpnExecState.PerformLayout
        Me.pnlTimKiem.ResumeLayout(false)
        Me.pnlTimKiem.PerformLayout
        Me.fpnSearch.ResumeLayout(false)
        Me.fpnSearch.PerformLayout
        Me.FlowLayoutPanel2.ResumeLayout(false)
        Me.pnlOptions.ResumeLayout(false)
        Me.pnlOptions.PerformLayout
        Me.pnlCheck.ResumeLayout(false)
        Me.pnlCheck.PerformLayout
        Me.fpnCheck.ResumeLayout(false)
        Me.fpnCheck.PerformLayout
        Me.mtvMode.ResumeLayout(false)
        Me.mtpXuatTheoDs.ResumeLayout(false)
        Me.mtpXuatTheoDs.PerformLayout
        Me.fpnCondition.ResumeLayout(false)
        Me.fpnLine1.ResumeLayout(false)
        Me.fpnLine1.PerformLayout
        Me.fpnKhoa.ResumeLayout(false)
        Me.fpnKhoa.PerformLayout
        Me.fpnDoiTuong.ResumeLayout(false)
        Me.fpnDoiTuong.PerformLayout
        Me.fpnNoiCapThe.ResumeLayout(false)
        Me.fpnNoiCapThe.PerformLayout
        Me.fpnTuyenDangKy.ResumeLayout(false)
        Me.fpnTuyenDangKy.PerformLayout
        Me.fpnDaThanhToan.ResumeLayout(false)
        Me.fpnDaThanhToan.PerformLayout
        Me.mtpXuatTheoMaKCB.ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
