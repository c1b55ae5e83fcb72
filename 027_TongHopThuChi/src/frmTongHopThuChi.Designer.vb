Partial Class frmTongHopThuChi
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTongHopThuChi))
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
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New LrSystemCore.SplitButton()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.btnExcel = New LrSystemCore.SplitButton()
        Me.btnKhoaCa = New LrSystemCore.SplitButton()
        Me.btnRefresh = New LrSystemCore.ExPanelSplitButton()
        Me.chkTuDongNapLai = New System.Windows.Forms.CheckBox()
        Me.lblSoLuongPhieu = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.fpnExButton = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnKhoaSo = New System.Windows.Forms.Button()
        Me.fpnLoaiPhieu = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblLoaiPhieu = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblNopQuy = New System.Windows.Forms.Label()
        Me.lblTongChi = New System.Windows.Forms.Label()
        Me.lblTongThu = New System.Windows.Forms.Label()
        Me.lblTongUng = New System.Windows.Forms.Label()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.lblNgoaiGio = New System.Windows.Forms.Label()
        Me.lblDangThuChi = New System.Windows.Forms.Label()
        Me.lblDangDieuTri = New System.Windows.Forms.Label()
        Me.lblHinhThucTT = New System.Windows.Forms.Label()
        Me.lblKhoaCa = New System.Windows.Forms.Label()
        Me.lblKhoa = New System.Windows.Forms.Label()
        Me.lblPhong = New System.Windows.Forms.Label()
        Me.lblThanhToan = New System.Windows.Forms.Label()
        Me.lblMore = New System.Windows.Forms.LinkLabel()
        Me.lblTuNgayKh = New System.Windows.Forms.Label()
        Me.lblDenNgayKh = New System.Windows.Forms.Label()
        Me.lblNhanVienKh = New System.Windows.Forms.Label()
        Me.lblMayThucHien = New System.Windows.Forms.Label()
        Me.chkAnPhieu0Dong = New System.Windows.Forms.CheckBox()
        Me.chkThuSangTamThuLaThu = New System.Windows.Forms.CheckBox()
        Me.spContent = New System.Windows.Forms.SplitContainer()
        Me.mtvView = New LrSystemCore.MultiView()
        Me.mtpTongHopTC = New LrSystemCore.MultiPanePage()
        Me.stpDieuKien = New LrSystemCore.SplitTableLayoutPanel()
        Me.fpnLine = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnTuNgayDenNgay = New System.Windows.Forms.FlowLayoutPanel()
        Me.uctTuNgay = New LrSystemCore.uc_NgayGio()
        Me.uctDenNgay = New LrSystemCore.uc_NgayGio()
        Me.fpnNgoaiGio = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnDoiTuong = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDoiTuong = New System.Windows.Forms.Label()
        Me.fpnDangThuChi = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnDangDieuTri = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnHinhThucTT = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnKhoaCa = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnKhoa = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnPhong = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnThanhToan = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnMayThucHien = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnOptions = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnMore = New System.Windows.Forms.FlowLayoutPanel()
        Me.mtpDanhSachKhoaCa = New LrSystemCore.MultiPanePage()
        Me.dtgDsCaDaKhoa = New System.Windows.Forms.DataGridView()
        Me.dtcKySo = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.fpnLineKh = New System.Windows.Forms.FlowLayoutPanel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.uctTuNgayKh = New LrSystemCore.uc_NgayGio()
        Me.uctDenNgayKh = New LrSystemCore.uc_NgayGio()
        Me.fpnLine1Kh = New System.Windows.Forms.FlowLayoutPanel()
        Me.pnlChonView = New System.Windows.Forms.Panel()
        Me.rbbDanhSachKhoaCa = New System.Windows.Forms.RadioButton()
        Me.rbbTongHopTC = New System.Windows.Forms.RadioButton()
        Me.dtgDsPhieu = New System.Windows.Forms.DataGridView()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmsDsPhieu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuGopNhom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuKhongNhom = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomNhanVien = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomKhoa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomNgayLap = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNhomNgayLapNhanVien = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuResetThietLapCot = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpnSoTien = New System.Windows.Forms.FlowLayoutPanel()
        Me.txtNopQuy = New System.Windows.Forms.TextBox()
        Me.btnNopQuyOptions = New LrSystemCore.SplitButton()
        Me.cmsNopQuy = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTienNopQuy = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTienDoanhThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNopQuyTM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNopQuyKTM = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtTongChi = New System.Windows.Forms.TextBox()
        Me.txtTongThu = New System.Windows.Forms.TextBox()
        Me.btnTienThuOptions = New LrSystemCore.SplitButton()
        Me.cmsTienThu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTienThu = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTienHoaDon = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTienThuUng = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTienThuTM = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTienThuKTM = New System.Windows.Forms.ToolStripMenuItem()
        Me.txtTongUng = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblDanhSachPhieu = New System.Windows.Forms.Label()
        Me.fpnTim = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.DataGridViewCheckBoxColumn1 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewCheckBoxColumn2 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.grgDsPhieu = New LrSystemCore.GridGrouper(Me.components)
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.btnChotTonQuy = New System.Windows.Forms.Button()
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
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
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
        Me.mtsQuyen = New LrSystemCore.MultiSelect()
        Me.mtsLyDoTK = New LrSystemCore.MultiSelect()
        Me.mtsNhanVien = New LrSystemCore.MultiSelect()
        Me.mtsNgoaiGio = New LrSystemCore.MultiSelect()
        Me.mtsDoiTuong = New LrSystemCore.MultiSelect()
        Me.mtsDangThuChi = New LrSystemCore.MultiSelect()
        Me.mtsDangDieuTri = New LrSystemCore.MultiSelect()
        Me.mtsHinhThucTT = New LrSystemCore.MultiSelect()
        Me.mtsKhoaCa = New LrSystemCore.MultiSelect()
        Me.mtsKhoa = New LrSystemCore.MultiSelect()
        Me.mtsPhong = New LrSystemCore.MultiSelect()
        Me.mtsThanhToan = New LrSystemCore.MultiSelect()
        Me.mtsMayThucHien = New LrSystemCore.MultiSelect()
        Me.dtcNhanVienKh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcCaDaKhoa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mtsNhanVienKh = New LrSystemCore.MultiSelect()
        Me.dtcSoTT = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaKCB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcHoTen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgaySinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcQuyen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoHoaDon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienThu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienThuUng = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienThuKTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienThuTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienHoaDon = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienChi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienChiTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienChiKTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienUng = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienUngKTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienUngTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTienNopQuy = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNopQuyTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNopQuyKTM = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNguoiLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcPhong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mtsLoaiPhieu = New LrSystemCore.MultiSelect()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlFooter.SuspendLayout
        Me.fpnButons.SuspendLayout
        CType(Me.btnInPhieu.ExPanel,System.Windows.Forms.Control).SuspendLayout
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout
        Me.btnInPhieu.PanelFooter.SuspendLayout
        Me.btnInPhieu.PanelOptions.SuspendLayout
        CType(Me.btnInPhieu,System.Windows.Forms.Control).SuspendLayout
        CType(Me.btnRefresh.ExPanel,System.Windows.Forms.Control).SuspendLayout
        CType(Me.btnRefresh,System.Windows.Forms.Control).SuspendLayout
        Me.fpnExButton.SuspendLayout
        Me.fpnLoaiPhieu.SuspendLayout
        CType(Me.spContent,System.ComponentModel.ISupportInitialize).BeginInit
        Me.spContent.Panel1.SuspendLayout
        Me.spContent.Panel2.SuspendLayout
        Me.spContent.SuspendLayout
        CType(Me.mtvView,System.Windows.Forms.Control).SuspendLayout
        CType(Me.mtpTongHopTC,System.Windows.Forms.Control).SuspendLayout
        CType(Me.stpDieuKien,System.Windows.Forms.Control).SuspendLayout
        Me.fpnLine.SuspendLayout
        Me.fpnTuNgayDenNgay.SuspendLayout
        Me.fpnNgoaiGio.SuspendLayout
        Me.fpnDoiTuong.SuspendLayout
        Me.fpnDangThuChi.SuspendLayout
        Me.fpnDangDieuTri.SuspendLayout
        Me.fpnHinhThucTT.SuspendLayout
        Me.fpnKhoaCa.SuspendLayout
        Me.fpnKhoa.SuspendLayout
        Me.fpnPhong.SuspendLayout
        Me.fpnThanhToan.SuspendLayout
        Me.fpnMayThucHien.SuspendLayout
        Me.fpnOptions.SuspendLayout
        Me.fpnMore.SuspendLayout
        CType(Me.mtpDanhSachKhoaCa,System.Windows.Forms.Control).SuspendLayout
        CType(Me.dtgDsCaDaKhoa,System.ComponentModel.ISupportInitialize).BeginInit
        Me.fpnLineKh.SuspendLayout
        Me.FlowLayoutPanel2.SuspendLayout
        Me.fpnLine1Kh.SuspendLayout
        Me.pnlChonView.SuspendLayout
        CType(Me.dtgDsPhieu,System.ComponentModel.ISupportInitialize).BeginInit
        Me.cmsDsPhieu.SuspendLayout
        Me.fpnSoTien.SuspendLayout
        Me.cmsNopQuy.SuspendLayout
        Me.cmsTienThu.SuspendLayout
        Me.Panel1.SuspendLayout
        Me.fpnTim.SuspendLayout
        CType(Me.mtsQuyen,System.Windows.Forms.Control).SuspendLayout
        CType(Me.mtsLyDoTK,System.Windows.Forms.Control).SuspendLayout
        CType(Me.mtsNhanVien,System.Windows.Forms.Control).SuspendLayout
        Me.SuspendLayout
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Controls.Add(Me.lblSoLuongPhieu)
        Me.pnlFooter.Controls.Add(Me.Label1)
        Me.pnlFooter.Controls.Add(Me.fpnExButton)
        Me.pnlFooter.Controls.Add(Me.fpnLoaiPhieu)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 646)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 1
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = true
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInPhieu)
        Me.fpnButons.Controls.Add(Me.btnExcel)
        Me.fpnButons.Controls.Add(Me.btnKhoaCa)
        Me.fpnButons.Controls.Add(Me.btnRefresh)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(721, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(543, 36)
        Me.fpnButons.TabIndex = 1
        Me.fpnButons.WrapContents = false
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(435, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.SplitButtonVisible = false
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"),System.Drawing.Image)
        Me.btnThoat.TabIndex = 4
        Me.btnThoat.Text = "Thoát (&Esc)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = true
        '
        'btnInPhieu
        '
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = true
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieu.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieu.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInPhieu.CheckInLuon.TabIndex = 0
        Me.btnInPhieu.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieu.CheckInLuon.UseVisualStyleBackColor = true
        '
        'btnInPhieu.CheckMacDinh
        '
        Me.btnInPhieu.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckMacDinh.AutoSize = true
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = true
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        '
        '
        '
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(889, 399)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 0
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'FpnCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = true
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInPhieu.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieu.FlowPanelCheck.WrapContents = false
        '
        'FpnSettings
        '
        Me.btnInPhieu.FlowPanelSettings.AutoSize = true
        Me.btnInPhieu.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieu.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieu.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = false
        Me.btnInPhieu.Image = My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "InTongHopThuChi"
        Me.btnInPhieu.KeyMIni = ""
        '
        'btnInPhieu.LinkLeGiay
        '
        Me.btnInPhieu.LinkLeGiay.AutoSize = true
        Me.btnInPhieu.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieu.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieu.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInPhieu.LinkLeGiay.TabIndex = 0
        Me.btnInPhieu.LinkLeGiay.TabStop = true
        Me.btnInPhieu.LinkLeGiay.Text = "LG"
        '
        'btnInPhieu.LinkLichSu
        '
        Me.btnInPhieu.LinkLichSu.AutoSize = true
        Me.btnInPhieu.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInPhieu.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieu.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkLichSu.TabIndex = 0
        Me.btnInPhieu.LinkLichSu.TabStop = true
        Me.btnInPhieu.LinkLichSu.Text = "LS"
        '
        'btnInPhieu.LinkThietLap
        '
        Me.btnInPhieu.LinkThietLap.AutoSize = true
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = true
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
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.DropLeft
        Me.btnInPhieu.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieu.SplitImage = CType(resources.GetObject("btnInPhieu.SplitImage"),System.Drawing.Image)
        Me.btnInPhieu.TabIndex = 3
        Me.btnInPhieu.Text = " &In D.Sách"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhieu, "In danh sách (F9 hoặc Control + P)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"In danh sách phiếu.")
        Me.btnInPhieu.UseVisualStyleBackColor = true
        '
        'btnExcel
        '
        Me.btnExcel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnExcel.Image = My.Resources.Resources.Excel
        Me.btnExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnExcel.Location = New System.Drawing.Point(219, 3)
        Me.btnExcel.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnExcel.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnExcel.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(105, 30)
        Me.btnExcel.SplitButtonVisible = false
        Me.btnExcel.SplitImage = CType(resources.GetObject("btnExcel.SplitImage"),System.Drawing.Image)
        Me.btnExcel.TabIndex = 2
        Me.btnExcel.Text = "E&xcel (F10)"
        Me.btnExcel.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnExcel, "Xuất Exel (F10)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Xuất dữ liệu ra Excel.")
        Me.btnExcel.UseVisualStyleBackColor = true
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
        Me.btnKhoaCa.SplitButtonVisible = false
        Me.btnKhoaCa.SplitImage = CType(resources.GetObject("btnKhoaCa.SplitImage"),System.Drawing.Image)
        Me.btnKhoaCa.TabIndex = 1
        Me.btnKhoaCa.Text = "&Khóa ca"
        Me.btnKhoaCa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnKhoaCa, "Khóa ca (theo phiếu)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Khóa ca (theo phiếu) cho danh sách các phiếu đang đư"& _ 
                "ợc chọn trên danh sách")
        Me.btnKhoaCa.UseVisualStyleBackColor = true
        '
        'btnRefresh
        '
        '
        '
        '
        Me.btnRefresh.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnRefresh.ExPanel.Controls.Add(Me.chkTuDongNapLai)
        Me.btnRefresh.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnRefresh.ExPanel.Location = New System.Drawing.Point(724, 501)
        Me.btnRefresh.ExPanel.Name = "ExPanel"
        Me.btnRefresh.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnRefresh.ExPanel.Size = New System.Drawing.Size(395, 148)
        Me.btnRefresh.ExPanel.TabIndex = 0
        Me.btnRefresh.ExPanelSize = New System.Drawing.Size(395, 148)
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefresh.Location = New System.Drawing.Point(3, 3)
        Me.btnRefresh.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnRefresh.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.btnRefresh.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer), CType(CType(192,Byte),Integer))
        Me.btnRefresh.ShowPopupDirection = LrSystemCore.ShowPopupDirections.DropLeft
        Me.btnRefresh.Size = New System.Drawing.Size(105, 30)
        Me.btnRefresh.SplitImage = CType(resources.GetObject("btnRefresh.SplitImage"),System.Drawing.Image)
        Me.btnRefresh.TabIndex = 0
        Me.btnRefresh.Text = "&Nạp lại"
        Me.btnRefresh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnRefresh, "Nạp lại (F5)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Nạp lại dữ liệu trên cửa sổ.")
        Me.btnRefresh.UseVisualStyleBackColor = true
        '
        'chkTuDongNapLai
        '
        Me.chkTuDongNapLai.AutoSize = true
        Me.chkTuDongNapLai.Checked = true
        Me.chkTuDongNapLai.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTuDongNapLai.Location = New System.Drawing.Point(7, 7)
        Me.chkTuDongNapLai.Name = "chkTuDongNapLai"
        Me.chkTuDongNapLai.Size = New System.Drawing.Size(271, 20)
        Me.chkTuDongNapLai.TabIndex = 0
        Me.chkTuDongNapLai.Text = "Tự động nạp lại dữ liệu khi chọn điều kiện"
        Me.chkTuDongNapLai.UseVisualStyleBackColor = true
        '
        'lblSoLuongPhieu
        '
        Me.lblSoLuongPhieu.AutoSize = true
        Me.lblSoLuongPhieu.Location = New System.Drawing.Point(427, 9)
        Me.lblSoLuongPhieu.Name = "lblSoLuongPhieu"
        Me.lblSoLuongPhieu.Size = New System.Drawing.Size(15, 16)
        Me.lblSoLuongPhieu.TabIndex = 501
        Me.lblSoLuongPhieu.Text = "0"
        '
        'Label1
        '
        Me.Label1.AutoSize = true
        Me.Label1.Location = New System.Drawing.Point(333, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(97, 16)
        Me.Label1.TabIndex = 501
        Me.Label1.Text = "Tổng số phiếu:"
        '
        'fpnExButton
        '
        Me.fpnExButton.Controls.Add(Me.Label2)
        Me.fpnExButton.Controls.Add(Me.btnKhoaSo)
        Me.fpnExButton.Controls.Add(Me.btnChotTonQuy)
        Me.fpnExButton.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnExButton.Location = New System.Drawing.Point(267, 0)
        Me.fpnExButton.Name = "fpnExButton"
        Me.fpnExButton.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnExButton.Size = New System.Drawing.Size(63, 36)
        Me.fpnExButton.TabIndex = 499
        Me.fpnExButton.WrapContents = false
        '
        'btnKhoaSo
        '
        Me.btnKhoaSo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKhoaSo.FlatAppearance.BorderSize = 0
        Me.btnKhoaSo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKhoaSo.Image = My.Resources.Resources.KhoaSo
        Me.btnKhoaSo.Location = New System.Drawing.Point(10, 5)
        Me.btnKhoaSo.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnKhoaSo.Name = "btnKhoaSo"
        Me.btnKhoaSo.Size = New System.Drawing.Size(25, 25)
        Me.btnKhoaSo.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnKhoaSo, "Khóa ca thu chi (Theo điều kiện)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Giữ phím Shift và bấm vào đây để mở thiết lập kh"& _ 
                "óa sổ thu chi")
        Me.btnKhoaSo.UseVisualStyleBackColor = true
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
        Me.fpnLoaiPhieu.TabIndex = 500
        Me.fpnLoaiPhieu.WrapContents = false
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
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'lblNopQuy
        '
        Me.lblNopQuy.AutoSize = true
        Me.lblNopQuy.Location = New System.Drawing.Point(676, 7)
        Me.lblNopQuy.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblNopQuy.Name = "lblNopQuy"
        Me.lblNopQuy.Size = New System.Drawing.Size(59, 16)
        Me.lblNopQuy.TabIndex = 0
        Me.lblNopQuy.Text = "Nộp quỹ"
        Me.ToolTip.SetToolTip(Me.lblNopQuy, "Tổng tiền nộp quỹ")
        '
        'lblTongChi
        '
        Me.lblTongChi.AutoSize = true
        Me.lblTongChi.Location = New System.Drawing.Point(507, 7)
        Me.lblTongChi.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblTongChi.Name = "lblTongChi"
        Me.lblTongChi.Size = New System.Drawing.Size(60, 16)
        Me.lblTongChi.TabIndex = 0
        Me.lblTongChi.Text = "Tổng chi"
        Me.ToolTip.SetToolTip(Me.lblTongChi, "Tổng tiền chi")
        '
        'lblTongThu
        '
        Me.lblTongThu.AutoSize = true
        Me.lblTongThu.Location = New System.Drawing.Point(322, 7)
        Me.lblTongThu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblTongThu.Name = "lblTongThu"
        Me.lblTongThu.Size = New System.Drawing.Size(60, 16)
        Me.lblTongThu.TabIndex = 0
        Me.lblTongThu.Text = "Tổng thu"
        Me.ToolTip.SetToolTip(Me.lblTongThu, "Tổng tiền thu")
        '
        'lblTongUng
        '
        Me.lblTongUng.AutoSize = true
        Me.lblTongUng.Location = New System.Drawing.Point(148, 7)
        Me.lblTongUng.Margin = New System.Windows.Forms.Padding(3, 6, 0, 6)
        Me.lblTongUng.Name = "lblTongUng"
        Me.lblTongUng.Size = New System.Drawing.Size(65, 16)
        Me.lblTongUng.TabIndex = 0
        Me.lblTongUng.Text = "Tổng ứng"
        Me.ToolTip.SetToolTip(Me.lblTongUng, "Tổng tiền tạm thu")
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = true
        Me.lblTuNgay.Location = New System.Drawing.Point(3, 5)
        Me.lblTuNgay.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(57, 16)
        Me.lblTuNgay.TabIndex = 0
        Me.lblTuNgay.Text = "&Từ ngày"
        Me.ToolTip.SetToolTip(Me.lblTuNgay, "Ngày lập phiếu từ")
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = true
        Me.lblDenNgay.Location = New System.Drawing.Point(196, 5)
        Me.lblDenNgay.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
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
        'lblDangThuChi
        '
        Me.lblDangThuChi.Location = New System.Drawing.Point(3, 6)
        Me.lblDangThuChi.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblDangThuChi.Name = "lblDangThuChi"
        Me.lblDangThuChi.Size = New System.Drawing.Size(83, 18)
        Me.lblDangThuChi.TabIndex = 0
        Me.lblDangThuChi.Text = "&Dạng thu chi"
        Me.ToolTip.SetToolTip(Me.lblDangThuChi, "Dạng thu chi trên phiếu")
        '
        'lblDangDieuTri
        '
        Me.lblDangDieuTri.Location = New System.Drawing.Point(3, 6)
        Me.lblDangDieuTri.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblDangDieuTri.Name = "lblDangDieuTri"
        Me.lblDangDieuTri.Size = New System.Drawing.Size(83, 18)
        Me.lblDangDieuTri.TabIndex = 0
        Me.lblDangDieuTri.Text = "&Dạng điều trị"
        Me.ToolTip.SetToolTip(Me.lblDangDieuTri, "Dạng điều trị của bệnh nhân")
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
        'lblKhoa
        '
        Me.lblKhoa.Location = New System.Drawing.Point(3, 6)
        Me.lblKhoa.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblKhoa.Name = "lblKhoa"
        Me.lblKhoa.Size = New System.Drawing.Size(83, 18)
        Me.lblKhoa.TabIndex = 0
        Me.lblKhoa.Text = "Khoa"
        Me.ToolTip.SetToolTip(Me.lblKhoa, "Khoa lập phiếu")
        '
        'lblPhong
        '
        Me.lblPhong.Location = New System.Drawing.Point(3, 6)
        Me.lblPhong.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblPhong.Name = "lblPhong"
        Me.lblPhong.Size = New System.Drawing.Size(83, 18)
        Me.lblPhong.TabIndex = 0
        Me.lblPhong.Text = "Phòng"
        Me.ToolTip.SetToolTip(Me.lblPhong, "Phòng lập phiếu")
        '
        'lblThanhToan
        '
        Me.lblThanhToan.Location = New System.Drawing.Point(3, 6)
        Me.lblThanhToan.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblThanhToan.Name = "lblThanhToan"
        Me.lblThanhToan.Size = New System.Drawing.Size(83, 18)
        Me.lblThanhToan.TabIndex = 0
        Me.lblThanhToan.Text = "Thanh toán"
        Me.ToolTip.SetToolTip(Me.lblThanhToan, "Trạng thái đã thanh toán của bệnh nhân")
        '
        'lblMore
        '
        Me.lblMore.AutoSize = true
        Me.lblMore.Location = New System.Drawing.Point(3, 3)
        Me.lblMore.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.lblMore.Name = "lblMore"
        Me.lblMore.Size = New System.Drawing.Size(68, 16)
        Me.lblMore.TabIndex = 0
        Me.lblMore.TabStop = true
        Me.lblMore.Text = "Nhiều hơn"
        Me.ToolTip.SetToolTip(Me.lblMore, "Hiện tất cả điều kiện chọn")
        '
        'lblTuNgayKh
        '
        Me.lblTuNgayKh.AutoSize = true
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
        Me.lblDenNgayKh.AutoSize = true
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
        'lblMayThucHien
        '
        Me.lblMayThucHien.Location = New System.Drawing.Point(3, 6)
        Me.lblMayThucHien.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblMayThucHien.Name = "lblMayThucHien"
        Me.lblMayThucHien.Size = New System.Drawing.Size(83, 18)
        Me.lblMayThucHien.TabIndex = 0
        Me.lblMayThucHien.Text = "&Máy T.Hiện"
        Me.ToolTip.SetToolTip(Me.lblMayThucHien, "Máy thực hiện")
        '
        'chkAnPhieu0Dong
        '
        Me.chkAnPhieu0Dong.AutoSize = true
        Me.chkAnPhieu0Dong.Location = New System.Drawing.Point(10, 3)
        Me.chkAnPhieu0Dong.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.chkAnPhieu0Dong.Name = "chkAnPhieu0Dong"
        Me.chkAnPhieu0Dong.Size = New System.Drawing.Size(208, 20)
        Me.chkAnPhieu0Dong.TabIndex = 0
        Me.chkAnPhieu0Dong.Text = "Ẩn các phiếu có số tiền bằng 0"
        Me.ToolTip.SetToolTip(Me.chkAnPhieu0Dong, "Không lấy các phiếu có số tiền bằng 0 lên trên danh sách phiếu")
        Me.chkAnPhieu0Dong.UseVisualStyleBackColor = true
        '
        'chkThuSangTamThuLaThu
        '
        Me.chkThuSangTamThuLaThu.AutoSize = true
        Me.chkThuSangTamThuLaThu.Location = New System.Drawing.Point(10, 29)
        Me.chkThuSangTamThuLaThu.Margin = New System.Windows.Forms.Padding(10, 3, 3, 3)
        Me.chkThuSangTamThuLaThu.Name = "chkThuSangTamThuLaThu"
        Me.chkThuSangTamThuLaThu.Size = New System.Drawing.Size(288, 20)
        Me.chkThuSangTamThuLaThu.TabIndex = 1
        Me.chkThuSangTamThuLaThu.Text = "Phiếu chuyển từ thu sang tạm thu là phiếu thu"
        Me.ToolTip.SetToolTip(Me.chkThuSangTamThuLaThu, "Tính các phiếu chuyển từ thu sang tạm thu là phiếu thu")
        Me.chkThuSangTamThuLaThu.UseVisualStyleBackColor = true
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
        Me.spContent.Panel2.Controls.Add(Me.fpnSoTien)
        Me.spContent.Panel2.Controls.Add(Me.Panel1)
        Me.spContent.Size = New System.Drawing.Size(1264, 646)
        Me.spContent.SplitterDistance = 400
        Me.spContent.TabIndex = 0
        '
        'mtvView
        '
        Me.mtvView.BackColor = System.Drawing.Color.Transparent
        Me.mtvView.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mtvView.Controls.Add(Me.mtpTongHopTC)
        Me.mtvView.Controls.Add(Me.mtpDanhSachKhoaCa)
        Me.mtvView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtvView.Location = New System.Drawing.Point(0, 30)
        Me.mtvView.Name = "mtvView"
        Me.mtvView.SelectedPage = Me.mtpDanhSachKhoaCa
        Me.mtvView.Size = New System.Drawing.Size(400, 616)
        Me.mtvView.TabIndex = 4
        '
        'mtpTongHopTC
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
        Me.stpDieuKien.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100!))
        Me.stpDieuKien.Controls.Add(Me.mtsQuyen, 0, 0)
        Me.stpDieuKien.Controls.Add(Me.mtsLyDoTK, 0, 2)
        Me.stpDieuKien.Controls.Add(Me.mtsNhanVien, 0, 1)
        Me.stpDieuKien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.stpDieuKien.Location = New System.Drawing.Point(0, 402)
        Me.stpDieuKien.Name = "stpDieuKien"
        Me.stpDieuKien.RowCount = 3
        Me.stpDieuKien.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.stpDieuKien.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.stpDieuKien.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 33.33333!))
        Me.stpDieuKien.Size = New System.Drawing.Size(400, 214)
        Me.stpDieuKien.SplitterSize = 6
        Me.stpDieuKien.TabIndex = 2
        '
        'fpnLine
        '
        Me.fpnLine.AutoSize = true
        Me.fpnLine.Controls.Add(Me.fpnTuNgayDenNgay)
        Me.fpnLine.Controls.Add(Me.fpnNgoaiGio)
        Me.fpnLine.Controls.Add(Me.fpnDoiTuong)
        Me.fpnLine.Controls.Add(Me.fpnDangThuChi)
        Me.fpnLine.Controls.Add(Me.fpnDangDieuTri)
        Me.fpnLine.Controls.Add(Me.fpnHinhThucTT)
        Me.fpnLine.Controls.Add(Me.fpnKhoaCa)
        Me.fpnLine.Controls.Add(Me.fpnKhoa)
        Me.fpnLine.Controls.Add(Me.fpnPhong)
        Me.fpnLine.Controls.Add(Me.fpnThanhToan)
        Me.fpnLine.Controls.Add(Me.fpnMayThucHien)
        Me.fpnLine.Controls.Add(Me.fpnOptions)
        Me.fpnLine.Controls.Add(Me.fpnMore)
        Me.fpnLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnLine.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnLine.Location = New System.Drawing.Point(0, 0)
        Me.fpnLine.Name = "fpnLine"
        Me.fpnLine.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.fpnLine.Size = New System.Drawing.Size(400, 402)
        Me.fpnLine.TabIndex = 1
        Me.fpnLine.WrapContents = false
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
        Me.fpnTuNgayDenNgay.Size = New System.Drawing.Size(395, 26)
        Me.fpnTuNgayDenNgay.TabIndex = 0
        Me.fpnTuNgayDenNgay.WrapContents = false
        '
        'uctTuNgay
        '
        Me.uctTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.uctTuNgay.Location = New System.Drawing.Point(66, 2)
        Me.uctTuNgay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.uctTuNgay.Name = "uctTuNgay"
        Me.uctTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.uctTuNgay.TabIndex = 1
        Me.uctTuNgay.Value = New Date(0L)
        '
        'uctDenNgay
        '
        Me.uctDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.uctDenNgay.Location = New System.Drawing.Point(267, 2)
        Me.uctDenNgay.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.uctDenNgay.Name = "uctDenNgay"
        Me.uctDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.uctDenNgay.TabIndex = 3
        Me.uctDenNgay.Value = New Date(0L)
        '
        'fpnNgoaiGio
        '
        Me.fpnNgoaiGio.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnNgoaiGio.Controls.Add(Me.lblNgoaiGio)
        Me.fpnNgoaiGio.Controls.Add(Me.mtsNgoaiGio)
        Me.fpnNgoaiGio.Location = New System.Drawing.Point(0, 32)
        Me.fpnNgoaiGio.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnNgoaiGio.Name = "fpnNgoaiGio"
        Me.fpnNgoaiGio.Size = New System.Drawing.Size(395, 26)
        Me.fpnNgoaiGio.TabIndex = 1
        Me.fpnNgoaiGio.WrapContents = false
        '
        'fpnDoiTuong
        '
        Me.fpnDoiTuong.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnDoiTuong.Controls.Add(Me.lblDoiTuong)
        Me.fpnDoiTuong.Controls.Add(Me.mtsDoiTuong)
        Me.fpnDoiTuong.Location = New System.Drawing.Point(0, 61)
        Me.fpnDoiTuong.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnDoiTuong.Name = "fpnDoiTuong"
        Me.fpnDoiTuong.Size = New System.Drawing.Size(395, 26)
        Me.fpnDoiTuong.TabIndex = 2
        Me.fpnDoiTuong.WrapContents = false
        '
        'lblDoiTuong
        '
        Me.lblDoiTuong.Location = New System.Drawing.Point(3, 6)
        Me.lblDoiTuong.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblDoiTuong.Name = "lblDoiTuong"
        Me.lblDoiTuong.Size = New System.Drawing.Size(83, 16)
        Me.lblDoiTuong.TabIndex = 0
        Me.lblDoiTuong.Text = "Đối tượ&ng"
        '
        'fpnDangThuChi
        '
        Me.fpnDangThuChi.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnDangThuChi.Controls.Add(Me.lblDangThuChi)
        Me.fpnDangThuChi.Controls.Add(Me.mtsDangThuChi)
        Me.fpnDangThuChi.Location = New System.Drawing.Point(0, 90)
        Me.fpnDangThuChi.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnDangThuChi.Name = "fpnDangThuChi"
        Me.fpnDangThuChi.Size = New System.Drawing.Size(395, 26)
        Me.fpnDangThuChi.TabIndex = 3
        Me.fpnDangThuChi.WrapContents = false
        '
        'fpnDangDieuTri
        '
        Me.fpnDangDieuTri.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnDangDieuTri.Controls.Add(Me.lblDangDieuTri)
        Me.fpnDangDieuTri.Controls.Add(Me.mtsDangDieuTri)
        Me.fpnDangDieuTri.Location = New System.Drawing.Point(0, 119)
        Me.fpnDangDieuTri.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnDangDieuTri.Name = "fpnDangDieuTri"
        Me.fpnDangDieuTri.Size = New System.Drawing.Size(395, 26)
        Me.fpnDangDieuTri.TabIndex = 4
        Me.fpnDangDieuTri.Visible = false
        Me.fpnDangDieuTri.WrapContents = false
        '
        'fpnHinhThucTT
        '
        Me.fpnHinhThucTT.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnHinhThucTT.Controls.Add(Me.lblHinhThucTT)
        Me.fpnHinhThucTT.Controls.Add(Me.mtsHinhThucTT)
        Me.fpnHinhThucTT.Location = New System.Drawing.Point(0, 148)
        Me.fpnHinhThucTT.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnHinhThucTT.Name = "fpnHinhThucTT"
        Me.fpnHinhThucTT.Size = New System.Drawing.Size(395, 26)
        Me.fpnHinhThucTT.TabIndex = 5
        Me.fpnHinhThucTT.WrapContents = false
        '
        'fpnKhoaCa
        '
        Me.fpnKhoaCa.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnKhoaCa.Controls.Add(Me.lblKhoaCa)
        Me.fpnKhoaCa.Controls.Add(Me.mtsKhoaCa)
        Me.fpnKhoaCa.Location = New System.Drawing.Point(0, 177)
        Me.fpnKhoaCa.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnKhoaCa.Name = "fpnKhoaCa"
        Me.fpnKhoaCa.Size = New System.Drawing.Size(395, 26)
        Me.fpnKhoaCa.TabIndex = 6
        Me.fpnKhoaCa.WrapContents = false
        '
        'fpnKhoa
        '
        Me.fpnKhoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnKhoa.Controls.Add(Me.lblKhoa)
        Me.fpnKhoa.Controls.Add(Me.mtsKhoa)
        Me.fpnKhoa.Location = New System.Drawing.Point(0, 206)
        Me.fpnKhoa.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnKhoa.Name = "fpnKhoa"
        Me.fpnKhoa.Size = New System.Drawing.Size(395, 26)
        Me.fpnKhoa.TabIndex = 7
        Me.fpnKhoa.Visible = false
        Me.fpnKhoa.WrapContents = false
        '
        'fpnPhong
        '
        Me.fpnPhong.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnPhong.Controls.Add(Me.lblPhong)
        Me.fpnPhong.Controls.Add(Me.mtsPhong)
        Me.fpnPhong.Location = New System.Drawing.Point(0, 235)
        Me.fpnPhong.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnPhong.Name = "fpnPhong"
        Me.fpnPhong.Size = New System.Drawing.Size(395, 26)
        Me.fpnPhong.TabIndex = 8
        Me.fpnPhong.Visible = false
        Me.fpnPhong.WrapContents = false
        '
        'fpnThanhToan
        '
        Me.fpnThanhToan.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnThanhToan.Controls.Add(Me.lblThanhToan)
        Me.fpnThanhToan.Controls.Add(Me.mtsThanhToan)
        Me.fpnThanhToan.Location = New System.Drawing.Point(0, 264)
        Me.fpnThanhToan.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnThanhToan.Name = "fpnThanhToan"
        Me.fpnThanhToan.Size = New System.Drawing.Size(395, 26)
        Me.fpnThanhToan.TabIndex = 9
        Me.fpnThanhToan.Visible = false
        Me.fpnThanhToan.WrapContents = false
        '
        'fpnMayThucHien
        '
        Me.fpnMayThucHien.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnMayThucHien.Controls.Add(Me.lblMayThucHien)
        Me.fpnMayThucHien.Controls.Add(Me.mtsMayThucHien)
        Me.fpnMayThucHien.Location = New System.Drawing.Point(0, 293)
        Me.fpnMayThucHien.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnMayThucHien.Name = "fpnMayThucHien"
        Me.fpnMayThucHien.Size = New System.Drawing.Size(395, 26)
        Me.fpnMayThucHien.TabIndex = 10
        Me.fpnMayThucHien.Visible = false
        Me.fpnMayThucHien.WrapContents = false
        '
        'fpnOptions
        '
        Me.fpnOptions.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnOptions.AutoSize = true
        Me.fpnOptions.Controls.Add(Me.chkAnPhieu0Dong)
        Me.fpnOptions.Controls.Add(Me.chkThuSangTamThuLaThu)
        Me.fpnOptions.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnOptions.Location = New System.Drawing.Point(0, 322)
        Me.fpnOptions.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnOptions.Name = "fpnOptions"
        Me.fpnOptions.Size = New System.Drawing.Size(395, 52)
        Me.fpnOptions.TabIndex = 12
        Me.fpnOptions.WrapContents = false
        '
        'fpnMore
        '
        Me.fpnMore.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnMore.Controls.Add(Me.lblMore)
        Me.fpnMore.Location = New System.Drawing.Point(0, 377)
        Me.fpnMore.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnMore.Name = "fpnMore"
        Me.fpnMore.Size = New System.Drawing.Size(395, 22)
        Me.fpnMore.TabIndex = 11
        Me.fpnMore.WrapContents = false
        '
        'mtpDanhSachKhoaCa
        '
        Me.mtpDanhSachKhoaCa.Controls.Add(Me.dtgDsCaDaKhoa)
        Me.mtpDanhSachKhoaCa.Controls.Add(Me.fpnLineKh)
        Me.mtpDanhSachKhoaCa.Name = "mtpDanhSachKhoaCa"
        Me.mtpDanhSachKhoaCa.Size = New System.Drawing.Size(400, 616)
        Me.mtpDanhSachKhoaCa.TabIndex = 1
        '
        'dtgDsCaDaKhoa
        '
        Me.dtgDsCaDaKhoa.AllowUserToAddRows = false
        Me.dtgDsCaDaKhoa.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dtgDsCaDaKhoa.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsCaDaKhoa.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgDsCaDaKhoa.ColumnHeadersHeight = 28
        Me.dtgDsCaDaKhoa.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsCaDaKhoa.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcNhanVienKh, Me.dtcCaDaKhoa, Me.dtcKySo})
        Me.dtgDsCaDaKhoa.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsCaDaKhoa.EnableHeadersVisualStyles = false
        Me.dtgDsCaDaKhoa.Location = New System.Drawing.Point(0, 61)
        Me.dtgDsCaDaKhoa.Name = "dtgDsCaDaKhoa"
        Me.dtgDsCaDaKhoa.ReadOnly = true
        Me.dtgDsCaDaKhoa.RowHeadersVisible = false
        Me.dtgDsCaDaKhoa.RowHeadersWidth = 24
        Me.dtgDsCaDaKhoa.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsCaDaKhoa.Size = New System.Drawing.Size(400, 555)
        Me.dtgDsCaDaKhoa.TabIndex = 15
        '
        'dtcKySo
        '
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
        Me.dtcKySo.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtcKySo.FillWeight = 60!
        Me.dtcKySo.HeaderText = "Ký số"
        Me.dtcKySo.Name = "dtcKySo"
        Me.dtcKySo.ReadOnly = true
        Me.dtcKySo.ToolTipText = "Ký số cho khóa ca"
        Me.dtcKySo.Width = 60
        '
        'fpnLineKh
        '
        Me.fpnLineKh.AutoSize = true
        Me.fpnLineKh.Controls.Add(Me.FlowLayoutPanel2)
        Me.fpnLineKh.Controls.Add(Me.fpnLine1Kh)
        Me.fpnLineKh.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnLineKh.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnLineKh.Location = New System.Drawing.Point(0, 0)
        Me.fpnLineKh.Name = "fpnLineKh"
        Me.fpnLineKh.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.fpnLineKh.Size = New System.Drawing.Size(400, 61)
        Me.fpnLineKh.TabIndex = 4
        Me.fpnLineKh.WrapContents = false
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
        Me.FlowLayoutPanel2.WrapContents = false
        '
        'uctTuNgayKh
        '
        Me.uctTuNgayKh.BackColor = System.Drawing.SystemColors.Window
        Me.uctTuNgayKh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctTuNgayKh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.uctTuNgayKh.Location = New System.Drawing.Point(66, 2)
        Me.uctTuNgayKh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.uctTuNgayKh.Name = "uctTuNgayKh"
        Me.uctTuNgayKh.Size = New System.Drawing.Size(124, 22)
        Me.uctTuNgayKh.TabIndex = 1
        Me.uctTuNgayKh.Value = New Date(0L)
        '
        'uctDenNgayKh
        '
        Me.uctDenNgayKh.BackColor = System.Drawing.SystemColors.Window
        Me.uctDenNgayKh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctDenNgayKh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.uctDenNgayKh.Location = New System.Drawing.Point(267, 2)
        Me.uctDenNgayKh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.uctDenNgayKh.Name = "uctDenNgayKh"
        Me.uctDenNgayKh.Size = New System.Drawing.Size(124, 22)
        Me.uctDenNgayKh.TabIndex = 3
        Me.uctDenNgayKh.Value = New Date(0L)
        '
        'fpnLine1Kh
        '
        Me.fpnLine1Kh.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.fpnLine1Kh.Controls.Add(Me.lblNhanVienKh)
        Me.fpnLine1Kh.Controls.Add(Me.mtsNhanVienKh)
        Me.fpnLine1Kh.Location = New System.Drawing.Point(0, 32)
        Me.fpnLine1Kh.Margin = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.fpnLine1Kh.Name = "fpnLine1Kh"
        Me.fpnLine1Kh.Size = New System.Drawing.Size(395, 26)
        Me.fpnLine1Kh.TabIndex = 4
        Me.fpnLine1Kh.Visible = false
        Me.fpnLine1Kh.WrapContents = false
        '
        'pnlChonView
        '
        Me.pnlChonView.Controls.Add(Me.rbbDanhSachKhoaCa)
        Me.pnlChonView.Controls.Add(Me.rbbTongHopTC)
        Me.pnlChonView.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlChonView.Location = New System.Drawing.Point(0, 0)
        Me.pnlChonView.Name = "pnlChonView"
        Me.pnlChonView.Size = New System.Drawing.Size(400, 30)
        Me.pnlChonView.TabIndex = 3
        '
        'rbbDanhSachKhoaCa
        '
        Me.rbbDanhSachKhoaCa.AutoSize = true
        Me.rbbDanhSachKhoaCa.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.rbbDanhSachKhoaCa.Location = New System.Drawing.Point(151, 5)
        Me.rbbDanhSachKhoaCa.Name = "rbbDanhSachKhoaCa"
        Me.rbbDanhSachKhoaCa.Size = New System.Drawing.Size(137, 20)
        Me.rbbDanhSachKhoaCa.TabIndex = 0
        Me.rbbDanhSachKhoaCa.Text = "Xem ca đã khóa"
        Me.rbbDanhSachKhoaCa.UseVisualStyleBackColor = true
        '
        'rbbTongHopTC
        '
        Me.rbbTongHopTC.AutoSize = true
        Me.rbbTongHopTC.Checked = true
        Me.rbbTongHopTC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.rbbTongHopTC.Location = New System.Drawing.Point(5, 5)
        Me.rbbTongHopTC.Name = "rbbTongHopTC"
        Me.rbbTongHopTC.Size = New System.Drawing.Size(140, 20)
        Me.rbbTongHopTC.TabIndex = 0
        Me.rbbTongHopTC.TabStop = true
        Me.rbbTongHopTC.Text = "Tổng hợp thu chi"
        Me.rbbTongHopTC.UseVisualStyleBackColor = true
        '
        'dtgDsPhieu
        '
        Me.dtgDsPhieu.AllowUserToAddRows = false
        Me.dtgDsPhieu.AllowUserToOrderColumns = true
        Me.dtgDsPhieu.BackgroundColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtgDsPhieu.ColumnHeadersHeight = 28
        Me.dtgDsPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsPhieu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcSoTT, Me.dtcMaKCB, Me.dtcHoTen, Me.dtcNgaySinh, Me.dtcNgayLap, Me.dtcSoPhieu, Me.dtcQuyen, Me.dtcSoHoaDon, Me.dtcTienThu, Me.dtcTienThuUng, Me.dtcTienThuKTM, Me.dtcTienThuTM, Me.dtcTienHoaDon, Me.dtcTienChi, Me.dtcTienChiTM, Me.dtcTienChiKTM, Me.dtcTienUng, Me.dtcTienUngKTM, Me.dtcTienUngTM, Me.dtcTienNopQuy, Me.dtcNopQuyTM, Me.dtcNopQuyKTM, Me.dtcNguoiLap, Me.dtcKhoa, Me.dtcPhong})
        Me.dtgDsPhieu.ContextMenuStrip = Me.cmsDsPhieu
        Me.dtgDsPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsPhieu.EnableHeadersVisualStyles = false
        Me.dtgDsPhieu.Location = New System.Drawing.Point(0, 30)
        Me.dtgDsPhieu.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgDsPhieu.Name = "dtgDsPhieu"
        Me.dtgDsPhieu.ReadOnly = true
        Me.dtgDsPhieu.RowHeadersWidth = 24
        Me.dtgDsPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsPhieu.Size = New System.Drawing.Size(860, 586)
        Me.dtgDsPhieu.TabIndex = 1
        '
        'dtcChon
        '
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 41!
        Me.dtcChon.HeaderText = "Chọn"
        Me.dtcChon.Name = "dtcChon"
        Me.dtcChon.ReadOnly = true
        Me.dtcChon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcChon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcChon.ToolTipText = "Chọn phiếu"
        Me.dtcChon.Width = 41
        '
        'cmsDsPhieu
        '
        Me.cmsDsPhieu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuGopNhom, Me.ToolStripSeparator1, Me.mnuResetThietLapCot})
        Me.cmsDsPhieu.Name = "cmsGopNhom"
        Me.cmsDsPhieu.Size = New System.Drawing.Size(214, 54)
        '
        'mnuGopNhom
        '
        Me.mnuGopNhom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhongNhom, Me.mnuNhomNhanVien, Me.mnuNhomKhoa, Me.mnuNhomNgayLap, Me.mnuNhomNgayLapNhanVien})
        Me.mnuGopNhom.Name = "mnuGopNhom"
        Me.mnuGopNhom.Size = New System.Drawing.Size(213, 22)
        Me.mnuGopNhom.Text = "Gộp &nhóm theo"
        '
        'mnuKhongNhom
        '
        Me.mnuKhongNhom.Name = "mnuKhongNhom"
        Me.mnuKhongNhom.Size = New System.Drawing.Size(206, 22)
        Me.mnuKhongNhom.Text = "&Không nhóm"
        '
        'mnuNhomNhanVien
        '
        Me.mnuNhomNhanVien.Checked = true
        Me.mnuNhomNhanVien.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuNhomNhanVien.Name = "mnuNhomNhanVien"
        Me.mnuNhomNhanVien.Size = New System.Drawing.Size(206, 22)
        Me.mnuNhomNhanVien.Text = "Theo &nhân viên"
        '
        'mnuNhomKhoa
        '
        Me.mnuNhomKhoa.Name = "mnuNhomKhoa"
        Me.mnuNhomKhoa.Size = New System.Drawing.Size(206, 22)
        Me.mnuNhomKhoa.Text = "Theo &khoa"
        '
        'mnuNhomNgayLap
        '
        Me.mnuNhomNgayLap.Name = "mnuNhomNgayLap"
        Me.mnuNhomNgayLap.Size = New System.Drawing.Size(206, 22)
        Me.mnuNhomNgayLap.Text = "Theo ngày lập"
        '
        'mnuNhomNgayLapNhanVien
        '
        Me.mnuNhomNgayLapNhanVien.Name = "mnuNhomNgayLapNhanVien"
        Me.mnuNhomNgayLapNhanVien.Size = New System.Drawing.Size(206, 22)
        Me.mnuNhomNgayLapNhanVien.Text = "Theo ngày lập, nhân viên"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(210, 6)
        '
        'mnuResetThietLapCot
        '
        Me.mnuResetThietLapCot.Name = "mnuResetThietLapCot"
        Me.mnuResetThietLapCot.Size = New System.Drawing.Size(213, 22)
        Me.mnuResetThietLapCot.Text = "Reset thiết lập độ rộng cột"
        '
        'fpnSoTien
        '
        Me.fpnSoTien.AutoSize = true
        Me.fpnSoTien.Controls.Add(Me.txtNopQuy)
        Me.fpnSoTien.Controls.Add(Me.btnNopQuyOptions)
        Me.fpnSoTien.Controls.Add(Me.lblNopQuy)
        Me.fpnSoTien.Controls.Add(Me.txtTongChi)
        Me.fpnSoTien.Controls.Add(Me.lblTongChi)
        Me.fpnSoTien.Controls.Add(Me.txtTongThu)
        Me.fpnSoTien.Controls.Add(Me.btnTienThuOptions)
        Me.fpnSoTien.Controls.Add(Me.lblTongThu)
        Me.fpnSoTien.Controls.Add(Me.txtTongUng)
        Me.fpnSoTien.Controls.Add(Me.lblTongUng)
        Me.fpnSoTien.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnSoTien.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSoTien.Location = New System.Drawing.Point(0, 616)
        Me.fpnSoTien.Name = "fpnSoTien"
        Me.fpnSoTien.Padding = New System.Windows.Forms.Padding(0, 1, 3, 0)
        Me.fpnSoTien.Size = New System.Drawing.Size(860, 30)
        Me.fpnSoTien.TabIndex = 3
        Me.fpnSoTien.WrapContents = false
        '
        'txtNopQuy
        '
        Me.txtNopQuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtNopQuy.Location = New System.Drawing.Point(754, 4)
        Me.txtNopQuy.Name = "txtNopQuy"
        Me.txtNopQuy.ReadOnly = true
        Me.txtNopQuy.Size = New System.Drawing.Size(100, 22)
        Me.txtNopQuy.TabIndex = 1
        Me.txtNopQuy.Text = "99.999.999,99"
        Me.txtNopQuy.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnNopQuyOptions
        '
        Me.btnNopQuyOptions.DropDownMenu = Me.cmsNopQuy
        Me.btnNopQuyOptions.FlatAppearance.BorderSize = 0
        Me.btnNopQuyOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNopQuyOptions.Location = New System.Drawing.Point(735, 4)
        Me.btnNopQuyOptions.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnNopQuyOptions.Name = "btnNopQuyOptions"
        Me.btnNopQuyOptions.ShowPopupDirection = LrSystemCore.ShowPopupDirections.DropLeft
        Me.btnNopQuyOptions.Size = New System.Drawing.Size(16, 23)
        Me.btnNopQuyOptions.SplitButtonFill = true
        Me.btnNopQuyOptions.SplitImage = CType(resources.GetObject("btnNopQuyOptions.SplitImage"),System.Drawing.Image)
        Me.btnNopQuyOptions.TabIndex = 3
        Me.btnNopQuyOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cmsNopQuy
        '
        Me.cmsNopQuy.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTienNopQuy, Me.mnuTienDoanhThu, Me.mnuNopQuyTM, Me.mnuNopQuyKTM})
        Me.cmsNopQuy.Name = "cmsNopQuy"
        Me.cmsNopQuy.Size = New System.Drawing.Size(360, 92)
        '
        'mnuTienNopQuy
        '
        Me.mnuTienNopQuy.AccessibleDescription = "Nộp quỹ"
        Me.mnuTienNopQuy.AccessibleName = "1"
        Me.mnuTienNopQuy.Checked = true
        Me.mnuTienNopQuy.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTienNopQuy.Name = "mnuTienNopQuy"
        Me.mnuTienNopQuy.Size = New System.Drawing.Size(359, 22)
        Me.mnuTienNopQuy.Text = "Nộp quỹ = Ứng + Thu (TM) - Chi"
        '
        'mnuTienDoanhThu
        '
        Me.mnuTienDoanhThu.AccessibleDescription = "Doanh thu"
        Me.mnuTienDoanhThu.AccessibleName = "2"
        Me.mnuTienDoanhThu.Name = "mnuTienDoanhThu"
        Me.mnuTienDoanhThu.Size = New System.Drawing.Size(359, 22)
        Me.mnuTienDoanhThu.Text = "Doanh thu = Ứng + Thu - Chi"
        '
        'mnuNopQuyTM
        '
        Me.mnuNopQuyTM.AccessibleDescription = "Nộp quỹ (TM)"
        Me.mnuNopQuyTM.AccessibleName = "3"
        Me.mnuNopQuyTM.Name = "mnuNopQuyTM"
        Me.mnuNopQuyTM.Size = New System.Drawing.Size(359, 22)
        Me.mnuNopQuyTM.Text = "Nộp quỹ (TM) = Ứng (TM) + Thu (TM) - Chi (TM)"
        '
        'mnuNopQuyKTM
        '
        Me.mnuNopQuyKTM.AccessibleDescription = "Nộp quỹ (KTM)"
        Me.mnuNopQuyKTM.AccessibleName = "4"
        Me.mnuNopQuyKTM.Name = "mnuNopQuyKTM"
        Me.mnuNopQuyKTM.Size = New System.Drawing.Size(359, 22)
        Me.mnuNopQuyKTM.Text = "Nộp quỹ (KTM) = Ứng (KTM) + Thu (KTM) - Chi (KTM)"
        '
        'txtTongChi
        '
        Me.txtTongChi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTongChi.Location = New System.Drawing.Point(570, 4)
        Me.txtTongChi.Name = "txtTongChi"
        Me.txtTongChi.ReadOnly = true
        Me.txtTongChi.Size = New System.Drawing.Size(100, 22)
        Me.txtTongChi.TabIndex = 1
        Me.txtTongChi.Text = "99.999.999,99"
        Me.txtTongChi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTongThu
        '
        Me.txtTongThu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTongThu.Location = New System.Drawing.Point(401, 4)
        Me.txtTongThu.Name = "txtTongThu"
        Me.txtTongThu.ReadOnly = true
        Me.txtTongThu.Size = New System.Drawing.Size(100, 22)
        Me.txtTongThu.TabIndex = 1
        Me.txtTongThu.Text = "99.999.999,99"
        Me.txtTongThu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'btnTienThuOptions
        '
        Me.btnTienThuOptions.DropDownMenu = Me.cmsTienThu
        Me.btnTienThuOptions.FlatAppearance.BorderSize = 0
        Me.btnTienThuOptions.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTienThuOptions.Location = New System.Drawing.Point(382, 4)
        Me.btnTienThuOptions.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnTienThuOptions.Name = "btnTienThuOptions"
        Me.btnTienThuOptions.ShowPopupDirection = LrSystemCore.ShowPopupDirections.DropLeft
        Me.btnTienThuOptions.Size = New System.Drawing.Size(16, 23)
        Me.btnTienThuOptions.SplitButtonFill = true
        Me.btnTienThuOptions.SplitImage = CType(resources.GetObject("btnTienThuOptions.SplitImage"),System.Drawing.Image)
        Me.btnTienThuOptions.TabIndex = 2
        Me.btnTienThuOptions.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cmsTienThu
        '
        Me.cmsTienThu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTienThu, Me.mnuTienHoaDon, Me.mnuTienThuUng, Me.mnuTienThuTM, Me.mnuTienThuKTM})
        Me.cmsTienThu.Name = "cmsTienThu"
        Me.cmsTienThu.Size = New System.Drawing.Size(153, 114)
        '
        'mnuTienThu
        '
        Me.mnuTienThu.AccessibleDescription = "Tiền thu"
        Me.mnuTienThu.AccessibleName = "1"
        Me.mnuTienThu.Checked = true
        Me.mnuTienThu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTienThu.Name = "mnuTienThu"
        Me.mnuTienThu.Size = New System.Drawing.Size(152, 22)
        Me.mnuTienThu.Text = "Tiền thu"
        '
        'mnuTienHoaDon
        '
        Me.mnuTienHoaDon.AccessibleDescription = "Tiền HĐ"
        Me.mnuTienHoaDon.AccessibleName = "2"
        Me.mnuTienHoaDon.Name = "mnuTienHoaDon"
        Me.mnuTienHoaDon.Size = New System.Drawing.Size(152, 22)
        Me.mnuTienHoaDon.Text = "Tiền hóa đơn"
        '
        'mnuTienThuUng
        '
        Me.mnuTienThuUng.AccessibleDescription = "Tiền thu (Ứng)"
        Me.mnuTienThuUng.AccessibleName = "3"
        Me.mnuTienThuUng.Name = "mnuTienThuUng"
        Me.mnuTienThuUng.Size = New System.Drawing.Size(152, 22)
        Me.mnuTienThuUng.Text = "Tiền thu (Ứng)"
        '
        'mnuTienThuTM
        '
        Me.mnuTienThuTM.AccessibleDescription = "Tiền thu (TM)"
        Me.mnuTienThuTM.AccessibleName = "4"
        Me.mnuTienThuTM.Name = "mnuTienThuTM"
        Me.mnuTienThuTM.Size = New System.Drawing.Size(152, 22)
        Me.mnuTienThuTM.Text = "Tiền thu (TM)"
        '
        'mnuTienThuKTM
        '
        Me.mnuTienThuKTM.AccessibleDescription = "Tiền thu (KTM)"
        Me.mnuTienThuKTM.AccessibleName = "5"
        Me.mnuTienThuKTM.Name = "mnuTienThuKTM"
        Me.mnuTienThuKTM.Size = New System.Drawing.Size(152, 22)
        Me.mnuTienThuKTM.Text = "Tiền thu (KTM)"
        '
        'txtTongUng
        '
        Me.txtTongUng.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTongUng.Location = New System.Drawing.Point(216, 4)
        Me.txtTongUng.Name = "txtTongUng"
        Me.txtTongUng.ReadOnly = true
        Me.txtTongUng.Size = New System.Drawing.Size(100, 22)
        Me.txtTongUng.TabIndex = 1
        Me.txtTongUng.Text = "99.999.999,99"
        Me.txtTongUng.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblDanhSachPhieu)
        Me.Panel1.Controls.Add(Me.fpnTim)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 30)
        Me.Panel1.TabIndex = 0
        '
        'lblDanhSachPhieu
        '
        Me.lblDanhSachPhieu.AutoSize = true
        Me.lblDanhSachPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.lblDanhSachPhieu.Location = New System.Drawing.Point(5, 7)
        Me.lblDanhSachPhieu.Name = "lblDanhSachPhieu"
        Me.lblDanhSachPhieu.Size = New System.Drawing.Size(146, 16)
        Me.lblDanhSachPhieu.TabIndex = 0
        Me.lblDanhSachPhieu.Text = "DANH SÁCH PHIẾU"
        '
        'fpnTim
        '
        Me.fpnTim.AutoSize = true
        Me.fpnTim.Controls.Add(Me.grsTimChiTiet)
        Me.fpnTim.Controls.Add(Me.Label19)
        Me.fpnTim.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnTim.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnTim.Location = New System.Drawing.Point(699, 0)
        Me.fpnTim.Name = "fpnTim"
        Me.fpnTim.Size = New System.Drawing.Size(161, 30)
        Me.fpnTim.TabIndex = 502
        Me.fpnTim.WrapContents = false
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.DataGridView = Me.dtgDsPhieu
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(40, 3)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.SetGridCurrentCell = false
        Me.grsTimChiTiet.Size = New System.Drawing.Size(118, 22)
        Me.grsTimChiTiet.TabIndex = 1
        Me.grsTimChiTiet.WatermarkText = "Tìm phiếu..."
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = true
        Me.Label19.Location = New System.Drawing.Point(3, 6)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Tì&m"
        '
        'DataGridViewCheckBoxColumn1
        '
        Me.DataGridViewCheckBoxColumn1.Name = "DataGridViewCheckBoxColumn1"
        '
        'DataGridViewCheckBoxColumn2
        '
        Me.DataGridViewCheckBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewCheckBoxColumn2.DataPropertyName = "chon"
        Me.DataGridViewCheckBoxColumn2.HeaderText = "Chọn"
        Me.DataGridViewCheckBoxColumn2.Name = "DataGridViewCheckBoxColumn2"
        Me.DataGridViewCheckBoxColumn2.ReadOnly = true
        Me.DataGridViewCheckBoxColumn2.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.DataGridViewCheckBoxColumn2.Width = 31
        '
        'grgDsPhieu
        '
        Me.grgDsPhieu.DataGridView = Me.dtgDsPhieu
        Me.grgDsPhieu.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169,Byte),Integer), CType(CType(169,Byte),Integer), CType(CType(169,Byte),Integer))
        Me.grgDsPhieu.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.grgDsPhieu.GroupHeaderContentColumns = resources.GetString("grgDsPhieu.GroupHeaderContentColumns")
        Me.grgDsPhieu.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(255,Byte),Integer))
        Me.grgDsPhieu.GroupOn = "tennv"
        Me.grgDsPhieu.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255,Byte),Integer), CType(CType(0,Byte),Integer), CType(CType(0,Byte),Integer))
        Me.grgDsPhieu.IgnoreSourceChanging = true
        Me.grgDsPhieu.Sort = "ngay"
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = false
        '
        'btnChotTonQuy
        '
        Me.btnChotTonQuy.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChotTonQuy.FlatAppearance.BorderSize = 0
        Me.btnChotTonQuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChotTonQuy.Image = My.Resources.Resources.ChotTonQuy
        Me.btnChotTonQuy.Location = New System.Drawing.Point(35, 5)
        Me.btnChotTonQuy.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnChotTonQuy.Name = "btnChotTonQuy"
        Me.btnChotTonQuy.Size = New System.Drawing.Size(25, 25)
        Me.btnChotTonQuy.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnChotTonQuy, "Chốt tồn quỹ")
        Me.btnChotTonQuy.UseVisualStyleBackColor = true
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "stt"
        Me.DataGridViewTextBoxColumn1.FillWeight = 40!
        Me.DataGridViewTextBoxColumn1.HeaderText = "STT"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = true
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Số thứ tự của phiếu (Sắp xếp theo ngày)"
        Me.DataGridViewTextBoxColumn1.Width = 40
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "makcb"
        DataGridViewCellStyle4.Format = "dd/MM/yyyy HH:mm:ss"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn2.FillWeight = 85!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Mã KCB"
        Me.DataGridViewTextBoxColumn2.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = true
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Mã KCB của bệnh nhân"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngay"
        Me.DataGridViewTextBoxColumn3.FillWeight = 85!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày lập"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = true
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Ngày lập phiếu"
        Me.DataGridViewTextBoxColumn3.Width = 85
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn4.FillWeight = 85!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = true
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Số phiếu"
        Me.DataGridViewTextBoxColumn4.Width = 85
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "sohoadon"
        Me.DataGridViewTextBoxColumn5.FillWeight = 85!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Số H.Đơn"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = true
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Số hóa đơn"
        Me.DataGridViewTextBoxColumn5.Width = 85
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "tienthu"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn6.FillWeight = 85!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Tiền thu"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = true
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Tiền thu"
        Me.DataGridViewTextBoxColumn6.Width = 85
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "tienchi"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn7.FillWeight = 85!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Tiền chi"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = true
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Tiền chi"
        Me.DataGridViewTextBoxColumn7.Width = 85
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "tienung"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn8.FillWeight = 85!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Tiền ứng"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = true
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Tiền ứng"
        Me.DataGridViewTextBoxColumn8.Width = 85
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "tennv"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn9.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Nhân viên"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = true
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Nhân viên lập phiếu"
        Me.DataGridViewTextBoxColumn9.Width = 120
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "tenkk"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn10.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Khoa"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = true
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Khoa phát sinh phiếu"
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "tenkk"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn11.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Khoa"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = true
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Khoa phát sinh phiếu"
        Me.DataGridViewTextBoxColumn11.Visible = false
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tienung"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn12.FillWeight = 115.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = true
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Tiền ứng"
        Me.DataGridViewTextBoxColumn12.Visible = false
        Me.DataGridViewTextBoxColumn12.Width = 40
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "description"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn13.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Dạng điều trị"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = true
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Nhân viên lập phiếu"
        Me.DataGridViewTextBoxColumn13.Visible = false
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "tenkk"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn14.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = true
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Khoa phát sinh phiếu"
        Me.DataGridViewTextBoxColumn14.Visible = false
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "tenkk"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn15.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = true
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.ToolTipText = "Khoa phát sinh phiếu"
        Me.DataGridViewTextBoxColumn15.Visible = false
        Me.DataGridViewTextBoxColumn15.Width = 40
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "tenhinhthuctt"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn16.HeaderText = "Hình thức thanh toán"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = true
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Phòng phát sinh phiếu"
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "tienung"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn17.HeaderText = "Mở rộng"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = true
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.ToolTipText = "Tiền nộp quỹ (Tiền ứng + Tiền thu (TM) - Tiền chi)"
        Me.DataGridViewTextBoxColumn17.Visible = false
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "tennv"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn18.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn18.HeaderText = "Nhân viên"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Nhân viên lập phiếu"
        Me.DataGridViewTextBoxColumn18.Visible = false
        Me.DataGridViewTextBoxColumn18.Width = 120
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "tenkk"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn19.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn19.HeaderText = "Khoa"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ToolTipText = "Khoa phát sinh phiếu"
        Me.DataGridViewTextBoxColumn19.Width = 120
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "tenphong"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn20.HeaderText = "Phòng"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ToolTipText = "Phòng phát sinh phiếu"
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "tenphong"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn21.HeaderText = "Phòng"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ToolTipText = "Phòng phát sinh phiếu"
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "tiennopquy"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn22.HeaderText = "Nộp quỹ"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ToolTipText = "Tiền nộp quỹ (Tiền ứng + Tiền thu (TM) - Tiền chi)"
        Me.DataGridViewTextBoxColumn22.Visible = false
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "nopquytm"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn23.FillWeight = 115.0!
        Me.DataGridViewTextBoxColumn23.HeaderText = "Nộp quỹ (TM)"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ToolTipText = "Nộp quỹ (TM) = Thu (TM) + Ứng (TM) - Chi (TM)"
        Me.DataGridViewTextBoxColumn23.Visible = false
        Me.DataGridViewTextBoxColumn23.Width = 115
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "nopquyktm"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn24.FillWeight = 115.0!
        Me.DataGridViewTextBoxColumn24.HeaderText = "Nộp quỹ (KTM)"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ToolTipText = "Nộp quỹ (KTM) = Thu (KTM) + Ứng (KTM) - Chi (KTM)"
        Me.DataGridViewTextBoxColumn24.Visible = false
        Me.DataGridViewTextBoxColumn24.Width = 115
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "tennv"
        Me.DataGridViewTextBoxColumn25.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn25.HeaderText = "Nhân viên"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ToolTipText = "Nhân viên lập phiếu"
        Me.DataGridViewTextBoxColumn25.Width = 120
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "tenkk"
        Me.DataGridViewTextBoxColumn26.HeaderText = "Khoa"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ToolTipText = "Khoa phát sinh phiếu"
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "tenphong"
        Me.DataGridViewTextBoxColumn27.HeaderText = "Phòng"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ToolTipText = "Phòng phát sinh phiếu"
        '
        'mtsQuyen
        '
        Me.mtsQuyen.CodeColumnHeaderText = "Ký hiệu"
        Me.mtsQuyen.CodeColumnWidth = 75
        Me.mtsQuyen.CodeMember = "kyhieu"
        Me.mtsQuyen.ColumnHeadersVisible = true
        Me.mtsQuyen.DefaultSelectAll = true
        Me.mtsQuyen.DisplayColumnHeaderText = "Quyển"
        Me.mtsQuyen.DisplayMember = "tenquyen"
        Me.mtsQuyen.DisplayStyle = LrSystemCore.MultiSelectStyles.[Multi]
        Me.mtsQuyen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtsQuyen.ExCodeColumnWidth = 75
        Me.mtsQuyen.ExtendedColumnWidth = 178
        Me.mtsQuyen.GridSearchTargetColums = ""
        Me.mtsQuyen.Location = New System.Drawing.Point(3, 3)
        Me.mtsQuyen.Name = "mtsQuyen"
        Me.mtsQuyen.Size = New System.Drawing.Size(394, 65)
        Me.mtsQuyen.TabIndex = 7
        Me.mtsQuyen.Text = "Không chọn"
        Me.mtsQuyen.ValueMember = "maquyentc"
        '
        'mtsLyDoTK
        '
        Me.mtsLyDoTK.ColumnHeadersVisible = true
        Me.mtsLyDoTK.DefaultSelectAll = true
        Me.mtsLyDoTK.DisplayColumnHeaderText = "Lý do thống kê"
        Me.mtsLyDoTK.DisplayMember = "tenlydotc"
        Me.mtsLyDoTK.DisplayStyle = LrSystemCore.MultiSelectStyles.[Multi]
        Me.mtsLyDoTK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtsLyDoTK.GridSearchTargetColums = ""
        Me.mtsLyDoTK.Location = New System.Drawing.Point(3, 145)
        Me.mtsLyDoTK.Name = "mtsLyDoTK"
        Me.mtsLyDoTK.Size = New System.Drawing.Size(394, 66)
        Me.mtsLyDoTK.TabIndex = 4
        Me.mtsLyDoTK.Text = "Không chọn"
        Me.mtsLyDoTK.ValueMember = "malydotc"
        '
        'mtsNhanVien
        '
        Me.mtsNhanVien.ColumnHeadersVisible = true
        Me.mtsNhanVien.DefaultSelectAll = true
        Me.mtsNhanVien.DisplayColumnHeaderText = "Nhân viên"
        Me.mtsNhanVien.DisplayMember = "tennv"
        Me.mtsNhanVien.DisplayStyle = LrSystemCore.MultiSelectStyles.[Multi]
        Me.mtsNhanVien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtsNhanVien.GridSearchTargetColums = ""
        Me.mtsNhanVien.Location = New System.Drawing.Point(3, 74)
        Me.mtsNhanVien.Name = "mtsNhanVien"
        Me.mtsNhanVien.Size = New System.Drawing.Size(394, 65)
        Me.mtsNhanVien.TabIndex = 5
        Me.mtsNhanVien.Text = "Không chọn"
        Me.mtsNhanVien.ValueMember = "manv"
        '
        'mtsNgoaiGio
        '
        Me.mtsNgoaiGio.DefaultSelectAll = true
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
        'mtsDoiTuong
        '
        Me.mtsDoiTuong.DefaultSelectAll = true
        Me.mtsDoiTuong.DisplayColumnHeaderText = "Đối tượng"
        Me.mtsDoiTuong.DisplayMember = "tendoituong"
        Me.mtsDoiTuong.GridSearchTargetColums = ""
        Me.mtsDoiTuong.Location = New System.Drawing.Point(92, 2)
        Me.mtsDoiTuong.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsDoiTuong.Name = "mtsDoiTuong"
        Me.mtsDoiTuong.Size = New System.Drawing.Size(298, 22)
        Me.mtsDoiTuong.TabIndex = 1
        Me.mtsDoiTuong.Text = "Không chọn"
        Me.mtsDoiTuong.ValueMember = "madoituong"
        '
        'mtsDangThuChi
        '
        Me.mtsDangThuChi.DefaultSelectAll = true
        Me.mtsDangThuChi.DisplayColumnHeaderText = "Dạng điều trị"
        Me.mtsDangThuChi.DisplayMember = "description"
        Me.mtsDangThuChi.GridSearchTargetColums = ""
        Me.mtsDangThuChi.Location = New System.Drawing.Point(92, 2)
        Me.mtsDangThuChi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsDangThuChi.Name = "mtsDangThuChi"
        Me.mtsDangThuChi.Size = New System.Drawing.Size(298, 22)
        Me.mtsDangThuChi.TabIndex = 1
        Me.mtsDangThuChi.Text = "Không chọn"
        Me.mtsDangThuChi.ValueMember = "intval"
        '
        'mtsDangDieuTri
        '
        Me.mtsDangDieuTri.DefaultSelectAll = true
        Me.mtsDangDieuTri.DisplayColumnHeaderText = "Dạng điều trị"
        Me.mtsDangDieuTri.DisplayMember = "description"
        Me.mtsDangDieuTri.GridSearchTargetColums = ""
        Me.mtsDangDieuTri.Location = New System.Drawing.Point(92, 2)
        Me.mtsDangDieuTri.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsDangDieuTri.Name = "mtsDangDieuTri"
        Me.mtsDangDieuTri.Size = New System.Drawing.Size(298, 22)
        Me.mtsDangDieuTri.TabIndex = 1
        Me.mtsDangDieuTri.Text = "Không chọn"
        Me.mtsDangDieuTri.ValueMember = "intval"
        '
        'mtsHinhThucTT
        '
        Me.mtsHinhThucTT.DefaultSelectAll = true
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
        'mtsKhoaCa
        '
        Me.mtsKhoaCa.DefaultSelectAll = true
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
        'mtsKhoa
        '
        Me.mtsKhoa.DefaultSelectAll = true
        Me.mtsKhoa.DisplayColumnHeaderText = "Hình thức thanh toán"
        Me.mtsKhoa.DisplayMember = "tenkk"
        Me.mtsKhoa.GridSearchTargetColums = ""
        Me.mtsKhoa.Location = New System.Drawing.Point(92, 2)
        Me.mtsKhoa.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsKhoa.Name = "mtsKhoa"
        Me.mtsKhoa.Size = New System.Drawing.Size(298, 22)
        Me.mtsKhoa.TabIndex = 1
        Me.mtsKhoa.Text = "Không chọn"
        Me.mtsKhoa.ValueMember = "makk"
        '
        'mtsPhong
        '
        Me.mtsPhong.AutoFitDropDownWidth = false
        Me.mtsPhong.DefaultSelectAll = true
        Me.mtsPhong.DisplayColumnHeaderText = "Tên phòng"
        Me.mtsPhong.DisplayMember = "tenphong"
        Me.mtsPhong.DropDownWidth = 300
        Me.mtsPhong.ExtendedColumnWidth = 104
        Me.mtsPhong.ExtendedMember = "tenkk"
        Me.mtsPhong.GridSearchTargetColums = ""
        Me.mtsPhong.Location = New System.Drawing.Point(92, 2)
        Me.mtsPhong.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsPhong.Name = "mtsPhong"
        Me.mtsPhong.Size = New System.Drawing.Size(298, 22)
        Me.mtsPhong.TabIndex = 1
        Me.mtsPhong.Text = "Không chọn"
        Me.mtsPhong.ValueMember = "maphong"
        '
        'mtsThanhToan
        '
        Me.mtsThanhToan.DefaultSelectAll = true
        Me.mtsThanhToan.DisplayColumnHeaderText = "Hình thức thanh toán"
        Me.mtsThanhToan.DisplayMember = "text"
        Me.mtsThanhToan.GridSearchTargetColums = ""
        Me.mtsThanhToan.Location = New System.Drawing.Point(92, 2)
        Me.mtsThanhToan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsThanhToan.Name = "mtsThanhToan"
        Me.mtsThanhToan.Size = New System.Drawing.Size(298, 22)
        Me.mtsThanhToan.TabIndex = 1
        Me.mtsThanhToan.Text = "Không chọn"
        Me.mtsThanhToan.ValueMember = "val"
        '
        'mtsMayThucHien
        '
        Me.mtsMayThucHien.CodeMember = "id"
        Me.mtsMayThucHien.DefaultSelectAll = true
        Me.mtsMayThucHien.DisplayColumnHeaderText = "Hình thức thanh toán"
        Me.mtsMayThucHien.DisplayMember = "mayth"
        Me.mtsMayThucHien.GridSearchTargetColums = ""
        Me.mtsMayThucHien.Location = New System.Drawing.Point(92, 2)
        Me.mtsMayThucHien.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsMayThucHien.Name = "mtsMayThucHien"
        Me.mtsMayThucHien.Size = New System.Drawing.Size(298, 22)
        Me.mtsMayThucHien.TabIndex = 1
        Me.mtsMayThucHien.Text = "Không chọn"
        Me.mtsMayThucHien.ValueMember = "id"
        '
        'dtcNhanVienKh
        '
        Me.dtcNhanVienKh.DataPropertyName = "tennv"
        Me.dtcNhanVienKh.FillWeight = 150.0!
        Me.dtcNhanVienKh.HeaderText = "Nhân viên"
        Me.dtcNhanVienKh.Name = "dtcNhanVienKh"
        Me.dtcNhanVienKh.ReadOnly = true
        Me.dtcNhanVienKh.ToolTipText = "Nhân viên khóa ca"
        Me.dtcNhanVienKh.Width = 150
        '
        'dtcCaDaKhoa
        '
        Me.dtcCaDaKhoa.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcCaDaKhoa.DataPropertyName = "ngay"
        DataGridViewCellStyle24.Format = "dd/MM/yyyy HH:mm:ss"
        Me.dtcCaDaKhoa.DefaultCellStyle = DataGridViewCellStyle24
        Me.dtcCaDaKhoa.HeaderText = "Ngày khóa"
        Me.dtcCaDaKhoa.MinimumWidth = 85
        Me.dtcCaDaKhoa.Name = "dtcCaDaKhoa"
        Me.dtcCaDaKhoa.ReadOnly = true
        Me.dtcCaDaKhoa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcCaDaKhoa.ToolTipText = "Ngày khóa ca"
        '
        'mtsNhanVienKh
        '
        Me.mtsNhanVienKh.DefaultSelectAll = true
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
        'dtcSoTT
        '
        Me.dtcSoTT.DataPropertyName = "stt"
        Me.dtcSoTT.FillWeight = 40.0!
        Me.dtcSoTT.HeaderText = "STT"
        Me.dtcSoTT.Name = "dtcSoTT"
        Me.dtcSoTT.ReadOnly = true
        Me.dtcSoTT.ToolTipText = "Số thứ tự của phiếu (Sắp xếp theo ngày)"
        Me.dtcSoTT.Width = 40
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
        Me.dtcNgaySinh.DataPropertyName = "ngaysinh"
        DataGridViewCellStyle25.Format = "dd/MM/yyy"
        Me.dtcNgaySinh.DefaultCellStyle = DataGridViewCellStyle25
        Me.dtcNgaySinh.FillWeight = 85!
        Me.dtcNgaySinh.HeaderText = "Ngày sinh"
        Me.dtcNgaySinh.Name = "dtcNgaySinh"
        Me.dtcNgaySinh.ReadOnly = true
        Me.dtcNgaySinh.ToolTipText = "Ngày sinh"
        Me.dtcNgaySinh.Width = 85
        '
        'dtcNgayLap
        '
        Me.dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle26.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle26
        Me.dtcNgayLap.FillWeight = 85!
        Me.dtcNgayLap.HeaderText = "Ngày lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = true
        Me.dtcNgayLap.ToolTipText = "Ngày lập phiếu"
        Me.dtcNgayLap.Width = 85
        '
        'dtcSoPhieu
        '
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.FillWeight = 85!
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = true
        Me.dtcSoPhieu.ToolTipText = "Số phiếu"
        Me.dtcSoPhieu.Width = 85
        '
        'dtcQuyen
        '
        Me.dtcQuyen.DataPropertyName = "tenquyen"
        Me.dtcQuyen.FillWeight = 85!
        Me.dtcQuyen.HeaderText = "Quyển"
        Me.dtcQuyen.Name = "dtcQuyen"
        Me.dtcQuyen.ReadOnly = true
        Me.dtcQuyen.ToolTipText = "Quyển thu chi"
        Me.dtcQuyen.Width = 85
        '
        'dtcSoHoaDon
        '
        Me.dtcSoHoaDon.DataPropertyName = "txtsohoadon"
        Me.dtcSoHoaDon.FillWeight = 85!
        Me.dtcSoHoaDon.HeaderText = "Số H.Đơn"
        Me.dtcSoHoaDon.Name = "dtcSoHoaDon"
        Me.dtcSoHoaDon.ReadOnly = true
        Me.dtcSoHoaDon.ToolTipText = "Số hóa đơn"
        Me.dtcSoHoaDon.Width = 85
        '
        'dtcTienThu
        '
        Me.dtcTienThu.DataPropertyName = "tienthu"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienThu.DefaultCellStyle = DataGridViewCellStyle27
        Me.dtcTienThu.HeaderText = "Tiền thu"
        Me.dtcTienThu.Name = "dtcTienThu"
        Me.dtcTienThu.ReadOnly = true
        Me.dtcTienThu.ToolTipText = "Tiền thu"
        '
        'dtcTienThuUng
        '
        Me.dtcTienThuUng.DataPropertyName = "thuung"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienThuUng.DefaultCellStyle = DataGridViewCellStyle28
        Me.dtcTienThuUng.FillWeight = 115.0!
        Me.dtcTienThuUng.HeaderText = "Tiền thu (Ứng)"
        Me.dtcTienThuUng.Name = "dtcTienThuUng"
        Me.dtcTienThuUng.ReadOnly = true
        Me.dtcTienThuUng.ToolTipText = "Tiền thu được đối trừ từ nguồn tiền tạm thu"
        Me.dtcTienThuUng.Visible = false
        Me.dtcTienThuUng.Width = 115
        '
        'dtcTienThuKTM
        '
        Me.dtcTienThuKTM.DataPropertyName = "thuktm"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienThuKTM.DefaultCellStyle = DataGridViewCellStyle29
        Me.dtcTienThuKTM.FillWeight = 115.0!
        Me.dtcTienThuKTM.HeaderText = "Tiền thu (KTM)"
        Me.dtcTienThuKTM.Name = "dtcTienThuKTM"
        Me.dtcTienThuKTM.ReadOnly = true
        Me.dtcTienThuKTM.ToolTipText = "Tiền thu từ nguồn thanh toán không tiền mặt (Chuyển khoản)"
        Me.dtcTienThuKTM.Visible = false
        Me.dtcTienThuKTM.Width = 115
        '
        'dtcTienThuTM
        '
        Me.dtcTienThuTM.DataPropertyName = "thutm"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienThuTM.DefaultCellStyle = DataGridViewCellStyle30
        Me.dtcTienThuTM.FillWeight = 115.0!
        Me.dtcTienThuTM.HeaderText = "Tiền thu (TM)"
        Me.dtcTienThuTM.Name = "dtcTienThuTM"
        Me.dtcTienThuTM.ReadOnly = true
        Me.dtcTienThuTM.ToolTipText = "Tiền thu từ nguồn tiền mặt"
        Me.dtcTienThuTM.Visible = false
        Me.dtcTienThuTM.Width = 115
        '
        'dtcTienHoaDon
        '
        Me.dtcTienHoaDon.DataPropertyName = "tienhoadon"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienHoaDon.DefaultCellStyle = DataGridViewCellStyle31
        Me.dtcTienHoaDon.HeaderText = "Tiền HĐ"
        Me.dtcTienHoaDon.Name = "dtcTienHoaDon"
        Me.dtcTienHoaDon.ReadOnly = true
        Me.dtcTienHoaDon.ToolTipText = "Tiền hóa đơn"
        Me.dtcTienHoaDon.Visible = false
        '
        'dtcTienChi
        '
        Me.dtcTienChi.DataPropertyName = "tienchi"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienChi.DefaultCellStyle = DataGridViewCellStyle32
        Me.dtcTienChi.HeaderText = "Tiền chi"
        Me.dtcTienChi.Name = "dtcTienChi"
        Me.dtcTienChi.ReadOnly = true
        Me.dtcTienChi.ToolTipText = "Tiền chi"
        '
        'dtcTienChiTM
        '
        Me.dtcTienChiTM.DataPropertyName = "chitm"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienChiTM.DefaultCellStyle = DataGridViewCellStyle33
        Me.dtcTienChiTM.HeaderText = "Chi (TM)"
        Me.dtcTienChiTM.Name = "dtcTienChiTM"
        Me.dtcTienChiTM.ReadOnly = true
        Me.dtcTienChiTM.ToolTipText = "Tiền chi tiền mặt"
        Me.dtcTienChiTM.Visible = false
        '
        'dtcTienChiKTM
        '
        Me.dtcTienChiKTM.DataPropertyName = "chiktm"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienChiKTM.DefaultCellStyle = DataGridViewCellStyle34
        Me.dtcTienChiKTM.HeaderText = "Chi (KTM)"
        Me.dtcTienChiKTM.Name = "dtcTienChiKTM"
        Me.dtcTienChiKTM.ReadOnly = true
        Me.dtcTienChiKTM.ToolTipText = "Tiền chi không tiền mặt"
        Me.dtcTienChiKTM.Visible = false
        '
        'dtcTienUng
        '
        Me.dtcTienUng.DataPropertyName = "tienung"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienUng.DefaultCellStyle = DataGridViewCellStyle35
        Me.dtcTienUng.HeaderText = "Tiền ứng"
        Me.dtcTienUng.Name = "dtcTienUng"
        Me.dtcTienUng.ReadOnly = true
        Me.dtcTienUng.ToolTipText = "Tiền ứng"
        '
        'dtcTienUngKTM
        '
        Me.dtcTienUngKTM.DataPropertyName = "ungktm"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienUngKTM.DefaultCellStyle = DataGridViewCellStyle36
        Me.dtcTienUngKTM.HeaderText = "Ứng (KTM)"
        Me.dtcTienUngKTM.Name = "dtcTienUngKTM"
        Me.dtcTienUngKTM.ReadOnly = true
        Me.dtcTienUngKTM.ToolTipText = "Tiền ứng thanh toán không tiền mặt"
        '
        'dtcTienUngTM
        '
        Me.dtcTienUngTM.DataPropertyName = "ungtm"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienUngTM.DefaultCellStyle = DataGridViewCellStyle37
        Me.dtcTienUngTM.HeaderText = "Ứng (TM)"
        Me.dtcTienUngTM.Name = "dtcTienUngTM"
        Me.dtcTienUngTM.ReadOnly = true
        Me.dtcTienUngTM.ToolTipText = "Tiền ứng thanh toán tiền mặt"
        '
        'dtcTienNopQuy
        '
        Me.dtcTienNopQuy.DataPropertyName = "tiennopquy"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienNopQuy.DefaultCellStyle = DataGridViewCellStyle38
        Me.dtcTienNopQuy.HeaderText = "Nộp quỹ"
        Me.dtcTienNopQuy.Name = "dtcTienNopQuy"
        Me.dtcTienNopQuy.ReadOnly = true
        Me.dtcTienNopQuy.ToolTipText = "Tiền nộp quỹ (Tiền ứng + Tiền thu (TM) - Tiền chi)"
        Me.dtcTienNopQuy.Visible = false
        '
        'dtcNopQuyTM
        '
        Me.dtcNopQuyTM.DataPropertyName = "nopquytm"
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcNopQuyTM.DefaultCellStyle = DataGridViewCellStyle39
        Me.dtcNopQuyTM.FillWeight = 115.0!
        Me.dtcNopQuyTM.HeaderText = "Nộp quỹ (TM)"
        Me.dtcNopQuyTM.Name = "dtcNopQuyTM"
        Me.dtcNopQuyTM.ReadOnly = true
        Me.dtcNopQuyTM.ToolTipText = "Nộp quỹ (TM) = Thu (TM) + Ứng (TM) - Chi (TM)"
        Me.dtcNopQuyTM.Visible = false
        Me.dtcNopQuyTM.Width = 115
        '
        'dtcNopQuyKTM
        '
        Me.dtcNopQuyKTM.DataPropertyName = "nopquyktm"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcNopQuyKTM.DefaultCellStyle = DataGridViewCellStyle40
        Me.dtcNopQuyKTM.FillWeight = 115.0!
        Me.dtcNopQuyKTM.HeaderText = "Nộp quỹ (KTM)"
        Me.dtcNopQuyKTM.Name = "dtcNopQuyKTM"
        Me.dtcNopQuyKTM.ReadOnly = true
        Me.dtcNopQuyKTM.ToolTipText = "Nộp quỹ (KTM) = Thu (KTM) + Ứng (KTM) - Chi (KTM)"
        Me.dtcNopQuyKTM.Visible = false
        Me.dtcNopQuyKTM.Width = 115
        '
        'dtcNguoiLap
        '
        Me.dtcNguoiLap.DataPropertyName = "tennv"
        Me.dtcNguoiLap.FillWeight = 120.0!
        Me.dtcNguoiLap.HeaderText = "Nhân viên"
        Me.dtcNguoiLap.Name = "dtcNguoiLap"
        Me.dtcNguoiLap.ReadOnly = true
        Me.dtcNguoiLap.ToolTipText = "Nhân viên lập phiếu"
        Me.dtcNguoiLap.Width = 120
        '
        'dtcKhoa
        '
        Me.dtcKhoa.DataPropertyName = "tenkk"
        Me.dtcKhoa.HeaderText = "Khoa"
        Me.dtcKhoa.Name = "dtcKhoa"
        Me.dtcKhoa.ReadOnly = true
        Me.dtcKhoa.ToolTipText = "Khoa phát sinh phiếu"
        '
        'dtcPhong
        '
        Me.dtcPhong.DataPropertyName = "tenphong"
        Me.dtcPhong.HeaderText = "Phòng"
        Me.dtcPhong.Name = "dtcPhong"
        Me.dtcPhong.ReadOnly = true
        Me.dtcPhong.ToolTipText = "Phòng phát sinh phiếu"
        '
        'mtsLoaiPhieu
        '
        Me.mtsLoaiPhieu.AutoFitDropDownWidth = false
        Me.mtsLoaiPhieu.DefaultSelectAll = true
        Me.mtsLoaiPhieu.DisplayColumnHeaderText = "Hình thức thanh toán"
        Me.mtsLoaiPhieu.DisplayMember = "description"
        Me.mtsLoaiPhieu.GridSearchTargetColums = ""
        Me.mtsLoaiPhieu.Location = New System.Drawing.Point(84, 6)
        Me.mtsLoaiPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.mtsLoaiPhieu.Name = "mtsLoaiPhieu"
        Me.mtsLoaiPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.DropLeft
        Me.mtsLoaiPhieu.Size = New System.Drawing.Size(177, 22)
        Me.mtsLoaiPhieu.TabIndex = 1
        Me.mtsLoaiPhieu.Text = "Không chọn"
        Me.mtsLoaiPhieu.ValueMember = "intval"
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.Silver
        Me.Label2.Location = New System.Drawing.Point(6, 10)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(1, 16)
        Me.Label2.TabIndex = 5
        '
        'frmTongHopThuChi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 682)
        Me.Controls.Add(Me.spContent)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTongHopThuChi"
        Me.Text = "Tổng hợp thu chi"
        Me.pnlFooter.ResumeLayout(false)
        Me.pnlFooter.PerformLayout
        Me.fpnButons.ResumeLayout(false)
        CType(Me.btnInPhieu.ExPanel,System.Windows.Forms.Control).ResumeLayout(false)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(false)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(false)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout
        Me.btnInPhieu.PanelFooter.ResumeLayout(false)
        Me.btnInPhieu.PanelOptions.ResumeLayout(false)
        Me.btnInPhieu.PanelOptions.PerformLayout
        CType(Me.btnInPhieu,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.btnRefresh.ExPanel,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.btnRefresh.ExPanel,System.Windows.Forms.Control).PerformLayout
        CType(Me.btnRefresh,System.Windows.Forms.Control).ResumeLayout(false)
        Me.fpnExButton.ResumeLayout(false)
        Me.fpnLoaiPhieu.ResumeLayout(false)
        Me.spContent.Panel1.ResumeLayout(false)
        Me.spContent.Panel2.ResumeLayout(false)
        Me.spContent.Panel2.PerformLayout
        CType(Me.spContent,System.ComponentModel.ISupportInitialize).EndInit
        Me.spContent.ResumeLayout(false)
        CType(Me.mtvView,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.mtpTongHopTC,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.mtpTongHopTC,System.Windows.Forms.Control).PerformLayout
        CType(Me.stpDieuKien,System.Windows.Forms.Control).ResumeLayout(false)
        Me.fpnLine.ResumeLayout(false)
        Me.fpnLine.PerformLayout
        Me.fpnTuNgayDenNgay.ResumeLayout(false)
        Me.fpnTuNgayDenNgay.PerformLayout
        Me.fpnNgoaiGio.ResumeLayout(false)
        Me.fpnDoiTuong.ResumeLayout(false)
        Me.fpnDangThuChi.ResumeLayout(false)
        Me.fpnDangDieuTri.ResumeLayout(false)
        Me.fpnHinhThucTT.ResumeLayout(false)
        Me.fpnKhoaCa.ResumeLayout(false)
        Me.fpnKhoa.ResumeLayout(false)
        Me.fpnPhong.ResumeLayout(false)
        Me.fpnThanhToan.ResumeLayout(false)
        Me.fpnMayThucHien.ResumeLayout(false)
        Me.fpnOptions.ResumeLayout(false)
        Me.fpnOptions.PerformLayout
        Me.fpnMore.ResumeLayout(false)
        Me.fpnMore.PerformLayout
        CType(Me.mtpDanhSachKhoaCa,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.mtpDanhSachKhoaCa,System.Windows.Forms.Control).PerformLayout
        CType(Me.dtgDsCaDaKhoa,System.ComponentModel.ISupportInitialize).EndInit
        Me.fpnLineKh.ResumeLayout(false)
        Me.FlowLayoutPanel2.ResumeLayout(false)
        Me.FlowLayoutPanel2.PerformLayout
        Me.fpnLine1Kh.ResumeLayout(false)
        Me.pnlChonView.ResumeLayout(false)
        Me.pnlChonView.PerformLayout
        CType(Me.dtgDsPhieu,System.ComponentModel.ISupportInitialize).EndInit
        Me.cmsDsPhieu.ResumeLayout(false)
        Me.fpnSoTien.ResumeLayout(false)
        Me.fpnSoTien.PerformLayout
        Me.cmsNopQuy.ResumeLayout(false)
        Me.cmsTienThu.ResumeLayout(false)
        Me.Panel1.ResumeLayout(false)
        Me.Panel1.PerformLayout
        Me.fpnTim.ResumeLayout(false)
        Me.fpnTim.PerformLayout
        CType(Me.mtsQuyen,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.mtsLyDoTK,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.mtsNhanVien,System.Windows.Forms.Control).ResumeLayout(false)
        Me.ResumeLayout(false)

End Sub
End Class
