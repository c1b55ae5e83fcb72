Partial Class frmTongHopThuChiKhac
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTongHopThuChiKhac))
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
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.pnlTimPhieu = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnKhoaSo = New System.Windows.Forms.Button()
        Me.fpnLoaiPhieu = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblLoaiPhieu = New System.Windows.Forms.Label()
        Me.mtsLoaiPhieu = New LrSystemCore.MultiSelect()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnKhoaCa = New LrSystemCore.SplitButton()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblNopQuy = New System.Windows.Forms.Label()
        Me.lblChiKhac = New System.Windows.Forms.Label()
        Me.lblTongThu = New System.Windows.Forms.Label()
        Me.lblThuNhaThuoc = New System.Windows.Forms.Label()
        Me.lblChiNhaThuoc = New System.Windows.Forms.Label()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.lblNgoaiGio = New System.Windows.Forms.Label()
        Me.lblHinhThucTT = New System.Windows.Forms.Label()
        Me.lblMore = New System.Windows.Forms.LinkLabel()
        Me.lblTuNgayKh = New System.Windows.Forms.Label()
        Me.lblDenNgayKh = New System.Windows.Forms.Label()
        Me.lblNhanVienKh = New System.Windows.Forms.Label()
        Me.lblKhoaCa = New System.Windows.Forms.Label()
        Me.lblTamThuNhaThuoc = New System.Windows.Forms.Label()
        Me.spContent = New System.Windows.Forms.SplitContainer()
        Me.mtvView = New LrSystemCore.MultiView()
        Me.mtpTongHopTC = New LrSystemCore.MultiPanePage()
        Me.stpDieuKien = New LrSystemCore.SplitTableLayoutPanel()
        Me.mtsQuyen = New LrSystemCore.MultiSelect()
        Me.mtsLyDoTK = New LrSystemCore.MultiSelect()
        Me.mtsNhanVien = New LrSystemCore.MultiSelect()
        Me.fpnLine = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnTuNgayDenNgay = New System.Windows.Forms.FlowLayoutPanel()
        Me.uctTuNgay = New LrSystemCore.uc_NgayGio()
        Me.uctDenNgay = New LrSystemCore.uc_NgayGio()
        Me.fpnNgoaiGio = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsNgoaiGio = New LrSystemCore.MultiSelect()
        Me.fpnHinhThucTT = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsHinhThucTT = New LrSystemCore.MultiSelect()
        Me.fpnKhoaCa = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsKhoaCa = New LrSystemCore.MultiSelect()
        Me.fpnMore = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtpDanhSachKhoaCa = New LrSystemCore.MultiPanePage()
        Me.dtgDsCaDaKhoa = New System.Windows.Forms.DataGridView()
        Me.dtcNhanVienKh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcCaDaKhoa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKySo = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.fpnLineKh = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uctTuNgayKh = New LrSystemCore.uc_NgayGio()
        Me.uctDenNgayKh = New LrSystemCore.uc_NgayGio()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtsNhanVienKh = New LrSystemCore.MultiSelect()
        Me.pnlChonView = New System.Windows.Forms.Panel()
        Me.rbbDanhSachKhoaCa = New System.Windows.Forms.RadioButton()
        Me.rbbTongHopTC = New System.Windows.Forms.RadioButton()
        Me.dtgDsPhieu = New System.Windows.Forms.DataGridView()
        Me.cmsGopNhom = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGopNhom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongNhom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomNhanVien = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomNgayLap = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpnSoTienEx = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtThuNhaThuoc = New System.Windows.Forms.TextBox()
        Me.txtTamThuNhaThuoc = New System.Windows.Forms.TextBox()
        Me.fpnSoTien = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtNopQuy = New System.Windows.Forms.TextBox()
        Me.btnNopQuyOptions = New LrSystemCore.SplitButton()
        Me.cmsNopQuy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTienNopQuy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTienDoanhThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtChiNhaThuoc = New System.Windows.Forms.TextBox()
        Me.txtThuBanHang = New System.Windows.Forms.TextBox()
        Me.lblThuBanHang = New System.Windows.Forms.Label()
        Me.txtChiKhac = New System.Windows.Forms.TextBox()
        Me.txtThuKhac = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.fpnTim = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Column1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn8 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn10 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn7 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn4 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.grgDsPhieu = New LrSystemCore.GridGrouper(Me.components)
        Me.MultiPanePage1 = New LrSystemCore.MultiPanePage()
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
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
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcSoTT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaKCB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhachHang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoHoaDon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThuNhaThuoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThuKhac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienThuKTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienThuTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcChiKhac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThuBanHang = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcChiNhaThuoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTamThuNhaThuoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNguoiLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcLyDoThongKe = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcGhiChu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlFooter.SuspendLayout()
        Me.pnlTimPhieu.SuspendLayout()
        Me.fpnLoaiPhieu.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.spContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spContent.Panel1.SuspendLayout()
        Me.spContent.Panel2.SuspendLayout()
        Me.spContent.SuspendLayout()
        CType(Me.mtvView, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.mtpTongHopTC, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.stpDieuKien, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.mtsQuyen, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.mtsLyDoTK, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.mtsNhanVien, System.Windows.Forms.Control).SuspendLayout()
        Me.fpnLine.SuspendLayout()
        Me.fpnTuNgayDenNgay.SuspendLayout()
        Me.fpnNgoaiGio.SuspendLayout()
        Me.fpnHinhThucTT.SuspendLayout()
        Me.fpnKhoaCa.SuspendLayout()
        Me.fpnMore.SuspendLayout()
        CType(Me.mtpDanhSachKhoaCa, System.Windows.Forms.Control).SuspendLayout()
        CType(Me.dtgDsCaDaKhoa, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fpnLineKh.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.pnlChonView.SuspendLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsGopNhom.SuspendLayout()
        Me.fpnSoTienEx.SuspendLayout()
        Me.fpnSoTien.SuspendLayout()
        Me.cmsNopQuy.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.fpnTim.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pnlTimPhieu)
        Me.pnlFooter.Controls.Add(Me.fpnLoaiPhieu)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 646)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1384, 36)
        Me.pnlFooter.TabIndex = 1
        '
        'pnlTimPhieu
        '
        Me.pnlTimPhieu.Controls.Add(Me.btnKhoaSo)
        Me.pnlTimPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTimPhieu.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlTimPhieu.Location = New System.Drawing.Point(267, 0)
        Me.pnlTimPhieu.Name = "pnlTimPhieu"
        Me.pnlTimPhieu.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlTimPhieu.Size = New System.Drawing.Size(129, 36)
        Me.pnlTimPhieu.TabIndex = 499
        Me.pnlTimPhieu.WrapContents = False
        '
        'btnKhoaSo
        '
        Me.btnKhoaSo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKhoaSo.FlatAppearance.BorderSize = 0
        Me.btnKhoaSo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKhoaSo.Image = My.Resources.Resources.KhoaSo
        Me.btnKhoaSo.Location = New System.Drawing.Point(98, 5)
        Me.btnKhoaSo.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnKhoaSo.Name = "btnKhoaSo"
        Me.btnKhoaSo.Size = New System.Drawing.Size(25, 25)
        Me.btnKhoaSo.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnKhoaSo, "Khóa ca thu chi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Giữ phím Shift và bấm vào đây để mở thiết lập khóa sổ thu c" & _
                "hi")
        Me.btnKhoaSo.UseVisualStyleBackColor = True
        '
        'fpnLoaiPhieu
        '
        Me.fpnLoaiPhieu.Controls.Add(Me.lblLoaiPhieu)
        Me.fpnLoaiPhieu.Controls.Add(Me.mtsLoaiPhieu)
        Me.fpnLoaiPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnLoaiPhieu.Location = New System.Drawing.Point(0, 0)
        Me.fpnLoaiPhieu.Name = "fpnLoaiPhieu"
        Me.fpnLoaiPhieu.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnLoaiPhieu.Size = New System.Drawing.Size(267, 36)
        Me.fpnLoaiPhieu.TabIndex = 0
        Me.fpnLoaiPhieu.WrapContents = False
        '
        'lblLoaiPhieu
        '
        Me.lblLoaiPhieu.Location = New System.Drawing.Point(6, 9)
        Me.lblLoaiPhieu.Margin = New System.Windows.Forms.Padding(3, 9, 3, 0)
        Me.lblLoaiPhieu.Name = "lblLoaiPhieu"
        Me.lblLoaiPhieu.Size = New System.Drawing.Size(72, 18)
        Me.lblLoaiPhieu.TabIndex = 0
        Me.lblLoaiPhieu.Text = "Loại phiếu"
        '
        'mtsLoaiPhieu
        '
        Me.mtsLoaiPhieu.AutoFitDropDownWidth = False
        Me.mtsLoaiPhieu.DefaultSelectAll = True
        Me.mtsLoaiPhieu.DisplayColumnHeaderText = "Hình thức thanh toán"
        Me.mtsLoaiPhieu.DisplayMember = "description"
        Me.mtsLoaiPhieu.GridSearchTargetColums = ""
        Me.mtsLoaiPhieu.Location = New System.Drawing.Point(84, 6)
        Me.mtsLoaiPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.mtsLoaiPhieu.Name = "mtsLoaiPhieu"
        Me.mtsLoaiPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Top
        Me.mtsLoaiPhieu.Size = New System.Drawing.Size(177, 22)
        Me.mtsLoaiPhieu.TabIndex = 1
        Me.mtsLoaiPhieu.Text = "Không chọn"
        Me.mtsLoaiPhieu.ValueMember = "intval"
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInPhieu)
        Me.fpnButons.Controls.Add(Me.btnExcel)
        Me.fpnButons.Controls.Add(Me.btnKhoaCa)
        Me.fpnButons.Controls.Add(Me.btnRefresh)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(841, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(543, 36)
        Me.fpnButons.TabIndex = 1
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(435, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 4
        Me.btnThoat.Text = "      Thoát (&Esc)"
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnInPhieu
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
        'btnInPhieu.CheckMacDinh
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
        'btnInPhieu.ExPanel
        '
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(889, 399)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 0
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInPhieu.FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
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
        Me.btnInPhieu.Image = My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InTongHopThuChiKhac"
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
        Me.btnInPhieu.Location = New System.Drawing.Point(327, 3)
        Me.btnInPhieu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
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
        Me.btnInPhieu.PanelLeft.Location = New System.Drawing.Point(1, 1)
        Me.btnInPhieu.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieu.PanelLeft.Size = New System.Drawing.Size(299, 220)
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
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Top
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"), System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 3
        Me.btnInPhieu.Text = " &In D.Sách"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhieu, "In danh sách (F9 hoặc Control + P)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In danh sách phiếu.")
        Me.btnInPhieu.UseVisualStyleBackColor = True
        '
        'btnExcel
        '
        Me.btnExcel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnExcel.Image = My.Resources.Resources.Excel
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(219, 3)
        Me.btnExcel.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnExcel.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnExcel.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(105, 30)
        Me.btnExcel.TabIndex = 2
        Me.btnExcel.Text = "      E&xcel (F10)"
        Me.ToolTip.SetToolTip(Me.btnExcel, "Xuất Exel (F10)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Xuất dữ liệu ra Excel.")
        Me.btnExcel.UseVisualStyleBackColor = True
        '
        'btnKhoaCa
        '
        Me.btnKhoaCa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKhoaCa.Image = My.Resources.Resources.KhoaSo
        Me.btnKhoaCa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKhoaCa.Location = New System.Drawing.Point(111, 3)
        Me.btnKhoaCa.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnKhoaCa.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnKhoaCa.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnKhoaCa.Name = "btnKhoaCa"
        Me.btnKhoaCa.Size = New System.Drawing.Size(105, 30)
        Me.btnKhoaCa.SplitButtonVisible = False
        Me.btnKhoaCa.SplitImage = CType(resources.GetObject("btnKhoaCa.SplitImage"), System.Drawing.Image)
        Me.btnKhoaCa.TabIndex = 1
        Me.btnKhoaCa.Text = "&Khóa ca"
        Me.btnKhoaCa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnKhoaCa, "Khóa ca (theo phiếu)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Khóa ca (theo phiếu) cho danh sách các phiếu đang được chọn" & _
                " trên danh sách")
        Me.btnKhoaCa.UseVisualStyleBackColor = True
        '
        'btnRefresh
        '
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(3, 3)
        Me.btnRefresh.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnRefresh.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(105, 30)
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.Text = "      &Nạp lại (F5)"
        Me.ToolTip.SetToolTip(Me.btnRefresh, "Nạp lại (F5)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nạp lại dữ liệu trên cửa sổ.")
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'lblNopQuy
        '
        Me.lblNopQuy.Location = New System.Drawing.Point(781, 7)
        Me.lblNopQuy.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblNopQuy.Name = "lblNopQuy"
        Me.lblNopQuy.Size = New System.Drawing.Size(74, 16)
        Me.lblNopQuy.TabIndex = 8
        Me.lblNopQuy.Text = "Nộp quỹ"
        Me.ToolTip.SetToolTip(Me.lblNopQuy, "Tổng tiền nộp quỹ")
        '
        'lblChiKhac
        '
        Me.lblChiKhac.AutoSize = True
        Me.lblChiKhac.Location = New System.Drawing.Point(235, 7)
        Me.lblChiKhac.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblChiKhac.Name = "lblChiKhac"
        Me.lblChiKhac.Size = New System.Drawing.Size(59, 16)
        Me.lblChiKhac.TabIndex = 4
        Me.lblChiKhac.Text = "Chi khác"
        Me.ToolTip.SetToolTip(Me.lblChiKhac, "Tổng tiền chi khác")
        '
        'lblTongThu
        '
        Me.lblTongThu.AutoSize = True
        Me.lblTongThu.Location = New System.Drawing.Point(63, 7)
        Me.lblTongThu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblTongThu.Name = "lblTongThu"
        Me.lblTongThu.Size = New System.Drawing.Size(63, 16)
        Me.lblTongThu.TabIndex = 2
        Me.lblTongThu.Text = "Thu khác"
        Me.ToolTip.SetToolTip(Me.lblTongThu, "Tổng tiền thu khác")
        '
        'lblThuNhaThuoc
        '
        Me.lblThuNhaThuoc.Location = New System.Drawing.Point(781, 7)
        Me.lblThuNhaThuoc.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblThuNhaThuoc.Name = "lblThuNhaThuoc"
        Me.lblThuNhaThuoc.Size = New System.Drawing.Size(90, 16)
        Me.lblThuNhaThuoc.TabIndex = 0
        Me.lblThuNhaThuoc.Text = "Thu N.Thuốc"
        Me.ToolTip.SetToolTip(Me.lblThuNhaThuoc, "Tổng tiền thu nhà thuốc")
        '
        'lblChiNhaThuoc
        '
        Me.lblChiNhaThuoc.AutoSize = True
        Me.lblChiNhaThuoc.Location = New System.Drawing.Point(591, 7)
        Me.lblChiNhaThuoc.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblChiNhaThuoc.Name = "lblChiNhaThuoc"
        Me.lblChiNhaThuoc.Size = New System.Drawing.Size(81, 16)
        Me.lblChiNhaThuoc.TabIndex = 6
        Me.lblChiNhaThuoc.Text = "Chi N.Thuốc"
        Me.ToolTip.SetToolTip(Me.lblChiNhaThuoc, "Tổng tiền chi nhà thuốc")
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(3, 6)
        Me.lblTuNgay.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(57, 16)
        Me.lblTuNgay.TabIndex = 0
        Me.lblTuNgay.Text = "&Từ ngày"
        Me.ToolTip.SetToolTip(Me.lblTuNgay, "Ngày lập phiếu từ")
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Location = New System.Drawing.Point(196, 6)
        Me.lblDenNgay.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(65, 16)
        Me.lblDenNgay.TabIndex = 2
        Me.lblDenNgay.Text = "Đế&n ngày"
        Me.ToolTip.SetToolTip(Me.lblDenNgay, "Ngày lập phiếu đến")
        '
        'lblNgoaiGio
        '
        Me.lblNgoaiGio.Location = New System.Drawing.Point(3, 6)
        Me.lblNgoaiGio.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblNgoaiGio.Name = "lblNgoaiGio"
        Me.lblNgoaiGio.Size = New System.Drawing.Size(83, 18)
        Me.lblNgoaiGio.TabIndex = 0
        Me.lblNgoaiGio.Text = "Ngoài giờ"
        Me.ToolTip.SetToolTip(Me.lblNgoaiGio, "Ngoài giờ")
        '
        'lblHinhThucTT
        '
        Me.lblHinhThucTT.Location = New System.Drawing.Point(3, 6)
        Me.lblHinhThucTT.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblHinhThucTT.Name = "lblHinhThucTT"
        Me.lblHinhThucTT.Size = New System.Drawing.Size(83, 18)
        Me.lblHinhThucTT.TabIndex = 0
        Me.lblHinhThucTT.Text = "&Hình thức TT"
        Me.ToolTip.SetToolTip(Me.lblHinhThucTT, "Hình thức thanh toán")
        '
        'lblMore
        '
        Me.lblMore.AutoSize = True
        Me.lblMore.Location = New System.Drawing.Point(3, 3)
        Me.lblMore.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblMore.Name = "lblMore"
        Me.lblMore.Size = New System.Drawing.Size(68, 16)
        Me.lblMore.TabIndex = 0
        Me.lblMore.TabStop = True
        Me.lblMore.Text = "Nhiều hơn"
        Me.ToolTip.SetToolTip(Me.lblMore, "Hiện tất cả điều kiện chọn")
        '
        'lblTuNgayKh
        '
        Me.lblTuNgayKh.AutoSize = True
        Me.lblTuNgayKh.Location = New System.Drawing.Point(3, 5)
        Me.lblTuNgayKh.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblTuNgayKh.Name = "lblTuNgayKh"
        Me.lblTuNgayKh.Size = New System.Drawing.Size(57, 16)
        Me.lblTuNgayKh.TabIndex = 0
        Me.lblTuNgayKh.Text = "&Từ ngày"
        Me.ToolTip.SetToolTip(Me.lblTuNgayKh, "Ngày lập phiếu từ")
        '
        'lblDenNgayKh
        '
        Me.lblDenNgayKh.AutoSize = True
        Me.lblDenNgayKh.Location = New System.Drawing.Point(196, 5)
        Me.lblDenNgayKh.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblDenNgayKh.Name = "lblDenNgayKh"
        Me.lblDenNgayKh.Size = New System.Drawing.Size(65, 16)
        Me.lblDenNgayKh.TabIndex = 2
        Me.lblDenNgayKh.Text = "Đế&n ngày"
        Me.ToolTip.SetToolTip(Me.lblDenNgayKh, "Ngày lập phiếu đến")
        '
        'lblNhanVienKh
        '
        Me.lblNhanVienKh.Location = New System.Drawing.Point(3, 6)
        Me.lblNhanVienKh.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblNhanVienKh.Name = "lblNhanVienKh"
        Me.lblNhanVienKh.Size = New System.Drawing.Size(83, 18)
        Me.lblNhanVienKh.TabIndex = 0
        Me.lblNhanVienKh.Text = "Nhân viên"
        Me.ToolTip.SetToolTip(Me.lblNhanVienKh, "Nhân viên khóa ca")
        '
        'lblKhoaCa
        '
        Me.lblKhoaCa.Location = New System.Drawing.Point(3, 6)
        Me.lblKhoaCa.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblKhoaCa.Name = "lblKhoaCa"
        Me.lblKhoaCa.Size = New System.Drawing.Size(83, 18)
        Me.lblKhoaCa.TabIndex = 0
        Me.lblKhoaCa.Text = "Đã khóa ca"
        Me.ToolTip.SetToolTip(Me.lblKhoaCa, "Trạng thái đã khóa ca (theo phiếu)")
        '
        'lblTamThuNhaThuoc
        '
        Me.lblTamThuNhaThuoc.AutoSize = True
        Me.lblTamThuNhaThuoc.Location = New System.Drawing.Point(562, 7)
        Me.lblTamThuNhaThuoc.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblTamThuNhaThuoc.Name = "lblTamThuNhaThuoc"
        Me.lblTamThuNhaThuoc.Size = New System.Drawing.Size(110, 16)
        Me.lblTamThuNhaThuoc.TabIndex = 10
        Me.lblTamThuNhaThuoc.Text = "Tạm thu N.Thuốc"
        Me.ToolTip.SetToolTip(Me.lblTamThuNhaThuoc, "Tổng tiền tạm thu nhà thuốc")
        '
        'spContent
        '
        Me.spContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spContent.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spContent.Location = New System.Drawing.Point(0, 0)
        Me.spContent.Name = "spContent"
        '
        'spContent.Panel1
        '
        Me.spContent.Panel1.Controls.Add(Me.mtvView)
        Me.spContent.Panel1.Controls.Add(Me.pnlChonView)
        '
        'spContent.Panel2
        '
        Me.spContent.Panel2.Controls.Add(Me.dtgDsPhieu)
        Me.spContent.Panel2.Controls.Add(Me.fpnSoTienEx)
        Me.spContent.Panel2.Controls.Add(Me.fpnSoTien)
        Me.spContent.Panel2.Controls.Add(Me.Panel1)
        Me.spContent.Panel2.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.spContent.Size = New System.Drawing.Size(1384, 646)
        Me.spContent.SplitterDistance = 400
        Me.spContent.TabIndex = 0
        '
        'mtvView
        '
        Me.mtvView.BackColor = System.Drawing.Color.Transparent
        Me.mtvView.BorderStyle = System.Windows.Forms.BorderStyle.None
        '
        'mtvView.Container
        '
        Me.mtvView.Controls.Add(Me.mtpTongHopTC)
        Me.mtvView.Controls.Add(Me.mtpDanhSachKhoaCa)
        Me.mtvView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtvView.Location = New System.Drawing.Point(0, 30)
        Me.mtvView.Name = "mtvView"
        Me.mtvView.SelectedPage = Me.mtpDanhSachKhoaCa
        Me.mtvView.Size = New System.Drawing.Size(400, 616)
        Me.mtvView.TabIndex = 3
        Me.mtvView.Text = "MultiView1"
        '
        'mtpTongHopTC
        '
        '
        'mtpTongHopTC.Container
        '
        Me.mtpTongHopTC.Controls.Add(Me.stpDieuKien)
        Me.mtpTongHopTC.Controls.Add(Me.fpnLine)
        Me.mtpTongHopTC.Name = "mtpTongHopTC"
        Me.mtpTongHopTC.Size = New System.Drawing.Size(400, 616)
        Me.mtpTongHopTC.TabIndex = 0
        '
        'stpDieuKien
        '
        Me.stpDieuKien.ColumnCount = 1
        Me.stpDieuKien.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        '
        'stpDieuKien.Container
        '
        Me.stpDieuKien.Controls.Add(Me.mtsQuyen, 0, 0)
        Me.stpDieuKien.Controls.Add(Me.mtsLyDoTK, 0, 2)
        Me.stpDieuKien.Controls.Add(Me.mtsNhanVien, 0, 1)
        Me.stpDieuKien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.stpDieuKien.Location = New System.Drawing.Point(0, 146)
        Me.stpDieuKien.Name = "stpDieuKien"
        Me.stpDieuKien.RowCount = 3
        Me.stpDieuKien.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.stpDieuKien.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.stpDieuKien.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.stpDieuKien.Size = New System.Drawing.Size(400, 470)
        Me.stpDieuKien.SplitterSize = 6
        Me.stpDieuKien.TabIndex = 2
        '
        'mtsQuyen
        '
        Me.mtsQuyen.CodeColumnHeaderText = "Ký hiệu"
        Me.mtsQuyen.CodeColumnWidth = 75
        Me.mtsQuyen.CodeMember = "kyhieu"
        Me.mtsQuyen.ColumnHeadersVisible = True
        Me.mtsQuyen.DefaultSelectAll = True
        Me.mtsQuyen.DisplayColumnHeaderText = "Quyển              "
        Me.mtsQuyen.DisplayMember = "tenquyen"
        Me.mtsQuyen.DisplayStyle = LrSystemCore.MultiSelectStyles.DisplayCodeAndExtend
        Me.mtsQuyen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtsQuyen.ExCodeColumnWidth = 75
        Me.mtsQuyen.ExtendedColumnWidth = 178
        Me.mtsQuyen.GridSearchTargetColums = ""
        Me.mtsQuyen.Location = New System.Drawing.Point(3, 3)
        Me.mtsQuyen.Name = "mtsQuyen"
        Me.mtsQuyen.Size = New System.Drawing.Size(394, 150)
        Me.mtsQuyen.TabIndex = 7
        Me.mtsQuyen.Text = "Không chọn"
        Me.mtsQuyen.ValueMember = "maquyentc"
        '
        'mtsLyDoTK
        '
        Me.mtsLyDoTK.ColumnHeadersVisible = True
        Me.mtsLyDoTK.DefaultSelectAll = True
        Me.mtsLyDoTK.DisplayColumnHeaderText = "Lý do thống kê"
        Me.mtsLyDoTK.DisplayMember = "tenlydotckhac"
        Me.mtsLyDoTK.DisplayStyle = LrSystemCore.MultiSelectStyles.DisplayCodeAndExtend
        Me.mtsLyDoTK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtsLyDoTK.GridSearchTargetColums = ""
        Me.mtsLyDoTK.Location = New System.Drawing.Point(3, 315)
        Me.mtsLyDoTK.Name = "mtsLyDoTK"
        Me.mtsLyDoTK.Size = New System.Drawing.Size(394, 152)
        Me.mtsLyDoTK.TabIndex = 4
        Me.mtsLyDoTK.Text = "Không chọn"
        Me.mtsLyDoTK.ValueMember = "malydotckhac"
        '
        'mtsNhanVien
        '
        Me.mtsNhanVien.ColumnHeadersVisible = True
        Me.mtsNhanVien.DefaultSelectAll = True
        Me.mtsNhanVien.DisplayColumnHeaderText = "Nhân viên"
        Me.mtsNhanVien.DisplayMember = "tennv"
        Me.mtsNhanVien.DisplayStyle = LrSystemCore.MultiSelectStyles.DisplayCodeAndExtend
        Me.mtsNhanVien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtsNhanVien.GridSearchTargetColums = ""
        Me.mtsNhanVien.Location = New System.Drawing.Point(3, 159)
        Me.mtsNhanVien.Name = "mtsNhanVien"
        Me.mtsNhanVien.Size = New System.Drawing.Size(394, 150)
        Me.mtsNhanVien.TabIndex = 5
        Me.mtsNhanVien.Text = "Không chọn"
        Me.mtsNhanVien.ValueMember = "manv"
        '
        'fpnLine
        '
        Me.fpnLine.AutoSize = True
        Me.fpnLine.Controls.Add(Me.fpnTuNgayDenNgay)
        Me.fpnLine.Controls.Add(Me.fpnNgoaiGio)
        Me.fpnLine.Controls.Add(Me.fpnHinhThucTT)
        Me.fpnLine.Controls.Add(Me.fpnKhoaCa)
        Me.fpnLine.Controls.Add(Me.fpnMore)
        Me.fpnLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnLine.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnLine.Location = New System.Drawing.Point(0, 0)
        Me.fpnLine.Name = "fpnLine"
        Me.fpnLine.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.fpnLine.Size = New System.Drawing.Size(400, 146)
        Me.fpnLine.TabIndex = 1
        Me.fpnLine.WrapContents = False
        '
        'fpnTuNgayDenNgay
        '
        Me.fpnTuNgayDenNgay.Controls.Add(Me.lblTuNgay)
        Me.fpnTuNgayDenNgay.Controls.Add(Me.uctTuNgay)
        Me.fpnTuNgayDenNgay.Controls.Add(Me.lblDenNgay)
        Me.fpnTuNgayDenNgay.Controls.Add(Me.uctDenNgay)
        Me.fpnTuNgayDenNgay.Location = New System.Drawing.Point(0, 3)
        Me.fpnTuNgayDenNgay.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnTuNgayDenNgay.Name = "fpnTuNgayDenNgay"
        Me.fpnTuNgayDenNgay.Size = New System.Drawing.Size(395, 28)
        Me.fpnTuNgayDenNgay.TabIndex = 0
        Me.fpnTuNgayDenNgay.WrapContents = False
        '
        'uctTuNgay
        '
        Me.uctTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctTuNgay.Location = New System.Drawing.Point(66, 3)
        Me.uctTuNgay.Margin = New System.Windows.Forms.Padding(3, 3, 3, 4)
        Me.uctTuNgay.Name = "uctTuNgay"
        Me.uctTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.uctTuNgay.TabIndex = 1
        Me.uctTuNgay.Value = New Date(CType(0, Long))
        '
        'uctDenNgay
        '
        Me.uctDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctDenNgay.Location = New System.Drawing.Point(267, 3)
        Me.uctDenNgay.Margin = New System.Windows.Forms.Padding(3, 3, 3, 4)
        Me.uctDenNgay.Name = "uctDenNgay"
        Me.uctDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.uctDenNgay.TabIndex = 3
        Me.uctDenNgay.Value = New Date(CType(0, Long))
        '
        'fpnNgoaiGio
        '
        Me.fpnNgoaiGio.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnNgoaiGio.Controls.Add(Me.lblNgoaiGio)
        Me.fpnNgoaiGio.Controls.Add(Me.mtsNgoaiGio)
        Me.fpnNgoaiGio.Location = New System.Drawing.Point(0, 34)
        Me.fpnNgoaiGio.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnNgoaiGio.Name = "fpnNgoaiGio"
        Me.fpnNgoaiGio.Size = New System.Drawing.Size(395, 26)
        Me.fpnNgoaiGio.TabIndex = 4
        Me.fpnNgoaiGio.WrapContents = False
        '
        'mtsNgoaiGio
        '
        Me.mtsNgoaiGio.DefaultSelectAll = True
        Me.mtsNgoaiGio.DisplayColumnHeaderText = "Ngoài giờ"
        Me.mtsNgoaiGio.DisplayMember = "text"
        Me.mtsNgoaiGio.GridSearchTargetColums = ""
        Me.mtsNgoaiGio.Location = New System.Drawing.Point(92, 2)
        Me.mtsNgoaiGio.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsNgoaiGio.Name = "mtsNgoaiGio"
        Me.mtsNgoaiGio.Size = New System.Drawing.Size(298, 22)
        Me.mtsNgoaiGio.TabIndex = 1
        Me.mtsNgoaiGio.Text = "Không chọn"
        Me.mtsNgoaiGio.ValueMember = "code"
        '
        'fpnHinhThucTT
        '
        Me.fpnHinhThucTT.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnHinhThucTT.Controls.Add(Me.lblHinhThucTT)
        Me.fpnHinhThucTT.Controls.Add(Me.mtsHinhThucTT)
        Me.fpnHinhThucTT.Location = New System.Drawing.Point(0, 63)
        Me.fpnHinhThucTT.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnHinhThucTT.Name = "fpnHinhThucTT"
        Me.fpnHinhThucTT.Size = New System.Drawing.Size(395, 26)
        Me.fpnHinhThucTT.TabIndex = 3
        Me.fpnHinhThucTT.WrapContents = False
        '
        'mtsHinhThucTT
        '
        Me.mtsHinhThucTT.DefaultSelectAll = True
        Me.mtsHinhThucTT.DisplayColumnHeaderText = "Hình thức thanh toán"
        Me.mtsHinhThucTT.DisplayMember = "tenhinhthuctt"
        Me.mtsHinhThucTT.GridSearchTargetColums = ""
        Me.mtsHinhThucTT.Location = New System.Drawing.Point(92, 2)
        Me.mtsHinhThucTT.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsHinhThucTT.Name = "mtsHinhThucTT"
        Me.mtsHinhThucTT.Size = New System.Drawing.Size(298, 22)
        Me.mtsHinhThucTT.TabIndex = 1
        Me.mtsHinhThucTT.Text = "Không chọn"
        Me.mtsHinhThucTT.ValueMember = "mahinhthuctt"
        '
        'fpnKhoaCa
        '
        Me.fpnKhoaCa.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnKhoaCa.Controls.Add(Me.lblKhoaCa)
        Me.fpnKhoaCa.Controls.Add(Me.mtsKhoaCa)
        Me.fpnKhoaCa.Location = New System.Drawing.Point(0, 92)
        Me.fpnKhoaCa.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnKhoaCa.Name = "fpnKhoaCa"
        Me.fpnKhoaCa.Size = New System.Drawing.Size(395, 26)
        Me.fpnKhoaCa.TabIndex = 8
        Me.fpnKhoaCa.WrapContents = False
        '
        'mtsKhoaCa
        '
        Me.mtsKhoaCa.DefaultSelectAll = True
        Me.mtsKhoaCa.DisplayColumnHeaderText = "Đã khóa ca (theo phiếu)"
        Me.mtsKhoaCa.DisplayMember = "text"
        Me.mtsKhoaCa.GridSearchTargetColums = ""
        Me.mtsKhoaCa.Location = New System.Drawing.Point(92, 2)
        Me.mtsKhoaCa.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsKhoaCa.Name = "mtsKhoaCa"
        Me.mtsKhoaCa.Size = New System.Drawing.Size(298, 22)
        Me.mtsKhoaCa.TabIndex = 1
        Me.mtsKhoaCa.Text = "Không chọn"
        Me.mtsKhoaCa.ValueMember = "val"
        '
        'fpnMore
        '
        Me.fpnMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnMore.Controls.Add(Me.lblMore)
        Me.fpnMore.Location = New System.Drawing.Point(0, 121)
        Me.fpnMore.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnMore.Name = "fpnMore"
        Me.fpnMore.Size = New System.Drawing.Size(395, 22)
        Me.fpnMore.TabIndex = 7
        Me.fpnMore.Visible = False
        Me.fpnMore.WrapContents = False
        '
        'mtpDanhSachKhoaCa
        '
        '
        'mtpDanhSachKhoaCa.Container
        '
        Me.mtpDanhSachKhoaCa.Controls.Add(Me.dtgDsCaDaKhoa)
        Me.mtpDanhSachKhoaCa.Controls.Add(Me.fpnLineKh)
        Me.mtpDanhSachKhoaCa.Name = "mtpDanhSachKhoaCa"
        Me.mtpDanhSachKhoaCa.Size = New System.Drawing.Size(400, 616)
        Me.mtpDanhSachKhoaCa.TabIndex = 1
        '
        'dtgDsCaDaKhoa
        '
        Me.dtgDsCaDaKhoa.AllowUserToAddRows = False
        Me.dtgDsCaDaKhoa.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsCaDaKhoa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgDsCaDaKhoa.ColumnHeadersHeight = 28
        Me.dtgDsCaDaKhoa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsCaDaKhoa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcNhanVienKh, Me.dtcCaDaKhoa, Me.dtcKySo})
        Me.dtgDsCaDaKhoa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsCaDaKhoa.EnableHeadersVisualStyles = False
        Me.dtgDsCaDaKhoa.Location = New System.Drawing.Point(0, 61)
        Me.dtgDsCaDaKhoa.Name = "dtgDsCaDaKhoa"
        Me.dtgDsCaDaKhoa.ReadOnly = True
        Me.dtgDsCaDaKhoa.RowHeadersVisible = False
        Me.dtgDsCaDaKhoa.RowHeadersWidth = 24
        Me.dtgDsCaDaKhoa.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsCaDaKhoa.Size = New System.Drawing.Size(400, 555)
        Me.dtgDsCaDaKhoa.TabIndex = 16
        '
        'dtcNhanVienKh
        '
        Me.dtcNhanVienKh.DataPropertyName = "tennv"
        Me.dtcNhanVienKh.FillWeight = 150.0!
        Me.dtcNhanVienKh.HeaderText = "Nhân viên"
        Me.dtcNhanVienKh.Name = "dtcNhanVienKh"
        Me.dtcNhanVienKh.ReadOnly = True
        Me.dtcNhanVienKh.ToolTipText = "Nhân viên khóa ca"
        Me.dtcNhanVienKh.Width = 150
        '
        'dtcCaDaKhoa
        '
        Me.dtcCaDaKhoa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcCaDaKhoa.DataPropertyName = "ngay"
        DataGridViewCellStyle2.Format = "dd/MM/yyyy HH:mm:ss"
        Me.dtcCaDaKhoa.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtcCaDaKhoa.HeaderText = "Ngày khóa"
        Me.dtcCaDaKhoa.MinimumWidth = 85
        Me.dtcCaDaKhoa.Name = "dtcCaDaKhoa"
        Me.dtcCaDaKhoa.ReadOnly = True
        Me.dtcCaDaKhoa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcCaDaKhoa.ToolTipText = "Ngày khóa ca"
        '
        'dtcKySo
        '
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.dtcKySo.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtcKySo.FillWeight = 60.0!
        Me.dtcKySo.HeaderText = "Ký số"
        Me.dtcKySo.Name = "dtcKySo"
        Me.dtcKySo.ReadOnly = True
        Me.dtcKySo.Width = 60
        '
        'fpnLineKh
        '
        Me.fpnLineKh.AutoSize = True
        Me.fpnLineKh.Controls.Add(Me.FlowLayoutPanel2)
        Me.fpnLineKh.Controls.Add(Me.FlowLayoutPanel3)
        Me.fpnLineKh.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnLineKh.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnLineKh.Location = New System.Drawing.Point(0, 0)
        Me.fpnLineKh.Name = "fpnLineKh"
        Me.fpnLineKh.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.fpnLineKh.Size = New System.Drawing.Size(400, 61)
        Me.fpnLineKh.TabIndex = 5
        Me.fpnLineKh.WrapContents = False
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.Controls.Add(Me.lblTuNgayKh)
        Me.FlowLayoutPanel2.Controls.Add(Me.uctTuNgayKh)
        Me.FlowLayoutPanel2.Controls.Add(Me.lblDenNgayKh)
        Me.FlowLayoutPanel2.Controls.Add(Me.uctDenNgayKh)
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(0, 3)
        Me.FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(395, 26)
        Me.FlowLayoutPanel2.TabIndex = 0
        Me.FlowLayoutPanel2.WrapContents = False
        '
        'uctTuNgayKh
        '
        Me.uctTuNgayKh.BackColor = System.Drawing.SystemColors.Window
        Me.uctTuNgayKh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctTuNgayKh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctTuNgayKh.Location = New System.Drawing.Point(66, 2)
        Me.uctTuNgayKh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.uctTuNgayKh.Name = "uctTuNgayKh"
        Me.uctTuNgayKh.Size = New System.Drawing.Size(124, 22)
        Me.uctTuNgayKh.TabIndex = 1
        Me.uctTuNgayKh.Value = New Date(CType(0, Long))
        '
        'uctDenNgayKh
        '
        Me.uctDenNgayKh.BackColor = System.Drawing.SystemColors.Window
        Me.uctDenNgayKh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctDenNgayKh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctDenNgayKh.Location = New System.Drawing.Point(267, 2)
        Me.uctDenNgayKh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.uctDenNgayKh.Name = "uctDenNgayKh"
        Me.uctDenNgayKh.Size = New System.Drawing.Size(124, 22)
        Me.uctDenNgayKh.TabIndex = 3
        Me.uctDenNgayKh.Value = New Date(CType(0, Long))
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel3.Controls.Add(Me.lblNhanVienKh)
        Me.FlowLayoutPanel3.Controls.Add(Me.mtsNhanVienKh)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(0, 32)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(395, 26)
        Me.FlowLayoutPanel3.TabIndex = 4
        Me.FlowLayoutPanel3.Visible = False
        Me.FlowLayoutPanel3.WrapContents = False
        '
        'mtsNhanVienKh
        '
        Me.mtsNhanVienKh.DefaultSelectAll = True
        Me.mtsNhanVienKh.DisplayColumnHeaderText = "Nhân viên"
        Me.mtsNhanVienKh.DisplayMember = "tennv"
        Me.mtsNhanVienKh.GridSearchTargetColums = ""
        Me.mtsNhanVienKh.Location = New System.Drawing.Point(92, 2)
        Me.mtsNhanVienKh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsNhanVienKh.Name = "mtsNhanVienKh"
        Me.mtsNhanVienKh.Size = New System.Drawing.Size(298, 22)
        Me.mtsNhanVienKh.TabIndex = 1
        Me.mtsNhanVienKh.Text = "Không chọn"
        Me.mtsNhanVienKh.ValueMember = "manv"
        '
        'pnlChonView
        '
        Me.pnlChonView.Controls.Add(Me.rbbDanhSachKhoaCa)
        Me.pnlChonView.Controls.Add(Me.rbbTongHopTC)
        Me.pnlChonView.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlChonView.Location = New System.Drawing.Point(0, 0)
        Me.pnlChonView.Name = "pnlChonView"
        Me.pnlChonView.Size = New System.Drawing.Size(400, 30)
        Me.pnlChonView.TabIndex = 4
        '
        'rbbDanhSachKhoaCa
        '
        Me.rbbDanhSachKhoaCa.AutoSize = True
        Me.rbbDanhSachKhoaCa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbDanhSachKhoaCa.Location = New System.Drawing.Point(151, 5)
        Me.rbbDanhSachKhoaCa.Name = "rbbDanhSachKhoaCa"
        Me.rbbDanhSachKhoaCa.Size = New System.Drawing.Size(137, 20)
        Me.rbbDanhSachKhoaCa.TabIndex = 1
        Me.rbbDanhSachKhoaCa.Text = "Xem ca đã khóa"
        Me.rbbDanhSachKhoaCa.UseVisualStyleBackColor = True
        '
        'rbbTongHopTC
        '
        Me.rbbTongHopTC.AutoSize = True
        Me.rbbTongHopTC.Checked = True
        Me.rbbTongHopTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbTongHopTC.Location = New System.Drawing.Point(5, 5)
        Me.rbbTongHopTC.Name = "rbbTongHopTC"
        Me.rbbTongHopTC.Size = New System.Drawing.Size(140, 20)
        Me.rbbTongHopTC.TabIndex = 2
        Me.rbbTongHopTC.TabStop = True
        Me.rbbTongHopTC.Text = "Tổng hợp thu chi"
        Me.rbbTongHopTC.UseVisualStyleBackColor = True
        '
        'dtgDsPhieu
        '
        Me.dtgDsPhieu.AllowUserToAddRows = False
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dtgDsPhieu.ColumnHeadersHeight = 28
        Me.dtgDsPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsPhieu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcSoTT, Me.dtcMaKCB, Me.dtcKhachHang, Me.dtcNgayLap, Me.dtcSoPhieu, Me.dtcSoHoaDon, Me.dtcThuNhaThuoc, Me.dtcThuKhac, Me.dtcTienThuKTM, Me.dtcTienThuTM, Me.dtcChiKhac, Me.dtcThuBanHang, Me.dtcChiNhaThuoc, Me.dtcTamThuNhaThuoc, Me.dtcNguoiLap, Me.dtcLyDoThongKe, Me.dtcGhiChu})
        Me.dtgDsPhieu.ContextMenuStrip = Me.cmsGopNhom
        Me.dtgDsPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsPhieu.EnableHeadersVisualStyles = False
        Me.dtgDsPhieu.Location = New System.Drawing.Point(0, 30)
        Me.dtgDsPhieu.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgDsPhieu.Name = "dtgDsPhieu"
        Me.dtgDsPhieu.ReadOnly = True
        Me.dtgDsPhieu.RowHeadersWidth = 24
        Me.dtgDsPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsPhieu.Size = New System.Drawing.Size(980, 554)
        Me.dtgDsPhieu.TabIndex = 1
        '
        'cmsGopNhom
        '
        Me.cmsGopNhom.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGopNhom})
        Me.cmsGopNhom.Name = "cmsGopNhom"
        Me.cmsGopNhom.Size = New System.Drawing.Size(159, 26)
        '
        'mnuGopNhom
        '
        Me.mnuGopNhom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhongNhom, Me.mnuNhomNhanVien, Me.mnuNhomNgayLap})
        Me.mnuGopNhom.Name = "mnuGopNhom"
        Me.mnuGopNhom.Size = New System.Drawing.Size(158, 22)
        Me.mnuGopNhom.Text = "Gộp &nhóm theo"
        '
        'mnuKhongNhom
        '
        Me.mnuKhongNhom.Name = "mnuKhongNhom"
        Me.mnuKhongNhom.Size = New System.Drawing.Size(155, 22)
        Me.mnuKhongNhom.Text = "&Không nhóm"
        '
        'mnuNhomNhanVien
        '
        Me.mnuNhomNhanVien.Checked = True
        Me.mnuNhomNhanVien.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuNhomNhanVien.Name = "mnuNhomNhanVien"
        Me.mnuNhomNhanVien.Size = New System.Drawing.Size(155, 22)
        Me.mnuNhomNhanVien.Text = "Theo &nhân viên"
        '
        'mnuNhomNgayLap
        '
        Me.mnuNhomNgayLap.Name = "mnuNhomNgayLap"
        Me.mnuNhomNgayLap.Size = New System.Drawing.Size(155, 22)
        Me.mnuNhomNgayLap.Text = "Theo ngày lập"
        '
        'fpnSoTienEx
        '
        Me.fpnSoTienEx.AutoSize = True
        Me.fpnSoTienEx.Controls.Add(Me.txtThuNhaThuoc)
        Me.fpnSoTienEx.Controls.Add(Me.lblThuNhaThuoc)
        Me.fpnSoTienEx.Controls.Add(Me.txtTamThuNhaThuoc)
        Me.fpnSoTienEx.Controls.Add(Me.lblTamThuNhaThuoc)
        Me.fpnSoTienEx.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnSoTienEx.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSoTienEx.Location = New System.Drawing.Point(0, 584)
        Me.fpnSoTienEx.Name = "fpnSoTienEx"
        Me.fpnSoTienEx.Padding = New System.Windows.Forms.Padding(0, 1, 3, 0)
        Me.fpnSoTienEx.Size = New System.Drawing.Size(980, 29)
        Me.fpnSoTienEx.TabIndex = 4
        '
        'txtThuNhaThuoc
        '
        Me.txtThuNhaThuoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThuNhaThuoc.Location = New System.Drawing.Point(874, 4)
        Me.txtThuNhaThuoc.Name = "txtThuNhaThuoc"
        Me.txtThuNhaThuoc.ReadOnly = True
        Me.txtThuNhaThuoc.Size = New System.Drawing.Size(100, 22)
        Me.txtThuNhaThuoc.TabIndex = 1
        Me.txtThuNhaThuoc.Text = "99.999.999,99"
        Me.txtThuNhaThuoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTamThuNhaThuoc
        '
        Me.txtTamThuNhaThuoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTamThuNhaThuoc.Location = New System.Drawing.Point(675, 4)
        Me.txtTamThuNhaThuoc.Name = "txtTamThuNhaThuoc"
        Me.txtTamThuNhaThuoc.ReadOnly = True
        Me.txtTamThuNhaThuoc.Size = New System.Drawing.Size(100, 22)
        Me.txtTamThuNhaThuoc.TabIndex = 11
        Me.txtTamThuNhaThuoc.Text = "99.999.999,99"
        Me.txtTamThuNhaThuoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnSoTien
        '
        Me.fpnSoTien.AutoSize = True
        Me.fpnSoTien.Controls.Add(Me.txtNopQuy)
        Me.fpnSoTien.Controls.Add(Me.btnNopQuyOptions)
        Me.fpnSoTien.Controls.Add(Me.lblNopQuy)
        Me.fpnSoTien.Controls.Add(Me.txtChiNhaThuoc)
        Me.fpnSoTien.Controls.Add(Me.lblChiNhaThuoc)
        Me.fpnSoTien.Controls.Add(Me.txtThuBanHang)
        Me.fpnSoTien.Controls.Add(Me.lblThuBanHang)
        Me.fpnSoTien.Controls.Add(Me.txtChiKhac)
        Me.fpnSoTien.Controls.Add(Me.lblChiKhac)
        Me.fpnSoTien.Controls.Add(Me.txtThuKhac)
        Me.fpnSoTien.Controls.Add(Me.lblTongThu)
        Me.fpnSoTien.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnSoTien.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSoTien.Location = New System.Drawing.Point(0, 613)
        Me.fpnSoTien.Name = "fpnSoTien"
        Me.fpnSoTien.Padding = New System.Windows.Forms.Padding(0, 1, 3, 0)
        Me.fpnSoTien.Size = New System.Drawing.Size(980, 30)
        Me.fpnSoTien.TabIndex = 3
        '
        'txtNopQuy
        '
        Me.txtNopQuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNopQuy.Location = New System.Drawing.Point(874, 4)
        Me.txtNopQuy.Name = "txtNopQuy"
        Me.txtNopQuy.ReadOnly = True
        Me.txtNopQuy.Size = New System.Drawing.Size(100, 22)
        Me.txtNopQuy.TabIndex = 9
        Me.txtNopQuy.Text = "99.999.999,99"
        Me.txtNopQuy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNopQuyOptions
        '
        Me.btnNopQuyOptions.DropDownMenu = Me.cmsNopQuy
        Me.btnNopQuyOptions.FlatAppearance.BorderSize = 0
        Me.btnNopQuyOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNopQuyOptions.Location = New System.Drawing.Point(855, 4)
        Me.btnNopQuyOptions.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnNopQuyOptions.Name = "btnNopQuyOptions"
        Me.btnNopQuyOptions.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Top
        Me.btnNopQuyOptions.Size = New System.Drawing.Size(16, 23)
        Me.btnNopQuyOptions.SplitButtonFill = True
        Me.btnNopQuyOptions.SplitImage = CType(resources.GetObject("btnNopQuyOptions.SplitImage"), System.Drawing.Image)
        Me.btnNopQuyOptions.TabIndex = 10
        Me.btnNopQuyOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cmsNopQuy
        '
        Me.cmsNopQuy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTienNopQuy, Me.mnuTienDoanhThu})
        Me.cmsNopQuy.Name = "cmsNopQuy"
        Me.cmsNopQuy.Size = New System.Drawing.Size(131, 48)
        '
        'mnuTienNopQuy
        '
        Me.mnuTienNopQuy.AccessibleDescription = "Nộp quỹ"
        Me.mnuTienNopQuy.AccessibleName = "1"
        Me.mnuTienNopQuy.Checked = True
        Me.mnuTienNopQuy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTienNopQuy.Name = "mnuTienNopQuy"
        Me.mnuTienNopQuy.Size = New System.Drawing.Size(130, 22)
        Me.mnuTienNopQuy.Text = "Nộp quỹ"
        '
        'mnuTienDoanhThu
        '
        Me.mnuTienDoanhThu.AccessibleDescription = "Doanh thu"
        Me.mnuTienDoanhThu.AccessibleName = "2"
        Me.mnuTienDoanhThu.Name = "mnuTienDoanhThu"
        Me.mnuTienDoanhThu.Size = New System.Drawing.Size(130, 22)
        Me.mnuTienDoanhThu.Text = "Doanh thu"
        '
        'txtChiNhaThuoc
        '
        Me.txtChiNhaThuoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChiNhaThuoc.Location = New System.Drawing.Point(675, 4)
        Me.txtChiNhaThuoc.Name = "txtChiNhaThuoc"
        Me.txtChiNhaThuoc.ReadOnly = True
        Me.txtChiNhaThuoc.Size = New System.Drawing.Size(100, 22)
        Me.txtChiNhaThuoc.TabIndex = 7
        Me.txtChiNhaThuoc.Text = "99.999.999,99"
        Me.txtChiNhaThuoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtThuBanHang
        '
        Me.txtThuBanHang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThuBanHang.Location = New System.Drawing.Point(485, 4)
        Me.txtThuBanHang.Name = "txtThuBanHang"
        Me.txtThuBanHang.ReadOnly = True
        Me.txtThuBanHang.Size = New System.Drawing.Size(100, 22)
        Me.txtThuBanHang.TabIndex = 7
        Me.txtThuBanHang.Text = "99.999.999,99"
        Me.txtThuBanHang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblThuBanHang
        '
        Me.lblThuBanHang.AutoSize = True
        Me.lblThuBanHang.Location = New System.Drawing.Point(403, 7)
        Me.lblThuBanHang.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblThuBanHang.Name = "lblThuBanHang"
        Me.lblThuBanHang.Size = New System.Drawing.Size(79, 16)
        Me.lblThuBanHang.TabIndex = 6
        Me.lblThuBanHang.Text = "Thu B.Hàng"
        '
        'txtChiKhac
        '
        Me.txtChiKhac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChiKhac.Location = New System.Drawing.Point(297, 4)
        Me.txtChiKhac.Name = "txtChiKhac"
        Me.txtChiKhac.ReadOnly = True
        Me.txtChiKhac.Size = New System.Drawing.Size(100, 22)
        Me.txtChiKhac.TabIndex = 5
        Me.txtChiKhac.Text = "99.999.999,99"
        Me.txtChiKhac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtThuKhac
        '
        Me.txtThuKhac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtThuKhac.Location = New System.Drawing.Point(129, 4)
        Me.txtThuKhac.Name = "txtThuKhac"
        Me.txtThuKhac.ReadOnly = True
        Me.txtThuKhac.Size = New System.Drawing.Size(100, 22)
        Me.txtThuKhac.TabIndex = 3
        Me.txtThuKhac.Text = "99.999.999,99"
        Me.txtThuKhac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.fpnTim)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(980, 30)
        Me.Panel1.TabIndex = 0
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(5, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(146, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "DANH SÁCH PHIẾU"
        '
        'fpnTim
        '
        Me.fpnTim.AutoSize = True
        Me.fpnTim.Controls.Add(Me.grsTimChiTiet)
        Me.fpnTim.Controls.Add(Me.Label19)
        Me.fpnTim.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnTim.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnTim.Location = New System.Drawing.Point(819, 0)
        Me.fpnTim.Name = "fpnTim"
        Me.fpnTim.Size = New System.Drawing.Size(161, 30)
        Me.fpnTim.TabIndex = 502
        Me.fpnTim.WrapContents = False
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.DataGridView = Me.dtgDsPhieu
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(40, 3)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.SetGridCurrentCell = False
        Me.grsTimChiTiet.Size = New System.Drawing.Size(118, 22)
        Me.grsTimChiTiet.TabIndex = 1
        Me.grsTimChiTiet.WatermarkText = "Tìm phiếu..."
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(3, 6)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Tì&m"
        '
        'Column1
        '
        Me.Column1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Column1.DataPropertyName = "chon"
        Me.Column1.HeaderText = "Chọn"
        Me.Column1.Name = "Column1"
        Me.Column1.ReadOnly = True
        Me.Column1.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.Column1.Width = 31
        '
        'DataGridViewCheckBoxColumn8
        '
        Me.DataGridViewCheckBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn8.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn8.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn8.Name = "DataGridViewCheckBoxColumn8"
        Me.DataGridViewCheckBoxColumn8.ReadOnly = True
        Me.DataGridViewCheckBoxColumn8.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn8.Width = 31
        '
        'DataGridViewCheckBoxColumn9
        '
        Me.DataGridViewCheckBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn9.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn9.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn9.Name = "DataGridViewCheckBoxColumn9"
        Me.DataGridViewCheckBoxColumn9.ReadOnly = True
        Me.DataGridViewCheckBoxColumn9.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn9.Width = 31
        '
        'DataGridViewCheckBoxColumn10
        '
        Me.DataGridViewCheckBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn10.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn10.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn10.Name = "DataGridViewCheckBoxColumn10"
        Me.DataGridViewCheckBoxColumn10.ReadOnly = True
        Me.DataGridViewCheckBoxColumn10.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn10.Width = 31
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
        'DataGridViewCheckBoxColumn7
        '
        Me.DataGridViewCheckBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn7.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn7.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn7.Name = "DataGridViewCheckBoxColumn7"
        Me.DataGridViewCheckBoxColumn7.ReadOnly = True
        Me.DataGridViewCheckBoxColumn7.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn7.Width = 31
        '
        'DataGridViewCheckBoxColumn5
        '
        Me.DataGridViewCheckBoxColumn5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn5.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn5.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn5.Name = "DataGridViewCheckBoxColumn5"
        Me.DataGridViewCheckBoxColumn5.ReadOnly = True
        Me.DataGridViewCheckBoxColumn5.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn5.Width = 31
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn2.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn2.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.ReadOnly = True
        Me.DataGridViewCheckBoxColumn2.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn2.Width = 31
        '
        'DataGridViewCheckBoxColumn4
        '
        Me.DataGridViewCheckBoxColumn4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn4.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn4.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn4.Name = "DataGridViewCheckBoxColumn4"
        Me.DataGridViewCheckBoxColumn4.ReadOnly = True
        Me.DataGridViewCheckBoxColumn4.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn4.Width = 31
        '
        'grgDsPhieu
        '
        Me.grgDsPhieu.DataGridView = Me.dtgDsPhieu
        Me.grgDsPhieu.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDsPhieu.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupHeaderContentColumns = "dtcThuNhaThuoc~sum, dtcThuKhac~sum, dtcChiKhac~sum, dtcThuBanHang~sum, dtcChiNhaThuo" & _
    "c~sum, dtcTamThuNhaThuoc~sum, dtcTienThuKTM~sum, dtcTienThuTM~sum"
        Me.grgDsPhieu.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupOn = "tennv"
        Me.grgDsPhieu.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grgDsPhieu.Sort = "ngay"
        '
        'MultiPanePage1
        '
        Me.MultiPanePage1.Name = "MultiPanePage1"
        Me.MultiPanePage1.Size = New System.Drawing.Size(200, 100)
        Me.MultiPanePage1.TabIndex = 0
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "stt"
        Me.DataGridViewTextBoxColumn1.FillWeight = 40.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "STT"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Số thứ tự của phiếu (Sắp xếp theo ngày)"
        Me.DataGridViewTextBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "makcb"
        DataGridViewCellStyle5.Format = "dd/MM/yyyy HH:mm:ss"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn2.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Mã KCB"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Mã KCB của bệnh nhân"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngay"
        Me.DataGridViewTextBoxColumn3.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày lập"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Ngày lập phiếu"
        Me.DataGridViewTextBoxColumn3.Width = 85
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn4.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Số phiếu"
        Me.DataGridViewTextBoxColumn4.Width = 85
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "sohoadon"
        Me.DataGridViewTextBoxColumn5.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Số H.Đơn"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Số hóa đơn"
        Me.DataGridViewTextBoxColumn5.Width = 85
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "tienthu"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn6.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Tiền thu"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Tiền thu"
        Me.DataGridViewTextBoxColumn6.Width = 85
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "tienchi"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn7.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Tiền chi"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Tiền chi"
        Me.DataGridViewTextBoxColumn7.Width = 85
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "tienung"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn8.FillWeight = 115.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Tiền ứng"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Tiền ứng"
        Me.DataGridViewTextBoxColumn8.Width = 115
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "tennv"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn9.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Nhân viên"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Nhân viên lập phiếu"
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "tenkk"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn10.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Khoa"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Khoa phát sinh phiếu"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "tenkk"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn11.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Khoa"
        Me.DataGridViewTextBoxColumn11.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Khoa phát sinh phiếu"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tienchinhathuoc"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn12.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Tiền chi nhà thuốc"
        Me.DataGridViewTextBoxColumn12.Visible = False
        Me.DataGridViewTextBoxColumn12.Width = 40
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "description"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn13.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Dạng điều trị"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 50
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Nhân viên lập phiếu"
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "tienchinhathuoc"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn14.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Tiền chi nhà thuốc"
        Me.DataGridViewTextBoxColumn14.Visible = False
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "tientamthu"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn15.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.ToolTipText = "Tiền tạm thu nhà thuốc"
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn15.Width = 40
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "tenhinhthuctt"
        Me.DataGridViewTextBoxColumn16.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn16.HeaderText = "Hình thức thanh toán"
        Me.DataGridViewTextBoxColumn16.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Nhân viên lập phiếu"
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "dtcExtend"
        Me.DataGridViewTextBoxColumn18.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.Visible = False
        Me.DataGridViewTextBoxColumn18.Width = 40
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "description"
        Me.DataGridViewTextBoxColumn19.HeaderText = "Dạng điều trị"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn20.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn20.Visible = False
        Me.DataGridViewTextBoxColumn20.Width = 40
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "tennv"
        Me.DataGridViewTextBoxColumn21.HeaderText = "Nhân viên"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn22.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn22.Visible = False
        Me.DataGridViewTextBoxColumn22.Width = 40
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "tennv"
        Me.DataGridViewTextBoxColumn23.HeaderText = "Nhân viên"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn24.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn24.Visible = False
        Me.DataGridViewTextBoxColumn24.Width = 40
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "description"
        Me.DataGridViewTextBoxColumn25.HeaderText = "Dạng điều trị"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn26.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn26.Visible = False
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn27.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn27.Visible = False
        Me.DataGridViewTextBoxColumn27.Width = 40
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "tenhinhthuctt"
        Me.DataGridViewTextBoxColumn28.HeaderText = "Hình thức thanh toán"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn29.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn29.Visible = False
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn30.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn30.Visible = False
        Me.DataGridViewTextBoxColumn30.Width = 40
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "tenhinhthuctt"
        Me.DataGridViewTextBoxColumn31.HeaderText = "Hình thức thanh toán"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        Me.DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn32.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        Me.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn32.Visible = False
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn17.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.Visible = False
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn33.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        Me.DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn33.Visible = False
        Me.DataGridViewTextBoxColumn33.Width = 40
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "tenhinhthuctt"
        Me.DataGridViewTextBoxColumn34.HeaderText = "Hình thức thanh toán"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        Me.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn35.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        Me.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn35.Visible = False
        '
        'dtcChon
        '
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 41.0!
        Me.dtcChon.HeaderText = "Chọn"
        Me.dtcChon.Name = "dtcChon"
        Me.dtcChon.ReadOnly = True
        Me.dtcChon.ToolTipText = "Chọn phiếu để thực thi tác vụ"
        Me.dtcChon.Width = 41
        '
        'dtcSoTT
        '
        Me.dtcSoTT.DataPropertyName = "stt"
        Me.dtcSoTT.FillWeight = 40.0!
        Me.dtcSoTT.HeaderText = "STT"
        Me.dtcSoTT.Name = "dtcSoTT"
        Me.dtcSoTT.ReadOnly = True
        Me.dtcSoTT.ToolTipText = "Số thứ tự của phiếu (Sắp xếp theo ngày)"
        Me.dtcSoTT.Width = 40
        '
        'dtcMaKCB
        '
        Me.dtcMaKCB.DataPropertyName = "makcb"
        Me.dtcMaKCB.HeaderText = "Mã KCB"
        Me.dtcMaKCB.Name = "dtcMaKCB"
        Me.dtcMaKCB.ReadOnly = True
        '
        'dtcKhachHang
        '
        Me.dtcKhachHang.DataPropertyName = "khachhang"
        Me.dtcKhachHang.FillWeight = 150.0!
        Me.dtcKhachHang.HeaderText = "Khách hàng"
        Me.dtcKhachHang.Name = "dtcKhachHang"
        Me.dtcKhachHang.ReadOnly = True
        Me.dtcKhachHang.ToolTipText = "Khác hàng"
        Me.dtcKhachHang.Width = 150
        '
        'dtcNgayLap
        '
        Me.dtcNgayLap.DataPropertyName = "ngay"
        Me.dtcNgayLap.FillWeight = 85.0!
        Me.dtcNgayLap.HeaderText = "Ngày lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = True
        Me.dtcNgayLap.ToolTipText = "Ngày lập phiếu"
        Me.dtcNgayLap.Width = 85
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
        'dtcSoHoaDon
        '
        Me.dtcSoHoaDon.DataPropertyName = "txtsohoadon"
        Me.dtcSoHoaDon.FillWeight = 85.0!
        Me.dtcSoHoaDon.HeaderText = "Số H.Đơn"
        Me.dtcSoHoaDon.Name = "dtcSoHoaDon"
        Me.dtcSoHoaDon.ReadOnly = True
        Me.dtcSoHoaDon.ToolTipText = "Số hóa đơn"
        Me.dtcSoHoaDon.Width = 85
        '
        'dtcThuNhaThuoc
        '
        Me.dtcThuNhaThuoc.DataPropertyName = "tienthunhathuoc"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcThuNhaThuoc.DefaultCellStyle = DataGridViewCellStyle16
        Me.dtcThuNhaThuoc.FillWeight = 115.0!
        Me.dtcThuNhaThuoc.HeaderText = "Thu nhà thuốc"
        Me.dtcThuNhaThuoc.Name = "dtcThuNhaThuoc"
        Me.dtcThuNhaThuoc.ReadOnly = True
        Me.dtcThuNhaThuoc.ToolTipText = "Tiền thu nhà thuốc"
        Me.dtcThuNhaThuoc.Width = 115
        '
        'dtcThuKhac
        '
        Me.dtcThuKhac.DataPropertyName = "tienthukhac"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcThuKhac.DefaultCellStyle = DataGridViewCellStyle17
        Me.dtcThuKhac.HeaderText = "Thu khác"
        Me.dtcThuKhac.Name = "dtcThuKhac"
        Me.dtcThuKhac.ReadOnly = True
        Me.dtcThuKhac.ToolTipText = "Tiền thu khác"
        '
        'dtcTienThuKTM
        '
        Me.dtcTienThuKTM.DataPropertyName = "thuktm"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienThuKTM.DefaultCellStyle = DataGridViewCellStyle18
        Me.dtcTienThuKTM.HeaderText = "Thu (KTM)"
        Me.dtcTienThuKTM.Name = "dtcTienThuKTM"
        Me.dtcTienThuKTM.ReadOnly = True
        Me.dtcTienThuKTM.ToolTipText = "Tiền thu không tiền mặt"
        '
        'dtcTienThuTM
        '
        Me.dtcTienThuTM.DataPropertyName = "thutm"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienThuTM.DefaultCellStyle = DataGridViewCellStyle19
        Me.dtcTienThuTM.HeaderText = "Thu (TM)"
        Me.dtcTienThuTM.Name = "dtcTienThuTM"
        Me.dtcTienThuTM.ReadOnly = True
        Me.dtcTienThuTM.ToolTipText = "Tiền thu tiền mặt"
        '
        'dtcChiKhac
        '
        Me.dtcChiKhac.DataPropertyName = "tienchikhac"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcChiKhac.DefaultCellStyle = DataGridViewCellStyle20
        Me.dtcChiKhac.HeaderText = "Chi khác"
        Me.dtcChiKhac.Name = "dtcChiKhac"
        Me.dtcChiKhac.ReadOnly = True
        Me.dtcChiKhac.ToolTipText = "Tiền chi khác"
        '
        'dtcThuBanHang
        '
        Me.dtcThuBanHang.DataPropertyName = "tienthubanhang"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcThuBanHang.DefaultCellStyle = DataGridViewCellStyle21
        Me.dtcThuBanHang.HeaderText = "Thu bán hàng"
        Me.dtcThuBanHang.Name = "dtcThuBanHang"
        Me.dtcThuBanHang.ReadOnly = True
        Me.dtcThuBanHang.ToolTipText = "Tiền thu bán hàng"
        '
        'dtcChiNhaThuoc
        '
        Me.dtcChiNhaThuoc.DataPropertyName = "tienchinhathuoc"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcChiNhaThuoc.DefaultCellStyle = DataGridViewCellStyle22
        Me.dtcChiNhaThuoc.HeaderText = "Chi nhà thuốc"
        Me.dtcChiNhaThuoc.Name = "dtcChiNhaThuoc"
        Me.dtcChiNhaThuoc.ReadOnly = True
        Me.dtcChiNhaThuoc.ToolTipText = "Tiền chi nhà thuốc"
        '
        'dtcTamThuNhaThuoc
        '
        Me.dtcTamThuNhaThuoc.DataPropertyName = "tientamthu"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTamThuNhaThuoc.DefaultCellStyle = DataGridViewCellStyle23
        Me.dtcTamThuNhaThuoc.HeaderText = "Tạm thu"
        Me.dtcTamThuNhaThuoc.Name = "dtcTamThuNhaThuoc"
        Me.dtcTamThuNhaThuoc.ReadOnly = True
        Me.dtcTamThuNhaThuoc.ToolTipText = "Tiền tạm thu nhà thuốc"
        '
        'dtcNguoiLap
        '
        Me.dtcNguoiLap.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcNguoiLap.DataPropertyName = "tennv"
        Me.dtcNguoiLap.FillWeight = 120.0!
        Me.dtcNguoiLap.HeaderText = "Nhân viên"
        Me.dtcNguoiLap.MinimumWidth = 100
        Me.dtcNguoiLap.Name = "dtcNguoiLap"
        Me.dtcNguoiLap.ReadOnly = True
        Me.dtcNguoiLap.ToolTipText = "Nhân viên lập phiếu"
        '
        'dtcLyDoThongKe
        '
        Me.dtcLyDoThongKe.DataPropertyName = "tenlydotckhac"
        Me.dtcLyDoThongKe.HeaderText = "Ly do TK"
        Me.dtcLyDoThongKe.Name = "dtcLyDoThongKe"
        Me.dtcLyDoThongKe.ReadOnly = True
        '
        'dtcGhiChu
        '
        Me.dtcGhiChu.DataPropertyName = "ghichu"
        Me.dtcGhiChu.HeaderText = "Ghi chú"
        Me.dtcGhiChu.Name = "dtcGhiChu"
        Me.dtcGhiChu.ReadOnly = True
        '
        'frmTongHopThuChiKhac
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1384, 682)
        Me.Controls.Add(Me.spContent)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTongHopThuChiKhac"
        Me.Text = "Tổng hợp thu chi khác"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlTimPhieu.ResumeLayout(False)
        Me.fpnLoaiPhieu.ResumeLayout(False)
        Me.fpnButons.ResumeLayout(False)
        CType(Me.btnInPhieu.ExPanel, System.Windows.Forms.Control).ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        CType(Me.btnInPhieu, System.Windows.Forms.Control).ResumeLayout(False)
        Me.spContent.Panel1.ResumeLayout(False)
        Me.spContent.Panel2.ResumeLayout(False)
        Me.spContent.Panel2.PerformLayout()
        CType(Me.spContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spContent.ResumeLayout(False)
        CType(Me.mtvView, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.mtpTongHopTC, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.mtpTongHopTC, System.Windows.Forms.Control).PerformLayout()
        CType(Me.stpDieuKien, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.mtsQuyen, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.mtsLyDoTK, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.mtsNhanVien, System.Windows.Forms.Control).ResumeLayout(False)
        Me.fpnLine.ResumeLayout(False)
        Me.fpnTuNgayDenNgay.ResumeLayout(False)
        Me.fpnTuNgayDenNgay.PerformLayout()
        Me.fpnNgoaiGio.ResumeLayout(False)
        Me.fpnHinhThucTT.ResumeLayout(False)
        Me.fpnKhoaCa.ResumeLayout(False)
        Me.fpnMore.ResumeLayout(False)
        Me.fpnMore.PerformLayout()
        CType(Me.mtpDanhSachKhoaCa, System.Windows.Forms.Control).ResumeLayout(False)
        CType(Me.mtpDanhSachKhoaCa, System.Windows.Forms.Control).PerformLayout()
        CType(Me.dtgDsCaDaKhoa, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fpnLineKh.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.pnlChonView.ResumeLayout(False)
        Me.pnlChonView.PerformLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsGopNhom.ResumeLayout(False)
        Me.fpnSoTienEx.ResumeLayout(False)
        Me.fpnSoTienEx.PerformLayout()
        Me.fpnSoTien.ResumeLayout(False)
        Me.fpnSoTien.PerformLayout()
        Me.cmsNopQuy.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fpnTim.ResumeLayout(False)
        Me.fpnTim.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
