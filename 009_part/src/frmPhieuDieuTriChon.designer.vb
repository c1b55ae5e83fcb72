Partial Class frmPhieuDieuTriChon
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhieuDieuTriChon))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnThietLapND = New LrSystemCore.ExPanelSplitButton()
        Me.pnChk = New System.Windows.Forms.Panel()
        Me.chkChonTatCa = New LrSystemCore.LrCheckBox()
        Me.chkGopTheoKhoan = New LrSystemCore.LrCheckBox()
        Me.chkTienLuongYL = New LrSystemCore.LrCheckBox()
        Me.chkLayThoiGianLam = New LrSystemCore.LrCheckBox()
        Me.chkTienLuongDB = New LrSystemCore.LrCheckBox()
        Me.chkChiSoXNXuongDong = New LrSystemCore.LrCheckBox()
        Me.chkChiSoXNDonVi = New LrSystemCore.LrCheckBox()
        Me.chkChiSoSTXuongDong = New LrSystemCore.LrCheckBox()
        Me.chkYLenhPhongKham = New LrSystemCore.LrCheckBox()
        Me.chkInHamLuong = New LrSystemCore.LrCheckBox()
        Me.chkTatCaQuariMex = New LrSystemCore.LrCheckBox()
        Me.chkDonNgoaiVien = New LrSystemCore.LrCheckBox()
        Me.chkCLSNgoaiTru = New LrSystemCore.LrCheckBox()
        Me.dgvTL = New LrSystemCore.LrDataGridView()
        Me.txtSoThangDongY = New System.Windows.Forms.TextBox()
        Me.txtNhipThoDV = New System.Windows.Forms.TextBox()
        Me.txtYLenhTu = New System.Windows.Forms.TextBox()
        Me.txtNhipTho = New System.Windows.Forms.TextBox()
        Me.txtBMIDV = New System.Windows.Forms.TextBox()
        Me.txtNhietDoDV = New System.Windows.Forms.TextBox()
        Me.txtBMI = New System.Windows.Forms.TextBox()
        Me.txtNhietDo = New System.Windows.Forms.TextBox()
        Me.txtCanNangDV = New System.Windows.Forms.TextBox()
        Me.txtMachDV = New System.Windows.Forms.TextBox()
        Me.txtCanNang = New System.Windows.Forms.TextBox()
        Me.txtMach = New System.Windows.Forms.TextBox()
        Me.txtChieuCaoDV = New System.Windows.Forms.TextBox()
        Me.txtHuyetApDV = New System.Windows.Forms.TextBox()
        Me.txtChieuCao = New System.Windows.Forms.TextBox()
        Me.txtHuyetAp = New System.Windows.Forms.TextBox()
        Me.btnChen = New System.Windows.Forms.Button()
        Me.btnThietLap = New System.Windows.Forms.Button()
        Me.lblDuongKe = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnGhiDe = New System.Windows.Forms.Button()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.btnTaiLai = New System.Windows.Forms.Button()
        Me.oToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnThietLap = New System.Windows.Forms.Panel()
        Me.lblSoThangDongY = New System.Windows.Forms.Label()
        Me.lblYLenhTu = New System.Windows.Forms.Label()
        Me.lblBMIDV = New System.Windows.Forms.Label()
        Me.lblCanNangDV = New System.Windows.Forms.Label()
        Me.lblChieuCaoDV = New System.Windows.Forms.Label()
        Me.lblNhipThoDV = New System.Windows.Forms.Label()
        Me.lblNhietDoDV = New System.Windows.Forms.Label()
        Me.lblMachDV = New System.Windows.Forms.Label()
        Me.lblHuyetApDV = New System.Windows.Forms.Label()
        Me.lblCanNang = New System.Windows.Forms.Label()
        Me.lblBMI = New System.Windows.Forms.Label()
        Me.lblChieuCao = New System.Windows.Forms.Label()
        Me.lblMach = New System.Windows.Forms.Label()
        Me.lblHuyetAp = New System.Windows.Forms.Label()
        Me.lblNhipTho = New System.Windows.Forms.Label()
        Me.lblNhietDo = New System.Windows.Forms.Label()
        Me.pnDanhSach = New System.Windows.Forms.Panel()
        Me.dgvCT = New LrSystemCore.LrDataGridView()
        Me.pnDortalor = New System.Windows.Forms.Panel()
        Me.chkTatCa = New LrSystemCore.LrCheckBox()
        Me.dgvDS = New LrSystemCore.LrDataGridView()
        Me.ucLoaiDichVu = New LrSystemCore.uc_ChonNhieuGiaTri()
        Me.pnLoc = New System.Windows.Forms.Panel()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.oGridGrouper = New LrSystemCore.GridGrouper(Me.components)
        Me.pnNutBam.SuspendLayout
        CType(Me.btnThietLapND.ExPanel,System.Windows.Forms.Control).SuspendLayout
        Me.pnChk.SuspendLayout
        CType(Me.dgvTL,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnThietLap.SuspendLayout
        Me.pnDanhSach.SuspendLayout
        CType(Me.dgvCT,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnDortalor.SuspendLayout
        CType(Me.dgvDS,System.ComponentModel.ISupportInitialize).BeginInit
        Me.pnLoc.SuspendLayout
        Me.SuspendLayout
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnThietLapND)
        Me.pnNutBam.Controls.Add(Me.btnChen)
        Me.pnNutBam.Controls.Add(Me.btnThietLap)
        Me.pnNutBam.Controls.Add(Me.lblDuongKe)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnGhiDe)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 533)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(994, 38)
        Me.pnNutBam.TabIndex = 6
        '
        'btnThietLapND
        '
        '
        'btnThietLapND.ExPanel
        '
        Me.btnThietLapND.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnThietLapND.ExPanel.Controls.Add(Me.pnChk)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.dgvTL)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtSoThangDongY)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtNhipThoDV)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtYLenhTu)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtNhipTho)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtBMIDV)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtNhietDoDV)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtBMI)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtNhietDo)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtCanNangDV)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtMachDV)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtCanNang)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtMach)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtChieuCaoDV)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtHuyetApDV)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtChieuCao)
        Me.btnThietLapND.ExPanel.Controls.Add(Me.txtHuyetAp)
        Me.btnThietLapND.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.btnThietLapND.ExPanel.Location = New System.Drawing.Point(40, 138)
        Me.btnThietLapND.ExPanel.Name = "ExPanel"
        Me.btnThietLapND.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThietLapND.ExPanel.Size = New System.Drawing.Size(525, 400)
        Me.btnThietLapND.ExPanel.TabIndex = 0
        Me.btnThietLapND.ExPanelSize = New System.Drawing.Size(525, 400)
        Me.btnThietLapND.Image = Global.My.Resources.Resources.Execute
        Me.btnThietLapND.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThietLapND.Location = New System.Drawing.Point(40, 5)
        Me.btnThietLapND.Name = "btnThietLapND"
        Me.btnThietLapND.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte),Integer), CType(CType(192, Byte),Integer), CType(CType(192, Byte),Integer))
        Me.btnThietLapND.PopupAutoClose = false
        Me.btnThietLapND.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte),Integer), CType(CType(192, Byte),Integer), CType(CType(192, Byte),Integer))
        Me.btnThietLapND.Size = New System.Drawing.Size(100, 30)
        Me.btnThietLapND.SplitButtonMouseThrough = true
        Me.btnThietLapND.SplitImage = CType(resources.GetObject("btnThietLapND.SplitImage"),System.Drawing.Image)
        Me.btnThietLapND.SplitLineVisible = false
        Me.btnThietLapND.TabIndex = 6
        Me.btnThietLapND.Text = "Nội dung"
        Me.btnThietLapND.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThietLapND.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pnChk
        '
        Me.pnChk.Controls.Add(Me.chkChonTatCa)
        Me.pnChk.Controls.Add(Me.chkGopTheoKhoan)
        Me.pnChk.Controls.Add(Me.chkTienLuongYL)
        Me.pnChk.Controls.Add(Me.chkLayThoiGianLam)
        Me.pnChk.Controls.Add(Me.chkTienLuongDB)
        Me.pnChk.Controls.Add(Me.chkChiSoXNXuongDong)
        Me.pnChk.Controls.Add(Me.chkChiSoXNDonVi)
        Me.pnChk.Controls.Add(Me.chkChiSoSTXuongDong)
        Me.pnChk.Controls.Add(Me.chkYLenhPhongKham)
        Me.pnChk.Controls.Add(Me.chkInHamLuong)
        Me.pnChk.Controls.Add(Me.chkTatCaQuariMex)
        Me.pnChk.Controls.Add(Me.chkDonNgoaiVien)
        Me.pnChk.Controls.Add(Me.chkCLSNgoaiTru)
        Me.pnChk.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnChk.Location = New System.Drawing.Point(1, 306)
        Me.pnChk.Name = "pnChk"
        Me.pnChk.Size = New System.Drawing.Size(523, 93)
        Me.pnChk.TabIndex = 17
        '
        'chkChonTatCa
        '
        Me.chkChonTatCa.AutoSize = true
        Me.chkChonTatCa.Checked = true
        Me.chkChonTatCa.CheckedNumber = 1
        Me.chkChonTatCa.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChonTatCa.Location = New System.Drawing.Point(383, 55)
        Me.chkChonTatCa.Name = "chkChonTatCa"
        Me.chkChonTatCa.Size = New System.Drawing.Size(99, 20)
        Me.chkChonTatCa.TabIndex = 11
        Me.chkChonTatCa.TabStop = false
        Me.chkChonTatCa.Text = "Chọn tất cả?"
        Me.oToolTip.SetToolTip(Me.chkChonTatCa, "Chọn tất cả kết quả khi nạp danh sách?")
        Me.chkChonTatCa.UseVisualStyleBackColor = true
        '
        'chkGopTheoKhoan
        '
        Me.chkGopTheoKhoan.AutoSize = true
        Me.chkGopTheoKhoan.CheckedNumber = 0
        Me.chkGopTheoKhoan.Location = New System.Drawing.Point(383, 37)
        Me.chkGopTheoKhoan.Name = "chkGopTheoKhoan"
        Me.chkGopTheoKhoan.Size = New System.Drawing.Size(128, 20)
        Me.chkGopTheoKhoan.TabIndex = 10
        Me.chkGopTheoKhoan.TabStop = false
        Me.chkGopTheoKhoan.Text = "Gộp theo khoản?"
        Me.chkGopTheoKhoan.UseVisualStyleBackColor = true
        '
        'chkTienLuongYL
        '
        Me.chkTienLuongYL.AutoSize = true
        Me.chkTienLuongYL.CheckedNumber = 0
        Me.chkTienLuongYL.Location = New System.Drawing.Point(211, 55)
        Me.chkTienLuongYL.Name = "chkTienLuongYL"
        Me.chkTienLuongYL.Size = New System.Drawing.Size(134, 20)
        Me.chkTienLuongYL.TabIndex = 7
        Me.chkTienLuongYL.TabStop = false
        Me.chkTienLuongYL.Text = "Tiên lượng y lệnh?"
        Me.chkTienLuongYL.UseVisualStyleBackColor = true
        '
        'chkLayThoiGianLam
        '
        Me.chkLayThoiGianLam.AutoSize = true
        Me.chkLayThoiGianLam.CheckedNumber = 0
        Me.chkLayThoiGianLam.Location = New System.Drawing.Point(6, 73)
        Me.chkLayThoiGianLam.Name = "chkLayThoiGianLam"
        Me.chkLayThoiGianLam.Size = New System.Drawing.Size(133, 20)
        Me.chkLayThoiGianLam.TabIndex = 6
        Me.chkLayThoiGianLam.TabStop = false
        Me.chkLayThoiGianLam.Text = "Lấy thời gian làm?"
        Me.chkLayThoiGianLam.UseVisualStyleBackColor = true
        '
        'chkTienLuongDB
        '
        Me.chkTienLuongDB.AutoSize = true
        Me.chkTienLuongDB.CheckedNumber = 0
        Me.chkTienLuongDB.Location = New System.Drawing.Point(6, 55)
        Me.chkTienLuongDB.Name = "chkTienLuongDB"
        Me.chkTienLuongDB.Size = New System.Drawing.Size(154, 20)
        Me.chkTienLuongDB.TabIndex = 6
        Me.chkTienLuongDB.TabStop = false
        Me.chkTienLuongDB.Text = "Tiên lượng diễn biến?"
        Me.chkTienLuongDB.UseVisualStyleBackColor = true
        '
        'chkChiSoXNXuongDong
        '
        Me.chkChiSoXNXuongDong.AutoSize = true
        Me.chkChiSoXNXuongDong.Checked = true
        Me.chkChiSoXNXuongDong.CheckedNumber = 1
        Me.chkChiSoXNXuongDong.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChiSoXNXuongDong.Location = New System.Drawing.Point(6, 1)
        Me.chkChiSoXNXuongDong.Name = "chkChiSoXNXuongDong"
        Me.chkChiSoXNXuongDong.Size = New System.Drawing.Size(164, 20)
        Me.chkChiSoXNXuongDong.TabIndex = 0
        Me.chkChiSoXNXuongDong.TabStop = false
        Me.chkChiSoXNXuongDong.Text = "Chỉ số XN xuống dòng?"
        Me.oToolTip.SetToolTip(Me.chkChiSoXNXuongDong, "Chỉ số xét nghiệm xuống dòng?")
        Me.chkChiSoXNXuongDong.UseVisualStyleBackColor = true
        '
        'chkChiSoXNDonVi
        '
        Me.chkChiSoXNDonVi.AutoSize = true
        Me.chkChiSoXNDonVi.CheckedNumber = 0
        Me.chkChiSoXNDonVi.Location = New System.Drawing.Point(211, 1)
        Me.chkChiSoXNDonVi.Name = "chkChiSoXNDonVi"
        Me.chkChiSoXNDonVi.Size = New System.Drawing.Size(141, 20)
        Me.chkChiSoXNDonVi.TabIndex = 1
        Me.chkChiSoXNDonVi.TabStop = false
        Me.chkChiSoXNDonVi.Text = "In đơn vị chỉ số XN?"
        Me.oToolTip.SetToolTip(Me.chkChiSoXNDonVi, "In đơn vị chỉ số xét nghiệm?")
        Me.chkChiSoXNDonVi.UseVisualStyleBackColor = true
        '
        'chkChiSoSTXuongDong
        '
        Me.chkChiSoSTXuongDong.AutoSize = true
        Me.chkChiSoSTXuongDong.Checked = true
        Me.chkChiSoSTXuongDong.CheckedNumber = 1
        Me.chkChiSoSTXuongDong.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChiSoSTXuongDong.Location = New System.Drawing.Point(6, 19)
        Me.chkChiSoSTXuongDong.Name = "chkChiSoSTXuongDong"
        Me.chkChiSoSTXuongDong.Size = New System.Drawing.Size(164, 20)
        Me.chkChiSoSTXuongDong.TabIndex = 2
        Me.chkChiSoSTXuongDong.TabStop = false
        Me.chkChiSoSTXuongDong.Text = "Chỉ số ST xuống dòng?"
        Me.oToolTip.SetToolTip(Me.chkChiSoSTXuongDong, "Chỉ số sinh tồn xuống dòng?")
        Me.chkChiSoSTXuongDong.UseVisualStyleBackColor = true
        '
        'chkYLenhPhongKham
        '
        Me.chkYLenhPhongKham.AutoSize = true
        Me.chkYLenhPhongKham.CheckedNumber = 0
        Me.chkYLenhPhongKham.Location = New System.Drawing.Point(211, 37)
        Me.chkYLenhPhongKham.Name = "chkYLenhPhongKham"
        Me.chkYLenhPhongKham.Size = New System.Drawing.Size(147, 20)
        Me.chkYLenhPhongKham.TabIndex = 5
        Me.chkYLenhPhongKham.TabStop = false
        Me.chkYLenhPhongKham.Text = "Y lệnh phòng khám?"
        Me.chkYLenhPhongKham.UseVisualStyleBackColor = true
        '
        'chkInHamLuong
        '
        Me.chkInHamLuong.AutoSize = true
        Me.chkInHamLuong.Checked = true
        Me.chkInHamLuong.CheckedNumber = 1
        Me.chkInHamLuong.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInHamLuong.Location = New System.Drawing.Point(383, 19)
        Me.chkInHamLuong.Name = "chkInHamLuong"
        Me.chkInHamLuong.Size = New System.Drawing.Size(108, 20)
        Me.chkInHamLuong.TabIndex = 9
        Me.chkInHamLuong.TabStop = false
        Me.chkInHamLuong.Text = "In hàm lượng?"
        Me.chkInHamLuong.UseVisualStyleBackColor = true
        '
        'chkTatCaQuariMex
        '
        Me.chkTatCaQuariMex.AutoSize = true
        Me.chkTatCaQuariMex.CheckedNumber = 0
        Me.chkTatCaQuariMex.Location = New System.Drawing.Point(383, 1)
        Me.chkTatCaQuariMex.Name = "chkTatCaQuariMex"
        Me.chkTatCaQuariMex.Size = New System.Drawing.Size(129, 20)
        Me.chkTatCaQuariMex.TabIndex = 8
        Me.chkTatCaQuariMex.TabStop = false
        Me.chkTatCaQuariMex.Text = "Tất cả diễn biến?"
        Me.oToolTip.SetToolTip(Me.chkTatCaQuariMex, "Lấy cả diễn biến ngoại trú và nội trú")
        Me.chkTatCaQuariMex.UseVisualStyleBackColor = true
        '
        'chkDonNgoaiVien
        '
        Me.chkDonNgoaiVien.AutoSize = true
        Me.chkDonNgoaiVien.CheckedNumber = 0
        Me.chkDonNgoaiVien.Location = New System.Drawing.Point(211, 19)
        Me.chkDonNgoaiVien.Name = "chkDonNgoaiVien"
        Me.chkDonNgoaiVien.Size = New System.Drawing.Size(134, 20)
        Me.chkDonNgoaiVien.TabIndex = 3
        Me.chkDonNgoaiVien.TabStop = false
        Me.chkDonNgoaiVien.Text = "In đơn ngoại viện?"
        Me.chkDonNgoaiVien.UseVisualStyleBackColor = true
        '
        'chkCLSNgoaiTru
        '
        Me.chkCLSNgoaiTru.AutoSize = true
        Me.chkCLSNgoaiTru.CheckedNumber = 0
        Me.chkCLSNgoaiTru.Location = New System.Drawing.Point(6, 37)
        Me.chkCLSNgoaiTru.Name = "chkCLSNgoaiTru"
        Me.chkCLSNgoaiTru.Size = New System.Drawing.Size(180, 20)
        Me.chkCLSNgoaiTru.TabIndex = 4
        Me.chkCLSNgoaiTru.TabStop = false
        Me.chkCLSNgoaiTru.Text = "In cận lâm sàng ngoại trú?"
        Me.chkCLSNgoaiTru.UseVisualStyleBackColor = true
        '
        'dgvTL
        '
        Me.dgvTL.AllowUserToAddRows = false
        Me.dgvTL.AllowUserToDeleteRows = false
        Me.dgvTL.AllowUserToResizeColumns = false
        Me.dgvTL.AllowUserToResizeRows = false
        Me.dgvTL.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvTL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTL.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTL.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvTL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTL.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvTL.GridColor = System.Drawing.Color.LightGray
        Me.dgvTL.Location = New System.Drawing.Point(4, 123)
        Me.dgvTL.LrDangVaoDong = false
        Me.dgvTL.LrDangVaoO = false
        Me.dgvTL.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvTL.MultiSelect = false
        Me.dgvTL.Name = "dgvTL"
        Me.dgvTL.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTL.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.dgvTL.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte),Integer), CType(CType(230, Byte),Integer), CType(CType(230, Byte),Integer))
        Me.dgvTL.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvTL.Size = New System.Drawing.Size(517, 182)
        Me.dgvTL.TabIndex = 16
        '
        'txtSoThangDongY
        '
        Me.txtSoThangDongY.Location = New System.Drawing.Point(4, 99)
        Me.txtSoThangDongY.Name = "txtSoThangDongY"
        Me.txtSoThangDongY.Size = New System.Drawing.Size(517, 22)
        Me.txtSoThangDongY.TabIndex = 15
        '
        'txtNhipThoDV
        '
        Me.txtNhipThoDV.Location = New System.Drawing.Point(108, 51)
        Me.txtNhipThoDV.Name = "txtNhipThoDV"
        Me.txtNhipThoDV.Size = New System.Drawing.Size(65, 22)
        Me.txtNhipThoDV.TabIndex = 13
        '
        'txtYLenhTu
        '
        Me.txtYLenhTu.Location = New System.Drawing.Point(4, 75)
        Me.txtYLenhTu.Name = "txtYLenhTu"
        Me.txtYLenhTu.Size = New System.Drawing.Size(517, 22)
        Me.txtYLenhTu.TabIndex = 14
        '
        'txtNhipTho
        '
        Me.txtNhipTho.Location = New System.Drawing.Point(4, 51)
        Me.txtNhipTho.Name = "txtNhipTho"
        Me.txtNhipTho.Size = New System.Drawing.Size(105, 22)
        Me.txtNhipTho.TabIndex = 12
        '
        'txtBMIDV
        '
        Me.txtBMIDV.Location = New System.Drawing.Point(456, 27)
        Me.txtBMIDV.Name = "txtBMIDV"
        Me.txtBMIDV.Size = New System.Drawing.Size(65, 22)
        Me.txtBMIDV.TabIndex = 11
        '
        'txtNhietDoDV
        '
        Me.txtNhietDoDV.Location = New System.Drawing.Point(282, 27)
        Me.txtNhietDoDV.Name = "txtNhietDoDV"
        Me.txtNhietDoDV.Size = New System.Drawing.Size(65, 22)
        Me.txtNhietDoDV.TabIndex = 9
        '
        'txtBMI
        '
        Me.txtBMI.Location = New System.Drawing.Point(352, 27)
        Me.txtBMI.Name = "txtBMI"
        Me.txtBMI.Size = New System.Drawing.Size(105, 22)
        Me.txtBMI.TabIndex = 10
        '
        'txtNhietDo
        '
        Me.txtNhietDo.Location = New System.Drawing.Point(178, 27)
        Me.txtNhietDo.Name = "txtNhietDo"
        Me.txtNhietDo.Size = New System.Drawing.Size(105, 22)
        Me.txtNhietDo.TabIndex = 8
        '
        'txtCanNangDV
        '
        Me.txtCanNangDV.Location = New System.Drawing.Point(108, 27)
        Me.txtCanNangDV.Name = "txtCanNangDV"
        Me.txtCanNangDV.Size = New System.Drawing.Size(65, 22)
        Me.txtCanNangDV.TabIndex = 7
        '
        'txtMachDV
        '
        Me.txtMachDV.Location = New System.Drawing.Point(456, 3)
        Me.txtMachDV.Name = "txtMachDV"
        Me.txtMachDV.Size = New System.Drawing.Size(65, 22)
        Me.txtMachDV.TabIndex = 5
        '
        'txtCanNang
        '
        Me.txtCanNang.Location = New System.Drawing.Point(4, 27)
        Me.txtCanNang.Name = "txtCanNang"
        Me.txtCanNang.Size = New System.Drawing.Size(105, 22)
        Me.txtCanNang.TabIndex = 6
        '
        'txtMach
        '
        Me.txtMach.Location = New System.Drawing.Point(352, 3)
        Me.txtMach.Name = "txtMach"
        Me.txtMach.Size = New System.Drawing.Size(105, 22)
        Me.txtMach.TabIndex = 4
        '
        'txtChieuCaoDV
        '
        Me.txtChieuCaoDV.Location = New System.Drawing.Point(282, 3)
        Me.txtChieuCaoDV.Name = "txtChieuCaoDV"
        Me.txtChieuCaoDV.Size = New System.Drawing.Size(65, 22)
        Me.txtChieuCaoDV.TabIndex = 3
        '
        'txtHuyetApDV
        '
        Me.txtHuyetApDV.Location = New System.Drawing.Point(108, 3)
        Me.txtHuyetApDV.Name = "txtHuyetApDV"
        Me.txtHuyetApDV.Size = New System.Drawing.Size(65, 22)
        Me.txtHuyetApDV.TabIndex = 1
        '
        'txtChieuCao
        '
        Me.txtChieuCao.Location = New System.Drawing.Point(178, 3)
        Me.txtChieuCao.Name = "txtChieuCao"
        Me.txtChieuCao.Size = New System.Drawing.Size(105, 22)
        Me.txtChieuCao.TabIndex = 2
        '
        'txtHuyetAp
        '
        Me.txtHuyetAp.Location = New System.Drawing.Point(4, 3)
        Me.txtHuyetAp.Name = "txtHuyetAp"
        Me.txtHuyetAp.Size = New System.Drawing.Size(105, 22)
        Me.txtHuyetAp.TabIndex = 0
        '
        'btnChen
        '
        Me.btnChen.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnChen.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChen.Image = Global.My.Resources.Resources.Ok
        Me.btnChen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChen.Location = New System.Drawing.Point(678, 4)
        Me.btnChen.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnChen.Name = "btnChen"
        Me.btnChen.Size = New System.Drawing.Size(100, 30)
        Me.btnChen.TabIndex = 5
        Me.btnChen.Text = "&Chèn (F3)"
        Me.btnChen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnChen.UseVisualStyleBackColor = true
        '
        'btnThietLap
        '
        Me.btnThietLap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThietLap.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThietLap.Image = Global.My.Resources.Resources.Execute
        Me.btnThietLap.Location = New System.Drawing.Point(4, 4)
        Me.btnThietLap.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnThietLap.Name = "btnThietLap"
        Me.btnThietLap.Size = New System.Drawing.Size(30, 30)
        Me.btnThietLap.TabIndex = 0
        Me.btnThietLap.TabStop = false
        Me.btnThietLap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnThietLap, "Thiết lập nhóm dịch vụ")
        Me.btnThietLap.UseVisualStyleBackColor = true
        '
        'lblDuongKe
        '
        Me.lblDuongKe.BackColor = System.Drawing.Color.LightGray
        Me.lblDuongKe.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDuongKe.Location = New System.Drawing.Point(0, 0)
        Me.lblDuongKe.Name = "lblDuongKe"
        Me.lblDuongKe.Size = New System.Drawing.Size(994, 1)
        Me.lblDuongKe.TabIndex = 0
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(884, 4)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 4
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = true
        '
        'btnGhiDe
        '
        Me.btnGhiDe.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right),System.Windows.Forms.AnchorStyles)
        Me.btnGhiDe.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnGhiDe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGhiDe.Image = Global.My.Resources.Resources.Ok
        Me.btnGhiDe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGhiDe.Location = New System.Drawing.Point(781, 4)
        Me.btnGhiDe.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnGhiDe.Name = "btnGhiDe"
        Me.btnGhiDe.Size = New System.Drawing.Size(100, 30)
        Me.btnGhiDe.TabIndex = 3
        Me.btnGhiDe.Text = "&Ghi đè (F4)"
        Me.btnGhiDe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGhiDe.UseVisualStyleBackColor = true
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = true
        Me.lblTuNgay.Location = New System.Drawing.Point(9, 10)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(59, 16)
        Me.lblTuNgay.TabIndex = 0
        Me.lblTuNgay.Text = "Từ ngày:"
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = true
        Me.lblDenNgay.Location = New System.Drawing.Point(209, 10)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(66, 16)
        Me.lblDenNgay.TabIndex = 2
        Me.lblDenNgay.Text = "đến ngày:"
        '
        'btnTaiLai
        '
        Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
        Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTaiLai.Location = New System.Drawing.Point(416, 3)
        Me.btnTaiLai.Name = "btnTaiLai"
        Me.btnTaiLai.Size = New System.Drawing.Size(95, 30)
        Me.btnTaiLai.TabIndex = 4
        Me.btnTaiLai.Text = "Tải lại (F5)"
        Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTaiLai.UseVisualStyleBackColor = true
        '
        'pnThietLap
        '
        Me.pnThietLap.Controls.Add(Me.lblSoThangDongY)
        Me.pnThietLap.Controls.Add(Me.lblYLenhTu)
        Me.pnThietLap.Controls.Add(Me.lblBMIDV)
        Me.pnThietLap.Controls.Add(Me.lblCanNangDV)
        Me.pnThietLap.Controls.Add(Me.lblChieuCaoDV)
        Me.pnThietLap.Controls.Add(Me.lblNhipThoDV)
        Me.pnThietLap.Controls.Add(Me.lblNhietDoDV)
        Me.pnThietLap.Controls.Add(Me.lblMachDV)
        Me.pnThietLap.Controls.Add(Me.lblHuyetApDV)
        Me.pnThietLap.Controls.Add(Me.lblCanNang)
        Me.pnThietLap.Controls.Add(Me.lblBMI)
        Me.pnThietLap.Controls.Add(Me.lblChieuCao)
        Me.pnThietLap.Controls.Add(Me.lblMach)
        Me.pnThietLap.Controls.Add(Me.lblHuyetAp)
        Me.pnThietLap.Controls.Add(Me.lblNhipTho)
        Me.pnThietLap.Controls.Add(Me.lblNhietDo)
        Me.pnThietLap.Location = New System.Drawing.Point(416, 140)
        Me.pnThietLap.Name = "pnThietLap"
        Me.pnThietLap.Size = New System.Drawing.Size(386, 173)
        Me.pnThietLap.TabIndex = 0
        Me.pnThietLap.TabStop = true
        Me.pnThietLap.Visible = false
        '
        'lblSoThangDongY
        '
        Me.lblSoThangDongY.AutoSize = true
        Me.lblSoThangDongY.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblSoThangDongY.Location = New System.Drawing.Point(18, 144)
        Me.lblSoThangDongY.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSoThangDongY.Name = "lblSoThangDongY"
        Me.lblSoThangDongY.Size = New System.Drawing.Size(348, 17)
        Me.lblSoThangDongY.TabIndex = 15
        Me.lblSoThangDongY.Text = "x {0} thang, sắc uống ngày 01 thang, chia đều   h -   h"
        '
        'lblYLenhTu
        '
        Me.lblYLenhTu.AutoSize = true
        Me.lblYLenhTu.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblYLenhTu.Location = New System.Drawing.Point(18, 119)
        Me.lblYLenhTu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblYLenhTu.Name = "lblYLenhTu"
        Me.lblYLenhTu.Size = New System.Drawing.Size(136, 17)
        Me.lblYLenhTu.TabIndex = 14
        Me.lblYLenhTu.Text = "Y lệnh từ {0} đến {1}"
        '
        'lblBMIDV
        '
        Me.lblBMIDV.AutoSize = true
        Me.lblBMIDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblBMIDV.Location = New System.Drawing.Point(259, 66)
        Me.lblBMIDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBMIDV.Name = "lblBMIDV"
        Me.lblBMIDV.Size = New System.Drawing.Size(50, 17)
        Me.lblBMIDV.TabIndex = 11
        Me.lblBMIDV.Text = " kg/m2"
        '
        'lblCanNangDV
        '
        Me.lblCanNangDV.AutoSize = true
        Me.lblCanNangDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblCanNangDV.Location = New System.Drawing.Point(259, 38)
        Me.lblCanNangDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanNangDV.Name = "lblCanNangDV"
        Me.lblCanNangDV.Size = New System.Drawing.Size(27, 17)
        Me.lblCanNangDV.TabIndex = 7
        Me.lblCanNangDV.Text = " kg"
        '
        'lblChieuCaoDV
        '
        Me.lblChieuCaoDV.AutoSize = true
        Me.lblChieuCaoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblChieuCaoDV.Location = New System.Drawing.Point(259, 10)
        Me.lblChieuCaoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChieuCaoDV.Name = "lblChieuCaoDV"
        Me.lblChieuCaoDV.Size = New System.Drawing.Size(30, 17)
        Me.lblChieuCaoDV.TabIndex = 3
        Me.lblChieuCaoDV.Text = " cm"
        '
        'lblNhipThoDV
        '
        Me.lblNhipThoDV.AutoSize = true
        Me.lblNhipThoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblNhipThoDV.Location = New System.Drawing.Point(97, 94)
        Me.lblNhipThoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhipThoDV.Name = "lblNhipThoDV"
        Me.lblNhipThoDV.Size = New System.Drawing.Size(63, 17)
        Me.lblNhipThoDV.TabIndex = 13
        Me.lblNhipThoDV.Text = " lần/phút"
        '
        'lblNhietDoDV
        '
        Me.lblNhietDoDV.AutoSize = true
        Me.lblNhietDoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblNhietDoDV.Location = New System.Drawing.Point(97, 66)
        Me.lblNhietDoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhietDoDV.Name = "lblNhietDoDV"
        Me.lblNhietDoDV.Size = New System.Drawing.Size(27, 17)
        Me.lblNhietDoDV.TabIndex = 9
        Me.lblNhietDoDV.Text = " °C"
        '
        'lblMachDV
        '
        Me.lblMachDV.AutoSize = true
        Me.lblMachDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblMachDV.Location = New System.Drawing.Point(97, 38)
        Me.lblMachDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMachDV.Name = "lblMachDV"
        Me.lblMachDV.Size = New System.Drawing.Size(63, 17)
        Me.lblMachDV.TabIndex = 5
        Me.lblMachDV.Text = " lần/phút"
        '
        'lblHuyetApDV
        '
        Me.lblHuyetApDV.AutoSize = true
        Me.lblHuyetApDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblHuyetApDV.Location = New System.Drawing.Point(97, 10)
        Me.lblHuyetApDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHuyetApDV.Name = "lblHuyetApDV"
        Me.lblHuyetApDV.Size = New System.Drawing.Size(52, 17)
        Me.lblHuyetApDV.TabIndex = 1
        Me.lblHuyetApDV.Text = " mmHg"
        '
        'lblCanNang
        '
        Me.lblCanNang.AutoSize = true
        Me.lblCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblCanNang.Location = New System.Drawing.Point(176, 38)
        Me.lblCanNang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanNang.Name = "lblCanNang"
        Me.lblCanNang.Size = New System.Drawing.Size(77, 17)
        Me.lblCanNang.TabIndex = 6
        Me.lblCanNang.Text = "Cân nặng: "
        '
        'lblBMI
        '
        Me.lblBMI.AutoSize = true
        Me.lblBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblBMI.Location = New System.Drawing.Point(176, 66)
        Me.lblBMI.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBMI.Name = "lblBMI"
        Me.lblBMI.Size = New System.Drawing.Size(39, 17)
        Me.lblBMI.TabIndex = 10
        Me.lblBMI.Text = "BMI: "
        '
        'lblChieuCao
        '
        Me.lblChieuCao.AutoSize = true
        Me.lblChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblChieuCao.Location = New System.Drawing.Point(176, 10)
        Me.lblChieuCao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChieuCao.Name = "lblChieuCao"
        Me.lblChieuCao.Size = New System.Drawing.Size(79, 17)
        Me.lblChieuCao.TabIndex = 2
        Me.lblChieuCao.Text = "Chiều cao: "
        '
        'lblMach
        '
        Me.lblMach.AutoSize = true
        Me.lblMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblMach.Location = New System.Drawing.Point(18, 38)
        Me.lblMach.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMach.Name = "lblMach"
        Me.lblMach.Size = New System.Drawing.Size(50, 17)
        Me.lblMach.TabIndex = 4
        Me.lblMach.Text = "Mạch: "
        '
        'lblHuyetAp
        '
        Me.lblHuyetAp.AutoSize = true
        Me.lblHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblHuyetAp.Location = New System.Drawing.Point(18, 10)
        Me.lblHuyetAp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHuyetAp.Name = "lblHuyetAp"
        Me.lblHuyetAp.Size = New System.Drawing.Size(73, 17)
        Me.lblHuyetAp.TabIndex = 0
        Me.lblHuyetAp.Text = "Huyết áp: "
        '
        'lblNhipTho
        '
        Me.lblNhipTho.AutoSize = true
        Me.lblNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblNhipTho.Location = New System.Drawing.Point(18, 94)
        Me.lblNhipTho.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhipTho.Name = "lblNhipTho"
        Me.lblNhipTho.Size = New System.Drawing.Size(69, 17)
        Me.lblNhipTho.TabIndex = 12
        Me.lblNhipTho.Text = "Nhịp thở: "
        '
        'lblNhietDo
        '
        Me.lblNhietDo.AutoSize = true
        Me.lblNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10!)
        Me.lblNhietDo.Location = New System.Drawing.Point(18, 66)
        Me.lblNhietDo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhietDo.Name = "lblNhietDo"
        Me.lblNhietDo.Size = New System.Drawing.Size(69, 17)
        Me.lblNhietDo.TabIndex = 8
        Me.lblNhietDo.Text = "Nhiệt độ: "
        '
        'pnDanhSach
        '
        Me.pnDanhSach.Controls.Add(Me.dgvCT)
        Me.pnDanhSach.Controls.Add(Me.pnDortalor)
        Me.pnDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDanhSach.Location = New System.Drawing.Point(0, 37)
        Me.pnDanhSach.Name = "pnDanhSach"
        Me.pnDanhSach.Size = New System.Drawing.Size(994, 496)
        Me.pnDanhSach.TabIndex = 7
        '
        'dgvCT
        '
        Me.dgvCT.AllowUserToAddRows = false
        Me.dgvCT.AllowUserToDeleteRows = false
        Me.dgvCT.AllowUserToResizeColumns = false
        Me.dgvCT.AllowUserToResizeRows = false
        Me.dgvCT.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvCT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvCT.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCT.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvCT.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCT.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvCT.GridColor = System.Drawing.Color.LightGray
        Me.dgvCT.Location = New System.Drawing.Point(0, 248)
        Me.dgvCT.LrDangVaoDong = false
        Me.dgvCT.LrDangVaoO = false
        Me.dgvCT.LrDanhSoDong = false
        Me.dgvCT.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvCT.MultiSelect = false
        Me.dgvCT.Name = "dgvCT"
        Me.dgvCT.RowHeadersWidth = 24
        Me.dgvCT.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCT.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.dgvCT.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte),Integer), CType(CType(230, Byte),Integer), CType(CType(230, Byte),Integer))
        Me.dgvCT.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvCT.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvCT.Size = New System.Drawing.Size(994, 248)
        Me.dgvCT.TabIndex = 6
        '
        'pnDortalor
        '
        Me.pnDortalor.Controls.Add(Me.chkTatCa)
        Me.pnDortalor.Controls.Add(Me.dgvDS)
        Me.pnDortalor.Controls.Add(Me.ucLoaiDichVu)
        Me.pnDortalor.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnDortalor.Location = New System.Drawing.Point(0, 0)
        Me.pnDortalor.Name = "pnDortalor"
        Me.pnDortalor.Size = New System.Drawing.Size(994, 248)
        Me.pnDortalor.TabIndex = 7
        '
        'chkTatCa
        '
        Me.chkTatCa.AutoSize = true
        Me.chkTatCa.BackColor = System.Drawing.Color.Transparent
        Me.chkTatCa.CheckedNumber = 0
        Me.chkTatCa.Location = New System.Drawing.Point(42, 2)
        Me.chkTatCa.Name = "chkTatCa"
        Me.chkTatCa.Size = New System.Drawing.Size(15, 14)
        Me.chkTatCa.TabIndex = 0
        Me.chkTatCa.TabStop = false
        Me.chkTatCa.Tag = "0"
        Me.chkTatCa.UseVisualStyleBackColor = false
        Me.chkTatCa.Visible = false
        '
        'dgvDS
        '
        Me.dgvDS.AllowUserToAddRows = false
        Me.dgvDS.AllowUserToDeleteRows = false
        Me.dgvDS.AllowUserToResizeColumns = false
        Me.dgvDS.AllowUserToResizeRows = false
        Me.dgvDS.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDS.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDS.GridColor = System.Drawing.Color.LightGray
        Me.dgvDS.Location = New System.Drawing.Point(0, 0)
        Me.dgvDS.LrDangVaoDong = false
        Me.dgvDS.LrDangVaoO = false
        Me.dgvDS.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDS.MultiSelect = false
        Me.dgvDS.Name = "dgvDS"
        Me.dgvDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte),Integer), CType(CType(230, Byte),Integer), CType(CType(230, Byte),Integer))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDS.Size = New System.Drawing.Size(739, 248)
        Me.dgvDS.TabIndex = 5
        '
        'ucLoaiDichVu
        '
        Me.ucLoaiDichVu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucLoaiDichVu.Dock = System.Windows.Forms.DockStyle.Right
        Me.ucLoaiDichVu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(163,Byte))
        Me.ucLoaiDichVu.Location = New System.Drawing.Point(739, 0)
        Me.ucLoaiDichVu.LrChaChon = Nothing
        Me.ucLoaiDichVu.LrSoDongHienThi = 8
        Me.ucLoaiDichVu.LrTieuDe = "Loại dịch vụ"
        Me.ucLoaiDichVu.Margin = New System.Windows.Forms.Padding(0)
        Me.ucLoaiDichVu.Name = "ucLoaiDichVu"
        Me.ucLoaiDichVu.Size = New System.Drawing.Size(255, 248)
        Me.ucLoaiDichVu.TabIndex = 5
        '
        'pnLoc
        '
        Me.pnLoc.Controls.Add(Me.txtTuNgay)
        Me.pnLoc.Controls.Add(Me.lblTuNgay)
        Me.pnLoc.Controls.Add(Me.txtDenNgay)
        Me.pnLoc.Controls.Add(Me.lblDenNgay)
        Me.pnLoc.Controls.Add(Me.btnTaiLai)
        Me.pnLoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnLoc.Location = New System.Drawing.Point(0, 0)
        Me.pnLoc.Name = "pnLoc"
        Me.pnLoc.Size = New System.Drawing.Size(994, 37)
        Me.pnLoc.TabIndex = 8
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(77, 7)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 1
        Me.txtTuNgay.Value = New Date(0L)
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(284, 7)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 3
        Me.txtDenNgay.Value = New Date(0L)
        '
        'oGridGrouper
        '
        Me.oGridGrouper.DataGridView = Me.dgvCT
        Me.oGridGrouper.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte),Integer), CType(CType(169, Byte),Integer), CType(CType(169, Byte),Integer))
        Me.oGridGrouper.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte),Integer), CType(CType(0, Byte),Integer), CType(CType(255, Byte),Integer))
        Me.oGridGrouper.GroupHeaderContentCellsHandled = CType((LrSystemCore.GridGrouper.ContentCelllHandeds.DataGridViewTextBoxCell Or LrSystemCore.GridGrouper.ContentCelllHandeds.LrNumberNonNegative),LrSystemCore.GridGrouper.ContentCelllHandeds)
        Me.oGridGrouper.GroupHeaderContentColumns = "dgvcchon, dgvcthanhtien~sum"
        Me.oGridGrouper.GroupHeaderRowSelectable = false
        Me.oGridGrouper.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte),Integer), CType(CType(0, Byte),Integer), CType(CType(255, Byte),Integer))
        Me.oGridGrouper.GroupHeaderTextOffset = 40
        Me.oGridGrouper.GroupOn = "makhoan"
        Me.oGridGrouper.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte),Integer), CType(CType(0, Byte),Integer), CType(CType(0, Byte),Integer))
        '
        'frmPhieuDieuTriChon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8!, 16!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(994, 571)
        Me.Controls.Add(Me.pnThietLap)
        Me.Controls.Add(Me.pnDanhSach)
        Me.Controls.Add(Me.pnLoc)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = false
        Me.MinimizeBox = false
        Me.Name = "frmPhieuDieuTriChon"
        Me.ShowInTaskbar = false
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lấy thông tin từ y lệnh"
        Me.pnNutBam.ResumeLayout(false)
        CType(Me.btnThietLapND.ExPanel,System.Windows.Forms.Control).ResumeLayout(false)
        CType(Me.btnThietLapND.ExPanel,System.Windows.Forms.Control).PerformLayout
        Me.pnChk.ResumeLayout(false)
        Me.pnChk.PerformLayout
        CType(Me.dgvTL,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnThietLap.ResumeLayout(false)
        Me.pnThietLap.PerformLayout
        Me.pnDanhSach.ResumeLayout(false)
        CType(Me.dgvCT,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnDortalor.ResumeLayout(false)
        Me.pnDortalor.PerformLayout
        CType(Me.dgvDS,System.ComponentModel.ISupportInitialize).EndInit
        Me.pnLoc.ResumeLayout(false)
        Me.pnLoc.PerformLayout
        Me.ResumeLayout(false)

    End Sub

End Class
