Imports LrSystemCore
Partial Class frmThanhToanVpNoiTru
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThanhToanVpNoiTru))
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnExcel = New System.Windows.Forms.Button()
        Me.btnXoaBenhNhan = New System.Windows.Forms.Button()
        Me.btnDuyetLamCLS = New LrSystemCore.ExPanelSplitButton()
        Me.chkSuaNvDuyetCLS = New System.Windows.Forms.CheckBox()
        Me.chkSuaNgayDuyetCLS = New System.Windows.Forms.CheckBox()
        Me.pnlNvDuyetCLS = New System.Windows.Forms.Panel()
        Me.txtNhanVien = New LrSystemCore.ExTextComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlNgayDuyetCLS = New System.Windows.Forms.Panel()
        Me.uctGioDuyetCLS = New uc_NgayGio()
        Me.rbbDuyetTheoNgayDk = New System.Windows.Forms.RadioButton()
        Me.rbbNgayDuyetNhap = New System.Windows.Forms.RadioButton()
        Me.uctNgayDuyetCLS = New uc_NgayGio()
        Me.btnXoaCLS = New System.Windows.Forms.Button()
        Me.btnChay = New LrSystemCore.ExPanelSplitButton()
        Me.pnlSuaNgayTt = New System.Windows.Forms.Panel()
        Me.uctNgayTt = New uc_NgayGio()
        Me.rbbNgayTtNhap = New System.Windows.Forms.RadioButton()
        Me.rbbNgayTtTheoNgayRv = New System.Windows.Forms.RadioButton()
        Me.pnlKetThucKb = New System.Windows.Forms.Panel()
        Me.uctNgayDkGioRv = New uc_NgayGio()
        Me.uctNgayKtKham = New uc_NgayGio()
        Me.rbbNgayRvNhap = New System.Windows.Forms.RadioButton()
        Me.rbbNgayRvNgayDk = New System.Windows.Forms.RadioButton()
        Me.rbbNgayRvNgayBnMax = New System.Windows.Forms.RadioButton()
        Me.rbbNgayRvHienTai = New System.Windows.Forms.RadioButton()
        Me.chkSuaNgayTt = New System.Windows.Forms.CheckBox()
        Me.chkBatBuocKham = New System.Windows.Forms.CheckBox()
        Me.chkTdKetThucKB = New System.Windows.Forms.CheckBox()
        Me.fpnInfo = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblSoLuong = New System.Windows.Forms.Label()
        Me.fpnExecState = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDuKien = New System.Windows.Forms.Label()
        Me.lblDaQua = New System.Windows.Forms.Label()
        Me.lblBatDau = New System.Windows.Forms.Label()
        Me.lblHoanThanh = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblAiLam = New System.Windows.Forms.LinkLabel()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.btnNap = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.lblMore = New System.Windows.Forms.LinkLabel()
        Me.lblNoiLamViec = New System.Windows.Forms.Label()
        Me.dtgDanhSachBN = New System.Windows.Forms.DataGridView()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcMaKCB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcHoTen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgaySinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayDK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDoiTuong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTongChiPhi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDaRaVien = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcNgayRV = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoaRv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDaNhapVien = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcDaThuHet = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcDaXongCLS = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcXongPTTT = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcTrangThai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcPhongCoCLSChuaLam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcXemCLS = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.cmsAction = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuChonTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDaKetThucKB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuChuaKetThucKB = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuBoChonTatCa = New System.Windows.Forms.ToolStripMenuItem()
        Me.fpnNap = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnExButtons = New System.Windows.Forms.FlowLayoutPanel()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.lblTim = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbxDanhSach = New LrSystemCore.ExTextComboBox()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.rtxtMaKCB = New System.Windows.Forms.RichTextBox()
        Me.pnlNap = New System.Windows.Forms.Panel()
        Me.uctDenNgay = New uc_NgayGio()
        Me.uctTuNgay = New uc_NgayGio()
        Me.mtsTrangThai = New LrSystemCore.MultiSelect()
        Me.lblTrangThai = New System.Windows.Forms.Label()
        Me.mtsPhong = New LrSystemCore.MultiSelect()
        Me.mtsNoiLamViec = New LrSystemCore.MultiSelect()
        Me.mtsDoiTuong = New LrSystemCore.MultiSelect()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.mtsKhoa = New LrSystemCore.MultiSelect()
        Me.grgNhom = New LrSystemCore.GridGrouper(Me.components)
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        Me.btnDuyetLamCLS.ExPanel.SuspendLayout()
        Me.btnDuyetLamCLS.SuspendLayout()
        Me.pnlNvDuyetCLS.SuspendLayout()
        Me.pnlNgayDuyetCLS.SuspendLayout()
        Me.btnChay.ExPanel.SuspendLayout()
        Me.btnChay.SuspendLayout()
        Me.pnlSuaNgayTt.SuspendLayout()
        Me.pnlKetThucKb.SuspendLayout()
        Me.fpnInfo.SuspendLayout()
        Me.fpnExecState.SuspendLayout()
        CType(Me.dtgDanhSachBN, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsAction.SuspendLayout()
        Me.fpnNap.SuspendLayout()
        Me.fpnExButtons.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.pnlNap.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Controls.Add(Me.fpnInfo)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 646)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1264, 36)
        Me.pnlFooter.TabIndex = 0
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnExcel)
        Me.fpnButons.Controls.Add(Me.btnXoaBenhNhan)
        Me.fpnButons.Controls.Add(Me.btnDuyetLamCLS)
        Me.fpnButons.Controls.Add(Me.btnXoaCLS)
        Me.fpnButons.Controls.Add(Me.btnChay)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(593, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(671, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(558, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(110, 30)
        Me.btnThoat.TabIndex = 5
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
        Me.btnExcel.Location = New System.Drawing.Point(445, 3)
        Me.btnExcel.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnExcel.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnExcel.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.Size = New System.Drawing.Size(110, 30)
        Me.btnExcel.TabIndex = 4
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
        Me.btnXoaBenhNhan.Location = New System.Drawing.Point(337, 3)
        Me.btnXoaBenhNhan.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnXoaBenhNhan.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnXoaBenhNhan.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnXoaBenhNhan.Name = "btnXoaBenhNhan"
        Me.btnXoaBenhNhan.Size = New System.Drawing.Size(105, 30)
        Me.btnXoaBenhNhan.TabIndex = 3
        Me.btnXoaBenhNhan.Text = "      &Xóa BN"
        Me.ToolTip.SetToolTip(Me.btnXoaBenhNhan, "Xóa bệnh nhân (chỉ những bệnh nhân có thể xóa)")
        Me.btnXoaBenhNhan.UseVisualStyleBackColor = True
        '
        'btnDuyetLamCLS
        '
        Me.btnDuyetLamCLS.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnDuyetLamCLS.ExPanel.Controls.Add(Me.chkSuaNvDuyetCLS)
        Me.btnDuyetLamCLS.ExPanel.Controls.Add(Me.chkSuaNgayDuyetCLS)
        Me.btnDuyetLamCLS.ExPanel.Controls.Add(Me.pnlNvDuyetCLS)
        Me.btnDuyetLamCLS.ExPanel.Controls.Add(Me.pnlNgayDuyetCLS)
        Me.btnDuyetLamCLS.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuyetLamCLS.ExPanel.Location = New System.Drawing.Point(793, 516)
        Me.btnDuyetLamCLS.ExPanel.Name = "ExPanel"
        Me.btnDuyetLamCLS.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnDuyetLamCLS.ExPanel.Size = New System.Drawing.Size(471, 133)
        Me.btnDuyetLamCLS.ExPanel.TabIndex = 0
        Me.btnDuyetLamCLS.ExPanelSize = New System.Drawing.Size(471, 133)
        Me.btnDuyetLamCLS.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDuyetLamCLS.Image = My.Resources.Resources.Done
        Me.btnDuyetLamCLS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyetLamCLS.Location = New System.Drawing.Point(224, 3)
        Me.btnDuyetLamCLS.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnDuyetLamCLS.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnDuyetLamCLS.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnDuyetLamCLS.Name = "btnDuyetLamCLS"
        Me.btnDuyetLamCLS.Padding = New System.Windows.Forms.Padding(5, 2, 0, 2)
        Me.btnDuyetLamCLS.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDuyetLamCLS.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDuyetLamCLS.ShowPopupDirection = LrSystemCore.ShowPopupDirections.AutoFitDirection
        Me.btnDuyetLamCLS.Size = New System.Drawing.Size(110, 30)
        Me.btnDuyetLamCLS.SplitImage = CType(resources.GetObject("btnDuyetLamCLS.SplitImage"), System.Drawing.Image)
        Me.btnDuyetLamCLS.TabIndex = 2
        Me.btnDuyetLamCLS.Text = "     &Duyệt CLS"
        Me.ToolTip.SetToolTip(Me.btnDuyetLamCLS, "Duyệt làm cho các chỉ định CLS chưa làm.")
        Me.btnDuyetLamCLS.UseVisualStyleBackColor = True
        '
        'chkSuaNvDuyetCLS
        '
        Me.chkSuaNvDuyetCLS.AutoSize = True
        Me.chkSuaNvDuyetCLS.Location = New System.Drawing.Point(5, 84)
        Me.chkSuaNvDuyetCLS.Name = "chkSuaNvDuyetCLS"
        Me.chkSuaNvDuyetCLS.Size = New System.Drawing.Size(455, 20)
        Me.chkSuaNvDuyetCLS.TabIndex = 1
        Me.chkSuaNvDuyetCLS.Text = "Sửa nhân viên duyệt làm CLS thành (Không tích lấy nhân viên đăng nhập)"
        Me.chkSuaNvDuyetCLS.UseVisualStyleBackColor = True
        '
        'chkSuaNgayDuyetCLS
        '
        Me.chkSuaNgayDuyetCLS.AutoSize = True
        Me.chkSuaNgayDuyetCLS.Location = New System.Drawing.Point(5, 4)
        Me.chkSuaNgayDuyetCLS.Name = "chkSuaNgayDuyetCLS"
        Me.chkSuaNgayDuyetCLS.Size = New System.Drawing.Size(401, 20)
        Me.chkSuaNgayDuyetCLS.TabIndex = 1
        Me.chkSuaNgayDuyetCLS.Text = "Sửa ngày duyệt làm CLS thành (Không tích lấy ngày giờ hiện tại)"
        Me.chkSuaNgayDuyetCLS.UseVisualStyleBackColor = True
        '
        'pnlNvDuyetCLS
        '
        Me.pnlNvDuyetCLS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNvDuyetCLS.Controls.Add(Me.txtNhanVien)
        Me.pnlNvDuyetCLS.Controls.Add(Me.Label4)
        Me.pnlNvDuyetCLS.Enabled = False
        Me.pnlNvDuyetCLS.Location = New System.Drawing.Point(1, 105)
        Me.pnlNvDuyetCLS.Name = "pnlNvDuyetCLS"
        Me.pnlNvDuyetCLS.Size = New System.Drawing.Size(469, 27)
        Me.pnlNvDuyetCLS.TabIndex = 3
        '
        'txtNhanVien
        '
        Me.txtNhanVien.AutoFitDropDownWidth = False
        Me.txtNhanVien.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanVien.CodeColumnWidth = 30
        Me.txtNhanVien.CodeMember = "manv"
        Me.txtNhanVien.DisplayMember = "tennv"
        Me.txtNhanVien.DropDownWidth = 250
        Me.txtNhanVien.ExCodeColumnWidth = 30
        Me.txtNhanVien.Image = CType(resources.GetObject("txtNhanVien.Image"), System.Drawing.Image)
        Me.txtNhanVien.Location = New System.Drawing.Point(126, 1)
        Me.txtNhanVien.Name = "txtNhanVien"
        Me.txtNhanVien.Size = New System.Drawing.Size(223, 22)
        Me.txtNhanVien.TabIndex = 1
        Me.txtNhanVien.Tag = resources.GetObject("txtNhanVien.Tag")
        Me.txtNhanVien.ValueMember = "manv"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(36, 4)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Nhân viên"
        '
        'pnlNgayDuyetCLS
        '
        Me.pnlNgayDuyetCLS.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlNgayDuyetCLS.Controls.Add(Me.uctGioDuyetCLS)
        Me.pnlNgayDuyetCLS.Controls.Add(Me.rbbDuyetTheoNgayDk)
        Me.pnlNgayDuyetCLS.Controls.Add(Me.rbbNgayDuyetNhap)
        Me.pnlNgayDuyetCLS.Controls.Add(Me.uctNgayDuyetCLS)
        Me.pnlNgayDuyetCLS.Enabled = False
        Me.pnlNgayDuyetCLS.Location = New System.Drawing.Point(1, 25)
        Me.pnlNgayDuyetCLS.Name = "pnlNgayDuyetCLS"
        Me.pnlNgayDuyetCLS.Size = New System.Drawing.Size(469, 56)
        Me.pnlNgayDuyetCLS.TabIndex = 3
        '
        'uctGioDuyetCLS
        '
        Me.uctGioDuyetCLS.BackColor = System.Drawing.SystemColors.Window
        Me.uctGioDuyetCLS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctGioDuyetCLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctGioDuyetCLS.Location = New System.Drawing.Point(297, 3)
        Me.uctGioDuyetCLS.LrHienChon = False
        Me.uctGioDuyetCLS.LrKieuNhap = LrSystemCore.KieuNhapNgay.Gio
        Me.uctGioDuyetCLS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctGioDuyetCLS.Name = "uctGioDuyetCLS"
        Me.uctGioDuyetCLS.Size = New System.Drawing.Size(38, 22)
        Me.uctGioDuyetCLS.TabIndex = 2
        Me.uctGioDuyetCLS.Value = New Date(CType(0, Long))
        '
        'rbbDuyetTheoNgayDk
        '
        Me.rbbDuyetTheoNgayDk.AutoSize = True
        Me.rbbDuyetTheoNgayDk.Checked = True
        Me.rbbDuyetTheoNgayDk.Location = New System.Drawing.Point(36, 3)
        Me.rbbDuyetTheoNgayDk.Name = "rbbDuyetTheoNgayDk"
        Me.rbbDuyetTheoNgayDk.Size = New System.Drawing.Size(181, 20)
        Me.rbbDuyetTheoNgayDk.TabIndex = 0
        Me.rbbDuyetTheoNgayDk.TabStop = True
        Me.rbbDuyetTheoNgayDk.Text = "Lấy theo ngày đăng ký lúc"
        Me.ToolTip.SetToolTip(Me.rbbDuyetTheoNgayDk, "Lấy ngày duyệt làm CLS là ngày đăng ký của bệnh nhân, giờ là giờ nhập vào")
        Me.rbbDuyetTheoNgayDk.UseVisualStyleBackColor = True
        '
        'rbbNgayDuyetNhap
        '
        Me.rbbNgayDuyetNhap.AutoSize = True
        Me.rbbNgayDuyetNhap.Location = New System.Drawing.Point(36, 28)
        Me.rbbNgayDuyetNhap.Name = "rbbNgayDuyetNhap"
        Me.rbbNgayDuyetNhap.Size = New System.Drawing.Size(156, 20)
        Me.rbbNgayDuyetNhap.TabIndex = 0
        Me.rbbNgayDuyetNhap.Text = "Lấy ngày duyệt làm là"
        Me.ToolTip.SetToolTip(Me.rbbNgayDuyetNhap, "Lấy ngày duyệt làm cho tất cả bệnh nhân là ngày được nhập vào")
        Me.rbbNgayDuyetNhap.UseVisualStyleBackColor = True
        '
        'uctNgayDuyetCLS
        '
        Me.uctNgayDuyetCLS.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayDuyetCLS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayDuyetCLS.Enabled = False
        Me.uctNgayDuyetCLS.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayDuyetCLS.Location = New System.Drawing.Point(225, 28)
        Me.uctNgayDuyetCLS.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayDuyetCLS.Name = "uctNgayDuyetCLS"
        Me.uctNgayDuyetCLS.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayDuyetCLS.TabIndex = 1
        Me.uctNgayDuyetCLS.Value = New Date(CType(0, Long))
        '
        'btnXoaCLS
        '
        Me.btnXoaCLS.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoaCLS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoaCLS.Image = My.Resources.Resources.Xoa
        Me.btnXoaCLS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoaCLS.Location = New System.Drawing.Point(116, 3)
        Me.btnXoaCLS.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnXoaCLS.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnXoaCLS.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnXoaCLS.Name = "btnXoaCLS"
        Me.btnXoaCLS.Size = New System.Drawing.Size(105, 30)
        Me.btnXoaCLS.TabIndex = 1
        Me.btnXoaCLS.Text = "      &Xóa CLS"
        Me.ToolTip.SetToolTip(Me.btnXoaCLS, "Xóa chỉ định CLS chưa làm.")
        Me.btnXoaCLS.UseVisualStyleBackColor = True
        '
        'btnChay
        '
        Me.btnChay.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnChay.ExPanel.Controls.Add(Me.pnlSuaNgayTt)
        Me.btnChay.ExPanel.Controls.Add(Me.pnlKetThucKb)
        Me.btnChay.ExPanel.Controls.Add(Me.chkSuaNgayTt)
        Me.btnChay.ExPanel.Controls.Add(Me.chkBatBuocKham)
        Me.btnChay.ExPanel.Controls.Add(Me.chkTdKetThucKB)
        Me.btnChay.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnChay.ExPanel.Location = New System.Drawing.Point(596, 411)
        Me.btnChay.ExPanel.Name = "ExPanel"
        Me.btnChay.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnChay.ExPanel.Size = New System.Drawing.Size(467, 238)
        Me.btnChay.ExPanel.TabIndex = 0
        Me.btnChay.ExPanelSize = New System.Drawing.Size(467, 238)
        Me.btnChay.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChay.Image = My.Resources.Resources.Run
        Me.btnChay.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChay.Location = New System.Drawing.Point(3, 3)
        Me.btnChay.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnChay.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnChay.Name = "btnChay"
        Me.btnChay.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnChay.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnChay.ShowPopupDirection = LrSystemCore.ShowPopupDirections.AutoFitDirection
        Me.btnChay.Size = New System.Drawing.Size(110, 30)
        Me.btnChay.SplitImage = CType(resources.GetObject("btnChay.SplitImage"), System.Drawing.Image)
        Me.btnChay.TabIndex = 0
        Me.btnChay.Text = "      &Chạy (F12)"
        Me.ToolTip.SetToolTip(Me.btnChay, "Chạy (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Chạy thanh toán viện phí ngoại trú cho các bệnh nhân được chọn trong" & _
        " danh sách bệnh nhân đã nạp.")
        Me.btnChay.UseVisualStyleBackColor = True
        '
        'pnlSuaNgayTt
        '
        Me.pnlSuaNgayTt.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlSuaNgayTt.Controls.Add(Me.uctNgayTt)
        Me.pnlSuaNgayTt.Controls.Add(Me.rbbNgayTtNhap)
        Me.pnlSuaNgayTt.Controls.Add(Me.rbbNgayTtTheoNgayRv)
        Me.pnlSuaNgayTt.Location = New System.Drawing.Point(1, 179)
        Me.pnlSuaNgayTt.Name = "pnlSuaNgayTt"
        Me.pnlSuaNgayTt.Size = New System.Drawing.Size(465, 58)
        Me.pnlSuaNgayTt.TabIndex = 1
        '
        'uctNgayTt
        '
        Me.uctNgayTt.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayTt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayTt.Enabled = False
        Me.uctNgayTt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayTt.Location = New System.Drawing.Point(301, 26)
        Me.uctNgayTt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayTt.Name = "uctNgayTt"
        Me.uctNgayTt.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayTt.TabIndex = 1
        Me.uctNgayTt.Value = New Date(CType(0, Long))
        '
        'rbbNgayTtNhap
        '
        Me.rbbNgayTtNhap.AutoSize = True
        Me.rbbNgayTtNhap.Location = New System.Drawing.Point(29, 29)
        Me.rbbNgayTtNhap.Name = "rbbNgayTtNhap"
        Me.rbbNgayTtNhap.Size = New System.Drawing.Size(188, 20)
        Me.rbbNgayTtNhap.TabIndex = 0
        Me.rbbNgayTtNhap.Text = "Sửa  ngày thanh toán thành:"
        Me.rbbNgayTtNhap.UseVisualStyleBackColor = True
        '
        'rbbNgayTtTheoNgayRv
        '
        Me.rbbNgayTtTheoNgayRv.AutoSize = True
        Me.rbbNgayTtTheoNgayRv.Checked = True
        Me.rbbNgayTtTheoNgayRv.Location = New System.Drawing.Point(29, 3)
        Me.rbbNgayTtTheoNgayRv.Name = "rbbNgayTtTheoNgayRv"
        Me.rbbNgayTtTheoNgayRv.Size = New System.Drawing.Size(291, 20)
        Me.rbbNgayTtTheoNgayRv.TabIndex = 0
        Me.rbbNgayTtTheoNgayRv.TabStop = True
        Me.rbbNgayTtTheoNgayRv.Text = "Lấy ngày thanh toán theo kết thúc khám bệnh"
        Me.rbbNgayTtTheoNgayRv.UseVisualStyleBackColor = True
        '
        'pnlKetThucKb
        '
        Me.pnlKetThucKb.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlKetThucKb.Controls.Add(Me.uctNgayDkGioRv)
        Me.pnlKetThucKb.Controls.Add(Me.uctNgayKtKham)
        Me.pnlKetThucKb.Controls.Add(Me.rbbNgayRvNhap)
        Me.pnlKetThucKb.Controls.Add(Me.rbbNgayRvNgayDk)
        Me.pnlKetThucKb.Controls.Add(Me.rbbNgayRvNgayBnMax)
        Me.pnlKetThucKb.Controls.Add(Me.rbbNgayRvHienTai)
        Me.pnlKetThucKb.Location = New System.Drawing.Point(1, 26)
        Me.pnlKetThucKb.Name = "pnlKetThucKb"
        Me.pnlKetThucKb.Size = New System.Drawing.Size(465, 105)
        Me.pnlKetThucKb.TabIndex = 1
        '
        'uctNgayDkGioRv
        '
        Me.uctNgayDkGioRv.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayDkGioRv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayDkGioRv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayDkGioRv.Location = New System.Drawing.Point(372, 28)
        Me.uctNgayDkGioRv.LrHienChon = False
        Me.uctNgayDkGioRv.LrKieuNhap = LrSystemCore.KieuNhapNgay.Gio
        Me.uctNgayDkGioRv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayDkGioRv.Name = "uctNgayDkGioRv"
        Me.uctNgayDkGioRv.Size = New System.Drawing.Size(38, 22)
        Me.uctNgayDkGioRv.TabIndex = 2
        Me.uctNgayDkGioRv.Value = New Date(CType(0, Long))
        '
        'uctNgayKtKham
        '
        Me.uctNgayKtKham.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayKtKham.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayKtKham.Enabled = False
        Me.uctNgayKtKham.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayKtKham.Location = New System.Drawing.Point(301, 81)
        Me.uctNgayKtKham.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayKtKham.Name = "uctNgayKtKham"
        Me.uctNgayKtKham.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayKtKham.TabIndex = 1
        Me.uctNgayKtKham.Value = New Date(CType(0, Long))
        '
        'rbbNgayRvNhap
        '
        Me.rbbNgayRvNhap.AutoSize = True
        Me.rbbNgayRvNhap.Location = New System.Drawing.Point(29, 81)
        Me.rbbNgayRvNhap.Name = "rbbNgayRvNhap"
        Me.rbbNgayRvNhap.Size = New System.Drawing.Size(241, 20)
        Me.rbbNgayRvNhap.TabIndex = 0
        Me.rbbNgayRvNhap.Text = "Sửa  ngày kết thúc khám bệnh thành:"
        Me.rbbNgayRvNhap.UseVisualStyleBackColor = True
        '
        'rbbNgayRvNgayDk
        '
        Me.rbbNgayRvNgayDk.AutoSize = True
        Me.rbbNgayRvNgayDk.Checked = True
        Me.rbbNgayRvNgayDk.Location = New System.Drawing.Point(29, 29)
        Me.rbbNgayRvNgayDk.Name = "rbbNgayRvNgayDk"
        Me.rbbNgayRvNgayDk.Size = New System.Drawing.Size(331, 20)
        Me.rbbNgayRvNgayDk.TabIndex = 0
        Me.rbbNgayRvNgayDk.TabStop = True
        Me.rbbNgayRvNgayDk.Text = "Lấy ngày kết thúc khám bệnh theo ngày đăng ký lúc"
        Me.rbbNgayRvNgayDk.UseVisualStyleBackColor = True
        '
        'rbbNgayRvNgayBnMax
        '
        Me.rbbNgayRvNgayBnMax.AutoSize = True
        Me.rbbNgayRvNgayBnMax.Location = New System.Drawing.Point(29, 55)
        Me.rbbNgayRvNgayBnMax.Name = "rbbNgayRvNgayBnMax"
        Me.rbbNgayRvNgayBnMax.Size = New System.Drawing.Size(328, 20)
        Me.rbbNgayRvNgayBnMax.TabIndex = 0
        Me.rbbNgayRvNgayBnMax.Text = "Lấy theo ngày lớn nhất trên hệ thống của bệnh nhân"
        Me.rbbNgayRvNgayBnMax.UseVisualStyleBackColor = True
        '
        'rbbNgayRvHienTai
        '
        Me.rbbNgayRvHienTai.AutoSize = True
        Me.rbbNgayRvHienTai.Location = New System.Drawing.Point(29, 3)
        Me.rbbNgayRvHienTai.Name = "rbbNgayRvHienTai"
        Me.rbbNgayRvHienTai.Size = New System.Drawing.Size(305, 20)
        Me.rbbNgayRvHienTai.TabIndex = 0
        Me.rbbNgayRvHienTai.Text = "Lấy ngày kết thúc khám bệnh theo ngày hiện tại"
        Me.rbbNgayRvHienTai.UseVisualStyleBackColor = True
        '
        'chkSuaNgayTt
        '
        Me.chkSuaNgayTt.AutoSize = True
        Me.chkSuaNgayTt.Checked = True
        Me.chkSuaNgayTt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSuaNgayTt.Location = New System.Drawing.Point(6, 158)
        Me.chkSuaNgayTt.Name = "chkSuaNgayTt"
        Me.chkSuaNgayTt.Size = New System.Drawing.Size(405, 20)
        Me.chkSuaNgayTt.TabIndex = 0
        Me.chkSuaNgayTt.Text = "Sửa ngày thanh toán thành (Không tích lấy theo ngày giờ hiện tại)"
        Me.chkSuaNgayTt.UseVisualStyleBackColor = True
        '
        'chkBatBuocKham
        '
        Me.chkBatBuocKham.AutoSize = True
        Me.chkBatBuocKham.Checked = True
        Me.chkBatBuocKham.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBatBuocKham.Location = New System.Drawing.Point(30, 134)
        Me.chkBatBuocKham.Name = "chkBatBuocKham"
        Me.chkBatBuocKham.Size = New System.Drawing.Size(275, 20)
        Me.chkBatBuocKham.TabIndex = 0
        Me.chkBatBuocKham.Text = "Chỉ kết thúc khám cho bệnh nhân đã khám"
        Me.ToolTip.SetToolTip(Me.chkBatBuocKham, "Chỉ tự động kết thúc khám bệnh cho bệnh nhân đã khám")
        Me.chkBatBuocKham.UseVisualStyleBackColor = True
        '
        'chkTdKetThucKB
        '
        Me.chkTdKetThucKB.AutoSize = True
        Me.chkTdKetThucKB.Checked = True
        Me.chkTdKetThucKB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTdKetThucKB.Location = New System.Drawing.Point(6, 4)
        Me.chkTdKetThucKB.Name = "chkTdKetThucKB"
        Me.chkTdKetThucKB.Size = New System.Drawing.Size(284, 20)
        Me.chkTdKetThucKB.TabIndex = 0
        Me.chkTdKetThucKB.Text = "Tự động kết thúc khám bệnh cho bệnh nhân"
        Me.chkTdKetThucKB.UseVisualStyleBackColor = True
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
        Me.fpnInfo.TabIndex = 8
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
        Me.fpnExecState.TabIndex = 6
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
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        Me.ToolTip.ShowAlways = True
        '
        'lblAiLam
        '
        Me.lblAiLam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAiLam.AutoSize = True
        Me.lblAiLam.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAiLam.Location = New System.Drawing.Point(1207, 6)
        Me.lblAiLam.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lblAiLam.Size = New System.Drawing.Size(54, 16)
        Me.lblAiLam.TabIndex = 8
        Me.lblAiLam.TabStop = True
        Me.lblAiLam.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.lblAiLam, "Xem thông tin liên quan đến lịch sử chạy thanh toán viện phí ngoại trú.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(7, 34)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(57, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "&Từ ngày"
        Me.ToolTip.SetToolTip(Me.Label3, "Ngày đăng ký từ ngày")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(221, 34)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(65, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Đến n&gày"
        Me.ToolTip.SetToolTip(Me.Label5, "Ngày đăng ký đến ngày")
        '
        'btnNap
        '
        Me.btnNap.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNap.Image = My.Resources.Resources.Load
        Me.btnNap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNap.Location = New System.Drawing.Point(8, 2)
        Me.btnNap.Margin = New System.Windows.Forms.Padding(8, 2, 3, 3)
        Me.btnNap.Name = "btnNap"
        Me.btnNap.Size = New System.Drawing.Size(105, 30)
        Me.btnNap.TabIndex = 0
        Me.btnNap.Text = "      &Nạp (F5)"
        Me.ToolTip.SetToolTip(Me.btnNap, "Nạp (F5)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Nạp danh sách bệnh nhân từ danh sách Mã KCB đã nhập.")
        Me.btnNap.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(61, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "&Khoa HT"
        Me.ToolTip.SetToolTip(Me.Label2, "Khoa hiện tại của bệnh nhân")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(347, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(69, 16)
        Me.Label6.TabIndex = 6
        Me.Label6.Text = "&Phòng HT"
        Me.ToolTip.SetToolTip(Me.Label6, "Phòng hiện tại của bệnh nhân")
        '
        'lblMore
        '
        Me.lblMore.AutoSize = True
        Me.lblMore.Location = New System.Drawing.Point(6, 9)
        Me.lblMore.Name = "lblMore"
        Me.lblMore.Size = New System.Drawing.Size(68, 16)
        Me.lblMore.TabIndex = 1
        Me.lblMore.TabStop = True
        Me.lblMore.Text = "Nhiều hơn"
        Me.ToolTip.SetToolTip(Me.lblMore, "Bấm vào đây để hiển thị tất cả điều kiện chọn")
        '
        'lblNoiLamViec
        '
        Me.lblNoiLamViec.AutoSize = True
        Me.lblNoiLamViec.Location = New System.Drawing.Point(7, 113)
        Me.lblNoiLamViec.Name = "lblNoiLamViec"
        Me.lblNoiLamViec.Size = New System.Drawing.Size(69, 16)
        Me.lblNoiLamViec.TabIndex = 6
        Me.lblNoiLamViec.Text = "Nơi L.Việc"
        Me.ToolTip.SetToolTip(Me.lblNoiLamViec, "Nơi làm việc")
        Me.lblNoiLamViec.Visible = False
        '
        'dtgDanhSachBN
        '
        Me.dtgDanhSachBN.AllowUserToAddRows = False
        Me.dtgDanhSachBN.AllowUserToResizeRows = False
        Me.dtgDanhSachBN.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDanhSachBN.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dtgDanhSachBN.ColumnHeadersHeight = 28
        Me.dtgDanhSachBN.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDanhSachBN.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcMaKCB, Me.dtcHoTen, Me.dtcNgaySinh, Me.dtcNgayDK, Me.dtcDoiTuong, Me.dtcTongChiPhi, Me.dtcDaRaVien, Me.dtcNgayRV, Me.dtcKhoaRv, Me.dtcDaNhapVien, Me.dtcDaThuHet, Me.dtcDaXongCLS, Me.dtcXongPTTT, Me.dtcTrangThai, Me.dtcPhongCoCLSChuaLam, Me.dtcXemCLS})
        Me.dtgDanhSachBN.ContextMenuStrip = Me.cmsAction
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgDanhSachBN.DefaultCellStyle = DataGridViewCellStyle13
        Me.dtgDanhSachBN.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDanhSachBN.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDanhSachBN.EnableHeadersVisualStyles = False
        Me.dtgDanhSachBN.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgDanhSachBN.Location = New System.Drawing.Point(0, 170)
        Me.dtgDanhSachBN.Name = "dtgDanhSachBN"
        Me.dtgDanhSachBN.ReadOnly = True
        Me.dtgDanhSachBN.RowHeadersWidth = 24
        Me.dtgDanhSachBN.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDanhSachBN.Size = New System.Drawing.Size(1264, 476)
        Me.dtgDanhSachBN.TabIndex = 1
        '
        'dtcChon
        '
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 40.0!
        Me.dtcChon.HeaderText = "Chọn"
        Me.dtcChon.Name = "dtcChon"
        Me.dtcChon.ReadOnly = True
        Me.dtcChon.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcChon.Width = 40
        '
        'dtcMaKCB
        '
        Me.dtcMaKCB.DataPropertyName = "makcb"
        Me.dtcMaKCB.FillWeight = 85.0!
        Me.dtcMaKCB.HeaderText = "Mã KCB"
        Me.dtcMaKCB.Name = "dtcMaKCB"
        Me.dtcMaKCB.ReadOnly = True
        Me.dtcMaKCB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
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
        Me.dtcHoTen.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcHoTen.ToolTipText = "Họ và tên của bệnh nhân"
        Me.dtcHoTen.Width = 150
        '
        'dtcNgaySinh
        '
        Me.dtcNgaySinh.DataPropertyName = "ngaysinh"
        Me.dtcNgaySinh.FillWeight = 85.0!
        Me.dtcNgaySinh.HeaderText = "Ngày sinh"
        Me.dtcNgaySinh.Name = "dtcNgaySinh"
        Me.dtcNgaySinh.ReadOnly = True
        Me.dtcNgaySinh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgaySinh.ToolTipText = "Ngày sinh"
        Me.dtcNgaySinh.Width = 85
        '
        'dtcNgayDK
        '
        Me.dtcNgayDK.DataPropertyName = "ngaydk"
        Me.dtcNgayDK.FillWeight = 85.0!
        Me.dtcNgayDK.HeaderText = "Ngày ĐK"
        Me.dtcNgayDK.Name = "dtcNgayDK"
        Me.dtcNgayDK.ReadOnly = True
        Me.dtcNgayDK.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayDK.ToolTipText = "Ngày đăng ký"
        Me.dtcNgayDK.Width = 85
        '
        'dtcDoiTuong
        '
        Me.dtcDoiTuong.DataPropertyName = "tendoituong"
        Me.dtcDoiTuong.FillWeight = 85.0!
        Me.dtcDoiTuong.HeaderText = "Đối tượng"
        Me.dtcDoiTuong.Name = "dtcDoiTuong"
        Me.dtcDoiTuong.ReadOnly = True
        Me.dtcDoiTuong.ToolTipText = "Đối tượng"
        Me.dtcDoiTuong.Width = 85
        '
        'dtcTongChiPhi
        '
        Me.dtcTongChiPhi.DataPropertyName = "tongchiphi"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        Me.dtcTongChiPhi.DefaultCellStyle = DataGridViewCellStyle9
        Me.dtcTongChiPhi.FillWeight = 85.0!
        Me.dtcTongChiPhi.HeaderText = "Tổng CP"
        Me.dtcTongChiPhi.Name = "dtcTongChiPhi"
        Me.dtcTongChiPhi.ReadOnly = True
        Me.dtcTongChiPhi.ToolTipText = "Tổng chi phí"
        Me.dtcTongChiPhi.Width = 85
        '
        'dtcDaRaVien
        '
        Me.dtcDaRaVien.DataPropertyName = "darv"
        Me.dtcDaRaVien.FillWeight = 35.0!
        Me.dtcDaRaVien.HeaderText = "R.V"
        Me.dtcDaRaVien.Name = "dtcDaRaVien"
        Me.dtcDaRaVien.ReadOnly = True
        Me.dtcDaRaVien.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaRaVien.ToolTipText = "Đã đăng ký ra viện (Kết thúc khám bệnh)"
        Me.dtcDaRaVien.Visible = False
        Me.dtcDaRaVien.Width = 35
        '
        'dtcNgayRV
        '
        Me.dtcNgayRV.DataPropertyName = "ngayrv"
        Me.dtcNgayRV.FillWeight = 85.0!
        Me.dtcNgayRV.HeaderText = "Ngày RV"
        Me.dtcNgayRV.Name = "dtcNgayRV"
        Me.dtcNgayRV.ReadOnly = True
        Me.dtcNgayRV.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayRV.ToolTipText = "Ngày đăng ký ra viện (Kết thúc khám bệnh)"
        Me.dtcNgayRV.Width = 85
        '
        'dtcKhoaRv
        '
        Me.dtcKhoaRv.DataPropertyName = "tenkkrv"
        Me.dtcKhoaRv.HeaderText = "Khoa RV"
        Me.dtcKhoaRv.Name = "dtcKhoaRv"
        Me.dtcKhoaRv.ReadOnly = True
        Me.dtcKhoaRv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcKhoaRv.ToolTipText = "Khoa đăng ký ra viện (Kết thúc khám bệnh)"
        '
        'dtcDaNhapVien
        '
        Me.dtcDaNhapVien.DataPropertyName = "dadangkynv"
        Me.dtcDaNhapVien.FillWeight = 55.0!
        Me.dtcDaNhapVien.HeaderText = "N.Viện"
        Me.dtcDaNhapVien.Name = "dtcDaNhapVien"
        Me.dtcDaNhapVien.ReadOnly = True
        Me.dtcDaNhapVien.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaNhapVien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcDaNhapVien.Width = 55
        '
        'dtcDaThuHet
        '
        Me.dtcDaThuHet.DataPropertyName = "dathuhet"
        Me.dtcDaThuHet.FillWeight = 55.0!
        Me.dtcDaThuHet.HeaderText = "T.Hết"
        Me.dtcDaThuHet.Name = "dtcDaThuHet"
        Me.dtcDaThuHet.ReadOnly = True
        Me.dtcDaThuHet.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaThuHet.ToolTipText = "Bệnh nhân đã thu hết tất cả chi phí"
        Me.dtcDaThuHet.Width = 55
        '
        'dtcDaXongCLS
        '
        Me.dtcDaXongCLS.DataPropertyName = "daxongcls"
        Me.dtcDaXongCLS.FillWeight = 55.0!
        Me.dtcDaXongCLS.HeaderText = "X.CLS"
        Me.dtcDaXongCLS.Name = "dtcDaXongCLS"
        Me.dtcDaXongCLS.ReadOnly = True
        Me.dtcDaXongCLS.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaXongCLS.ToolTipText = "Bệnh nhân đã làm xong tất cả các dịch vụ CLS"
        Me.dtcDaXongCLS.Width = 55
        '
        'dtcXongPTTT
        '
        Me.dtcXongPTTT.DataPropertyName = "daxongpttt"
        Me.dtcXongPTTT.FillWeight = 55.0!
        Me.dtcXongPTTT.HeaderText = "X.PTTT"
        Me.dtcXongPTTT.Name = "dtcXongPTTT"
        Me.dtcXongPTTT.ReadOnly = True
        Me.dtcXongPTTT.Width = 55
        '
        'dtcTrangThai
        '
        Me.dtcTrangThai.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTrangThai.DataPropertyName = "trangthai"
        Me.dtcTrangThai.HeaderText = "Trạng thái"
        Me.dtcTrangThai.MinimumWidth = 150
        Me.dtcTrangThai.Name = "dtcTrangThai"
        Me.dtcTrangThai.ReadOnly = True
        Me.dtcTrangThai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTrangThai.ToolTipText = "Trạng thái"
        '
        'dtcPhongCoCLSChuaLam
        '
        Me.dtcPhongCoCLSChuaLam.DataPropertyName = "phongchuaxongcls"
        Me.dtcPhongCoCLSChuaLam.FillWeight = 150.0!
        Me.dtcPhongCoCLSChuaLam.HeaderText = "Phòng chưa xong CLS"
        Me.dtcPhongCoCLSChuaLam.Name = "dtcPhongCoCLSChuaLam"
        Me.dtcPhongCoCLSChuaLam.ReadOnly = True
        Me.dtcPhongCoCLSChuaLam.ToolTipText = "Danh sách các phòng mà bệnh nhân có các dịch vụ CLS chưa làm"
        Me.dtcPhongCoCLSChuaLam.Visible = False
        Me.dtcPhongCoCLSChuaLam.Width = 150
        '
        'dtcXemCLS
        '
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.dtcXemCLS.DefaultCellStyle = DataGridViewCellStyle10
        Me.dtcXemCLS.FillWeight = 40.0!
        Me.dtcXemCLS.HeaderText = "Xem"
        Me.dtcXemCLS.Name = "dtcXemCLS"
        Me.dtcXemCLS.ReadOnly = True
        Me.dtcXemCLS.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcXemCLS.Text = "..."
        Me.dtcXemCLS.ToolTipText = "Xem danh sách các chỉ định CLS chưa làm của bệnh nhân"
        Me.dtcXemCLS.Width = 40
        '
        'cmsAction
        '
        Me.cmsAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTatCa, Me.mnuDaKetThucKB, Me.mnuChuaKetThucKB, Me.mnuBoChonTatCa})
        Me.cmsAction.Name = "cmsAction"
        Me.cmsAction.Size = New System.Drawing.Size(334, 92)
        '
        'mnuChonTatCa
        '
        Me.mnuChonTatCa.Name = "mnuChonTatCa"
        Me.mnuChonTatCa.Size = New System.Drawing.Size(333, 22)
        Me.mnuChonTatCa.Text = "Chọn tất cả"
        '
        'mnuDaKetThucKB
        '
        Me.mnuDaKetThucKB.Name = "mnuDaKetThucKB"
        Me.mnuDaKetThucKB.Size = New System.Drawing.Size(333, 22)
        Me.mnuDaKetThucKB.Text = "Chọn tất cả bệnh nhân đã kết thúc khám bệnh"
        '
        'mnuChuaKetThucKB
        '
        Me.mnuChuaKetThucKB.Name = "mnuChuaKetThucKB"
        Me.mnuChuaKetThucKB.Size = New System.Drawing.Size(333, 22)
        Me.mnuChuaKetThucKB.Text = "Chọn tất cả bệnh nhân chưa kết thúc khám bệnh"
        '
        'mnuBoChonTatCa
        '
        Me.mnuBoChonTatCa.Name = "mnuBoChonTatCa"
        Me.mnuBoChonTatCa.Size = New System.Drawing.Size(333, 22)
        Me.mnuBoChonTatCa.Text = "Bỏ chọn tất cả"
        '
        'fpnNap
        '
        Me.fpnNap.AutoSize = True
        Me.fpnNap.Controls.Add(Me.fpnExButtons)
        Me.fpnNap.Controls.Add(Me.grsTimChiTiet)
        Me.fpnNap.Controls.Add(Me.lblTim)
        Me.fpnNap.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnNap.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnNap.Location = New System.Drawing.Point(972, 0)
        Me.fpnNap.Name = "fpnNap"
        Me.fpnNap.Size = New System.Drawing.Size(292, 34)
        Me.fpnNap.TabIndex = 0
        Me.fpnNap.WrapContents = False
        '
        'fpnExButtons
        '
        Me.fpnExButtons.AutoSize = True
        Me.fpnExButtons.Controls.Add(Me.btnNap)
        Me.fpnExButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnExButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnExButtons.Location = New System.Drawing.Point(173, 0)
        Me.fpnExButtons.Margin = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnExButtons.Name = "fpnExButtons"
        Me.fpnExButtons.Size = New System.Drawing.Size(116, 35)
        Me.fpnExButtons.TabIndex = 2
        Me.fpnExButtons.WrapContents = False
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.DataGridView = Me.dtgDanhSachBN
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(40, 6)
        Me.grsTimChiTiet.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.Size = New System.Drawing.Size(127, 22)
        Me.grsTimChiTiet.TabIndex = 1
        Me.grsTimChiTiet.WatermarkText = "Tìm bệnh nhân..."
        '
        'lblTim
        '
        Me.lblTim.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTim.AutoSize = True
        Me.lblTim.Location = New System.Drawing.Point(3, 9)
        Me.lblTim.Margin = New System.Windows.Forms.Padding(3, 9, 3, 0)
        Me.lblTim.Name = "lblTim"
        Me.lblTim.Size = New System.Drawing.Size(31, 16)
        Me.lblTim.TabIndex = 0
        Me.lblTim.Text = "Tì&m"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "&Danh sách"
        '
        'cbxDanhSach
        '
        Me.cbxDanhSach.AutoFitDropDownWidth = False
        Me.cbxDanhSach.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.DropDownList
        Me.cbxDanhSach.DropDownWidth = 400
        Me.cbxDanhSach.Image = CType(resources.GetObject("cbxDanhSach.Image"), System.Drawing.Image)
        Me.cbxDanhSach.Items.AddRange(New Object() {"Bệnh nhân có thể tự động thanh toán", "Có chi phí chưa thu hết tiền (Không thể tự động thanh toán)", "Có CLS chưa làm (Không thể tự động thanh toán)", "Bệnh nhân chưa thu chi, chưa làm CLS (Có thể xóa bệnh nhân)"})
        Me.cbxDanhSach.Location = New System.Drawing.Point(92, 6)
        Me.cbxDanhSach.Name = "cbxDanhSach"
        Me.cbxDanhSach.Size = New System.Drawing.Size(324, 22)
        Me.cbxDanhSach.TabIndex = 1
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.Label8)
        Me.pnlHeader.Controls.Add(Me.rtxtMaKCB)
        Me.pnlHeader.Controls.Add(Me.pnlNap)
        Me.pnlHeader.Controls.Add(Me.lblAiLam)
        Me.pnlHeader.Controls.Add(Me.uctDenNgay)
        Me.pnlHeader.Controls.Add(Me.Label1)
        Me.pnlHeader.Controls.Add(Me.uctTuNgay)
        Me.pnlHeader.Controls.Add(Me.Label3)
        Me.pnlHeader.Controls.Add(Me.cbxDanhSach)
        Me.pnlHeader.Controls.Add(Me.Label5)
        Me.pnlHeader.Controls.Add(Me.mtsTrangThai)
        Me.pnlHeader.Controls.Add(Me.lblTrangThai)
        Me.pnlHeader.Controls.Add(Me.mtsPhong)
        Me.pnlHeader.Controls.Add(Me.Label6)
        Me.pnlHeader.Controls.Add(Me.mtsNoiLamViec)
        Me.pnlHeader.Controls.Add(Me.lblNoiLamViec)
        Me.pnlHeader.Controls.Add(Me.mtsDoiTuong)
        Me.pnlHeader.Controls.Add(Me.Label7)
        Me.pnlHeader.Controls.Add(Me.mtsKhoa)
        Me.pnlHeader.Controls.Add(Me.Label2)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1264, 170)
        Me.pnlHeader.TabIndex = 8
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(692, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(232, 16)
        Me.Label8.TabIndex = 11
        Me.Label8.Text = "Chỉ lấy những mã KCB được nhập sau:"
        '
        'rtxtMaKCB
        '
        Me.rtxtMaKCB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rtxtMaKCB.Location = New System.Drawing.Point(695, 31)
        Me.rtxtMaKCB.Name = "rtxtMaKCB"
        Me.rtxtMaKCB.Size = New System.Drawing.Size(563, 101)
        Me.rtxtMaKCB.TabIndex = 10
        Me.rtxtMaKCB.Text = ""
        '
        'pnlNap
        '
        Me.pnlNap.Controls.Add(Me.lblMore)
        Me.pnlNap.Controls.Add(Me.fpnNap)
        Me.pnlNap.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlNap.Location = New System.Drawing.Point(0, 136)
        Me.pnlNap.Name = "pnlNap"
        Me.pnlNap.Size = New System.Drawing.Size(1264, 34)
        Me.pnlNap.TabIndex = 9
        '
        'uctDenNgay
        '
        Me.uctDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctDenNgay.Location = New System.Drawing.Point(292, 31)
        Me.uctDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctDenNgay.Name = "uctDenNgay"
        Me.uctDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.uctDenNgay.TabIndex = 5
        Me.uctDenNgay.Value = New Date(CType(0, Long))
        '
        'uctTuNgay
        '
        Me.uctTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctTuNgay.Location = New System.Drawing.Point(92, 31)
        Me.uctTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctTuNgay.Name = "uctTuNgay"
        Me.uctTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.uctTuNgay.TabIndex = 3
        Me.uctTuNgay.Value = New Date(CType(0, Long))
        '
        'mtsTrangThai
        '
        Me.mtsTrangThai.DefaultSelectAll = True
        Me.mtsTrangThai.DisplayMember = "text"
        Me.mtsTrangThai.GridSearchTargetColums = ""
        Me.mtsTrangThai.Location = New System.Drawing.Point(432, 82)
        Me.mtsTrangThai.Name = "mtsTrangThai"
        Me.mtsTrangThai.Size = New System.Drawing.Size(247, 22)
        Me.mtsTrangThai.TabIndex = 7
        Me.mtsTrangThai.Text = "Không chọn"
        Me.mtsTrangThai.ValueMember = "val"
        '
        'lblTrangThai
        '
        Me.lblTrangThai.AutoSize = True
        Me.lblTrangThai.Location = New System.Drawing.Point(347, 85)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(68, 16)
        Me.lblTrangThai.TabIndex = 6
        Me.lblTrangThai.Text = "Trạng thái"
        '
        'mtsPhong
        '
        Me.mtsPhong.AutoFitDropDownWidth = False
        Me.mtsPhong.CodeMember = "maphong"
        Me.mtsPhong.DefaultSelectAll = True
        Me.mtsPhong.DescriptionMember = "tenkk"
        Me.mtsPhong.DisplayMember = "tenphong"
        Me.mtsPhong.DropDownWidth = 400
        Me.mtsPhong.GridSearchTargetColums = ""
        Me.mtsPhong.Location = New System.Drawing.Point(432, 56)
        Me.mtsPhong.Name = "mtsPhong"
        Me.mtsPhong.Size = New System.Drawing.Size(247, 22)
        Me.mtsPhong.TabIndex = 7
        Me.mtsPhong.Text = "Không chọn"
        Me.mtsPhong.ValueMember = "maphong"
        '
        'mtsNoiLamViec
        '
        Me.mtsNoiLamViec.CodeMember = "manoilamviec"
        Me.mtsNoiLamViec.DisplayMember = "tennoilamviec"
        Me.mtsNoiLamViec.GridSearchTargetColums = ""
        Me.mtsNoiLamViec.Location = New System.Drawing.Point(92, 110)
        Me.mtsNoiLamViec.Name = "mtsNoiLamViec"
        Me.mtsNoiLamViec.Size = New System.Drawing.Size(247, 22)
        Me.mtsNoiLamViec.TabIndex = 7
        Me.mtsNoiLamViec.Text = "Không chọn"
        Me.mtsNoiLamViec.ValueMember = "manoilamviec"
        Me.mtsNoiLamViec.Visible = False
        '
        'mtsDoiTuong
        '
        Me.mtsDoiTuong.CodeMember = "madoituong"
        Me.mtsDoiTuong.DefaultSelectAll = True
        Me.mtsDoiTuong.DisplayMember = "tendoituong"
        Me.mtsDoiTuong.GridSearchTargetColums = ""
        Me.mtsDoiTuong.Location = New System.Drawing.Point(92, 82)
        Me.mtsDoiTuong.Name = "mtsDoiTuong"
        Me.mtsDoiTuong.Size = New System.Drawing.Size(247, 22)
        Me.mtsDoiTuong.TabIndex = 7
        Me.mtsDoiTuong.Text = "Không chọn"
        Me.mtsDoiTuong.ValueMember = "madoituong"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(7, 85)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(64, 16)
        Me.Label7.TabIndex = 6
        Me.Label7.Text = "Đối tượng"
        '
        'mtsKhoa
        '
        Me.mtsKhoa.CodeMember = "makk"
        Me.mtsKhoa.DefaultSelectAll = True
        Me.mtsKhoa.DisplayMember = "tenkk"
        Me.mtsKhoa.GridSearchTargetColums = ""
        Me.mtsKhoa.Location = New System.Drawing.Point(92, 56)
        Me.mtsKhoa.Name = "mtsKhoa"
        Me.mtsKhoa.Size = New System.Drawing.Size(247, 22)
        Me.mtsKhoa.TabIndex = 7
        Me.mtsKhoa.Text = "Không chọn"
        Me.mtsKhoa.ValueMember = "makk"
        '
        'grgNhom
        '
        Me.grgNhom.DataGridView = Me.dtgDanhSachBN
        Me.grgNhom.DisplayOn = "tenkkht"
        Me.grgNhom.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgNhom.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNhom.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNhom.GroupOn = "makkht"
        Me.grgNhom.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = False
        '
        'frmThanhToanVpNoiTru
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 682)
        Me.Controls.Add(Me.dtgDanhSachBN)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.pnlHeader)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThanhToanVpNoiTru"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thanh toán viện phí nội trú"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        Me.btnDuyetLamCLS.ExPanel.ResumeLayout(False)
        Me.btnDuyetLamCLS.ExPanel.PerformLayout()
        Me.btnDuyetLamCLS.ResumeLayout(False)
        Me.pnlNvDuyetCLS.ResumeLayout(False)
        Me.pnlNvDuyetCLS.PerformLayout()
        Me.pnlNgayDuyetCLS.ResumeLayout(False)
        Me.pnlNgayDuyetCLS.PerformLayout()
        Me.btnChay.ExPanel.ResumeLayout(False)
        Me.btnChay.ExPanel.PerformLayout()
        Me.btnChay.ResumeLayout(False)
        Me.pnlSuaNgayTt.ResumeLayout(False)
        Me.pnlSuaNgayTt.PerformLayout()
        Me.pnlKetThucKb.ResumeLayout(False)
        Me.pnlKetThucKb.PerformLayout()
        Me.fpnInfo.ResumeLayout(False)
        Me.fpnInfo.PerformLayout()
        Me.fpnExecState.ResumeLayout(False)
        Me.fpnExecState.PerformLayout()
        CType(Me.dtgDanhSachBN, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsAction.ResumeLayout(False)
        Me.fpnNap.ResumeLayout(False)
        Me.fpnNap.PerformLayout()
        Me.fpnExButtons.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.pnlNap.ResumeLayout(False)
        Me.pnlNap.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
