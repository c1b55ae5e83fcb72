Partial Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuTienV2))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'btnMatPhieu
        '
        Me.btnMatPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMatPhieu.FlatAppearance.BorderSize = 0
        Me.btnMatPhieu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnMatPhieu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMatPhieu.Image = My.Resources.Resources.MatPhieu
        Me.btnMatPhieu.Location = New System.Drawing.Point(3, 1)
        Me.btnMatPhieu.Margin = New System.Windows.Forms.Padding(3, 1, 0, 3)
        Me.btnMatPhieu.Name = "btnMatPhieu"
        Me.btnMatPhieu.Size = New System.Drawing.Size(25, 25)
        Me.btnMatPhieu.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnMatPhieu, "Đánh dấu mất phiếu")
        Me.btnMatPhieu.UseVisualStyleBackColor = True
        '
        'btnHoaDonDT
        '
        Me.btnHoaDonDT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnHoaDonDT.FlatAppearance.BorderSize = 0
        Me.btnHoaDonDT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnHoaDonDT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHoaDonDT.Image = My.Resources.Resources.HoaDonDT
        Me.btnHoaDonDT.Location = New System.Drawing.Point(25, 1)
        Me.btnHoaDonDT.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnHoaDonDT.Name = "btnHoaDonDT"
        Me.btnHoaDonDT.Size = New System.Drawing.Size(25, 25)
        Me.btnHoaDonDT.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnHoaDonDT, "Mở cửa sổ hóa đơn điện tử (F6 hoặc Control + H)")
        Me.btnHoaDonDT.UseVisualStyleBackColor = True
        '
        'btnTtKhongTMat
        '
        Me.btnTtKhongTMat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTtKhongTMat.FlatAppearance.BorderSize = 0
        Me.btnTtKhongTMat.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnTtKhongTMat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTtKhongTMat.Image = My.Resources.Resources.Banking
        Me.btnTtKhongTMat.Location = New System.Drawing.Point(0, 1)
        Me.btnTtKhongTMat.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnTtKhongTMat.Name = "btnTtKhongTMat"
        Me.btnTtKhongTMat.Size = New System.Drawing.Size(25, 25)
        Me.btnTtKhongTMat.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnTtKhongTMat, "Thanh toán không tiền mặt")
        Me.btnTtKhongTMat.UseVisualStyleBackColor = True
        '
        'btnDieuChinhTong
        '
        Me.btnDieuChinhTong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDieuChinhTong.FlatAppearance.BorderSize = 0
        Me.btnDieuChinhTong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDieuChinhTong.Image = CType(resources.GetObject("btnDieuChinhTong.Image"), System.Drawing.Image)
        Me.btnDieuChinhTong.Location = New System.Drawing.Point(198, 5)
        Me.btnDieuChinhTong.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnDieuChinhTong.Name = "btnDieuChinhTong"
        Me.btnDieuChinhTong.Size = New System.Drawing.Size(25, 25)
        Me.btnDieuChinhTong.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnDieuChinhTong, "Điều chỉnh tổng chi phí của bệnh nhân (Control + E).")
        Me.btnDieuChinhTong.UseVisualStyleBackColor = True
        '
        'chkNhoMayCon
        '
        Me.chkNhoMayCon.AutoSize = True
        Me.chkNhoMayCon.Location = New System.Drawing.Point(512, 8)
        Me.chkNhoMayCon.Margin = New System.Windows.Forms.Padding(2, 7, 3, 3)
        Me.chkNhoMayCon.Name = "chkNhoMayCon"
        Me.chkNhoMayCon.Size = New System.Drawing.Size(15, 14)
        Me.chkNhoMayCon.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.chkNhoMayCon, "Nhớ lựa chọn loại chi phí cho máy con")
        Me.chkNhoMayCon.UseVisualStyleBackColor = True
        '
        'lblLoaiChiPhi
        '
        Me.lblLoaiChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoaiChiPhi.AutoSize = True
        Me.lblLoaiChiPhi.Location = New System.Drawing.Point(296, 7)
        Me.lblLoaiChiPhi.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblLoaiChiPhi.Name = "lblLoaiChiPhi"
        Me.lblLoaiChiPhi.Size = New System.Drawing.Size(68, 16)
        Me.lblLoaiChiPhi.TabIndex = 2
        Me.lblLoaiChiPhi.Text = "Loại C.Phí"
        Me.ToolTip.SetToolTip(Me.lblLoaiChiPhi, "Loại chi phí")
        '
        'chkHienTatCaCp
        '
        Me.chkHienTatCaCp.AutoSize = True
        Me.chkHienTatCaCp.Location = New System.Drawing.Point(3, 6)
        Me.chkHienTatCaCp.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.chkHienTatCaCp.Name = "chkHienTatCaCp"
        Me.chkHienTatCaCp.Size = New System.Drawing.Size(131, 20)
        Me.chkHienTatCaCp.TabIndex = 31
        Me.chkHienTatCaCp.Text = "Hiện tất cả chi phí"
        Me.ToolTip.SetToolTip(Me.chkHienTatCaCp, "Hiện tất cả chi phí của bệnh nhân")
        Me.chkHienTatCaCp.UseVisualStyleBackColor = True
        Me.chkHienTatCaCp.Visible = False
        '
        'lblNhieuHon
        '
        Me.lblNhieuHon.AutoSize = True
        Me.lblNhieuHon.Location = New System.Drawing.Point(399, 5)
        Me.lblNhieuHon.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblNhieuHon.Name = "lblNhieuHon"
        Me.lblNhieuHon.Size = New System.Drawing.Size(68, 16)
        Me.lblNhieuHon.TabIndex = 35
        Me.lblNhieuHon.TabStop = True
        Me.lblNhieuHon.Text = "Nhiều hơn"
        Me.ToolTip.SetToolTip(Me.lblNhieuHon, "Hiển thị thêm thông tin")
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Controls.Add(Me.pnlTimPhieu)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 645)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1584, 36)
        Me.pnlFooter.TabIndex = 6
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnInPhieu)
        Me.fpnButons.Controls.Add(Me.btnInCLS)
        Me.fpnButons.Controls.Add(Me.btnInHoaDon)
        Me.fpnButons.Controls.Add(Me.btnInChiPhi)
        Me.fpnButons.Controls.Add(Me.btnThanhToan)
        Me.fpnButons.Controls.Add(Me.btnGuiDuyetHuy)
        Me.fpnButons.Controls.Add(Me.btnLuu)
        Me.fpnButons.Controls.Add(Me.btnXoa)
        Me.fpnButons.Controls.Add(Me.btnSua)
        Me.fpnButons.Controls.Add(Me.btnThem)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(410, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(1174, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1066, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 8
        Me.btnThoat.Text = "Thoát (&Esc)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'pnlTimPhieu
        '
        Me.pnlTimPhieu.AutoSize = True
        Me.pnlTimPhieu.Controls.Add(Me.lblTimPhieu)
        Me.pnlTimPhieu.Controls.Add(Me.grsTimPhieu)
        Me.pnlTimPhieu.Controls.Add(Me.btnLoc)
        Me.pnlTimPhieu.Controls.Add(Me.btnKhoaSo)
        Me.pnlTimPhieu.Controls.Add(Me.btnDieuChinhTong)
        Me.pnlTimPhieu.Controls.Add(Me.Label10)
        Me.pnlTimPhieu.Controls.Add(Me.btnTinhLaiTien)
        Me.pnlTimPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTimPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlTimPhieu.Name = "pnlTimPhieu"
        Me.pnlTimPhieu.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlTimPhieu.Size = New System.Drawing.Size(258, 36)
        Me.pnlTimPhieu.TabIndex = 498
        Me.pnlTimPhieu.WrapContents = False
        '
        'lblTimPhieu
        '
        Me.lblTimPhieu.AutoSize = True
        Me.lblTimPhieu.Location = New System.Drawing.Point(3, 9)
        Me.lblTimPhieu.Margin = New System.Windows.Forms.Padding(0, 9, 3, 0)
        Me.lblTimPhieu.Name = "lblTimPhieu"
        Me.lblTimPhieu.Size = New System.Drawing.Size(31, 16)
        Me.lblTimPhieu.TabIndex = 0
        Me.lblTimPhieu.Text = "Tì&m"
        '
        'grsTimPhieu
        '
        Me.grsTimPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimPhieu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimPhieu.Location = New System.Drawing.Point(40, 7)
        Me.grsTimPhieu.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.grsTimPhieu.Name = "grsTimPhieu"
        Me.grsTimPhieu.SetGridCurrentCell = False
        Me.grsTimPhieu.Size = New System.Drawing.Size(105, 22)
        Me.grsTimPhieu.TabIndex = 1
        Me.grsTimPhieu.WatermarkText = "Tìm phiếu..."
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(226, 11)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(1, 16)
        Me.Label10.TabIndex = 12
        '
        'pnlLine1Header
        '
        Me.pnlLine1Header.Controls.Add(Me.uctHanhChinh)
        Me.pnlLine1Header.Controls.Add(Me.pnlThongTin)
        Me.pnlLine1Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine1Header.Location = New System.Drawing.Point(0, 0)
        Me.pnlLine1Header.Name = "pnlLine1Header"
        Me.pnlLine1Header.Size = New System.Drawing.Size(1584, 29)
        Me.pnlLine1Header.TabIndex = 7
        '
        'uctHanhChinh
        '
        Me.uctHanhChinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctHanhChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctHanhChinh.HienMaBN = True
        Me.uctHanhChinh.Location = New System.Drawing.Point(0, 0)
        Me.uctHanhChinh.Name = "uctHanhChinh"
        Me.uctHanhChinh.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.uctHanhChinh.Size = New System.Drawing.Size(997, 29)
        Me.uctHanhChinh.TabIndex = 10
        '
        'pnlThongTin
        '
        Me.pnlThongTin.AutoSize = True
        Me.pnlThongTin.Controls.Add(Me.txtTongTien)
        Me.pnlThongTin.Controls.Add(Me.lblTongTienNv)
        Me.pnlThongTin.Controls.Add(Me.txtTongPhieu)
        Me.pnlThongTin.Controls.Add(Me.lblTongPhieu)
        Me.pnlThongTin.Controls.Add(Me.txtTenNhanVien)
        Me.pnlThongTin.Controls.Add(Me.lblNhanVien)
        Me.pnlThongTin.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlThongTin.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlThongTin.Location = New System.Drawing.Point(997, 0)
        Me.pnlThongTin.Name = "pnlThongTin"
        Me.pnlThongTin.Size = New System.Drawing.Size(587, 29)
        Me.pnlThongTin.TabIndex = 9
        Me.pnlThongTin.WrapContents = False
        '
        'txtTongTien
        '
        Me.txtTongTien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongTien.Location = New System.Drawing.Point(477, 3)
        Me.txtTongTien.Name = "txtTongTien"
        Me.txtTongTien.Size = New System.Drawing.Size(107, 22)
        Me.txtTongTien.TabIndex = 1
        Me.txtTongTien.Text = "100.000.000,00"
        Me.txtTongTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTongTienNv
        '
        Me.lblTongTienNv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongTienNv.Location = New System.Drawing.Point(397, 6)
        Me.lblTongTienNv.Margin = New System.Windows.Forms.Padding(4, 6, 0, 0)
        Me.lblTongTienNv.Name = "lblTongTienNv"
        Me.lblTongTienNv.Size = New System.Drawing.Size(77, 16)
        Me.lblTongTienNv.TabIndex = 0
        Me.lblTongTienNv.Text = "Tổng thu"
        '
        'txtTongPhieu
        '
        Me.txtTongPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongPhieu.Location = New System.Drawing.Point(354, 3)
        Me.txtTongPhieu.Name = "txtTongPhieu"
        Me.txtTongPhieu.Size = New System.Drawing.Size(36, 22)
        Me.txtTongPhieu.TabIndex = 1
        Me.txtTongPhieu.Text = "999"
        Me.txtTongPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTenNhanVien
        '
        Me.txtTenNhanVien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTenNhanVien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenNhanVien.Location = New System.Drawing.Point(91, 3)
        Me.txtTenNhanVien.Name = "txtTenNhanVien"
        Me.txtTenNhanVien.Size = New System.Drawing.Size(172, 22)
        Me.txtTenNhanVien.TabIndex = 1
        Me.txtTenNhanVien.Text = "Nguyễn Văn An"
        '
        'pnlLine2Header
        '
        Me.pnlLine2Header.ContextMenuStrip = Me.cmsHeader
        Me.pnlLine2Header.Controls.Add(Me.btnChonTongCP)
        Me.pnlLine2Header.Controls.Add(Me.fpnView)
        Me.pnlLine2Header.Controls.Add(Me.fpnTienBN)
        Me.pnlLine2Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine2Header.Location = New System.Drawing.Point(0, 29)
        Me.pnlLine2Header.Name = "pnlLine2Header"
        Me.pnlLine2Header.Size = New System.Drawing.Size(1584, 30)
        Me.pnlLine2Header.TabIndex = 9
        '
        'cmsHeader
        '
        Me.cmsHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXemAiLam, Me.mnuXemLuuVet, Me.ToolStripSeparator1, Me.mnuKieuChiTiet})
        Me.cmsHeader.Name = "cmsHeader"
        Me.cmsHeader.Size = New System.Drawing.Size(278, 76)
        '
        'mnuXemAiLam
        '
        Me.mnuXemAiLam.Name = "mnuXemAiLam"
        Me.mnuXemAiLam.Size = New System.Drawing.Size(277, 22)
        Me.mnuXemAiLam.Text = "Xem thông tin ai làm"
        '
        'mnuXemLuuVet
        '
        Me.mnuXemLuuVet.Name = "mnuXemLuuVet"
        Me.mnuXemLuuVet.Size = New System.Drawing.Size(277, 22)
        Me.mnuXemLuuVet.Text = "Xem tất cả lưu vết liên quan đến phiếu"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(274, 6)
        '
        'mnuKieuChiTiet
        '
        Me.mnuKieuChiTiet.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChiTietLuoiCp, Me.mnuChiTietMauIn})
        Me.mnuKieuChiTiet.Name = "mnuKieuChiTiet"
        Me.mnuKieuChiTiet.Size = New System.Drawing.Size(277, 22)
        Me.mnuKieuChiTiet.Text = "Kiểu hiển thị chi tiết phiếu"
        '
        'mnuChiTietLuoiCp
        '
        Me.mnuChiTietLuoiCp.Checked = True
        Me.mnuChiTietLuoiCp.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuChiTietLuoiCp.Name = "mnuChiTietLuoiCp"
        Me.mnuChiTietLuoiCp.Size = New System.Drawing.Size(175, 22)
        Me.mnuChiTietLuoiCp.Text = "Lưới chi tiết chi phí"
        '
        'mnuChiTietMauIn
        '
        Me.mnuChiTietMauIn.Name = "mnuChiTietMauIn"
        Me.mnuChiTietMauIn.Size = New System.Drawing.Size(175, 22)
        Me.mnuChiTietMauIn.Text = "Mẫu in"
        '
        'fpnView
        '
        Me.fpnView.AutoSize = True
        Me.fpnView.Controls.Add(Me.rbbLapPhieu)
        Me.fpnView.Controls.Add(Me.rbbXemPhieu)
        Me.fpnView.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnView.Location = New System.Drawing.Point(0, 0)
        Me.fpnView.Name = "fpnView"
        Me.fpnView.Padding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.fpnView.Size = New System.Drawing.Size(232, 30)
        Me.fpnView.TabIndex = 3
        Me.fpnView.WrapContents = False
        '
        'fpnTienBN
        '
        Me.fpnTienBN.AutoSize = True
        Me.fpnTienBN.Controls.Add(Me.txtTienPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.lbPhaiNopThem)
        Me.fpnTienBN.Controls.Add(Me.txtTienDaNop)
        Me.fpnTienBN.Controls.Add(Me.Label2)
        Me.fpnTienBN.Controls.Add(Me.txtTongPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.lbBnPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.txtTongChiPhi)
        Me.fpnTienBN.Controls.Add(Me.lblTongChiPhi)
        Me.fpnTienBN.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnTienBN.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnTienBN.Location = New System.Drawing.Point(790, 0)
        Me.fpnTienBN.Name = "fpnTienBN"
        Me.fpnTienBN.Size = New System.Drawing.Size(794, 30)
        Me.fpnTienBN.TabIndex = 2
        Me.fpnTienBN.WrapContents = False
        '
        'txtTienPhaiNop
        '
        Me.txtTienPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienPhaiNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienPhaiNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienPhaiNop.ForeColor = System.Drawing.Color.Red
        Me.txtTienPhaiNop.Location = New System.Drawing.Point(684, 3)
        Me.txtTienPhaiNop.Name = "txtTienPhaiNop"
        Me.txtTienPhaiNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTienPhaiNop.TabIndex = 7
        Me.txtTienPhaiNop.Text = "10.000.000,00"
        Me.txtTienPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienDaNop
        '
        Me.txtTienDaNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienDaNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienDaNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienDaNop.ForeColor = System.Drawing.Color.Blue
        Me.txtTienDaNop.Location = New System.Drawing.Point(490, 3)
        Me.txtTienDaNop.Name = "txtTienDaNop"
        Me.txtTienDaNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTienDaNop.TabIndex = 5
        Me.txtTienDaNop.Text = "10.000.000,00"
        Me.txtTienDaNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTongPhaiNop
        '
        Me.txtTongPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongPhaiNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTongPhaiNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongPhaiNop.Location = New System.Drawing.Point(299, 3)
        Me.txtTongPhaiNop.Name = "txtTongPhaiNop"
        Me.txtTongPhaiNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTongPhaiNop.TabIndex = 3
        Me.txtTongPhaiNop.Text = "10.000.000,00"
        Me.txtTongPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTongChiPhi
        '
        Me.txtTongChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongChiPhi.BackColor = System.Drawing.SystemColors.Window
        Me.txtTongChiPhi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongChiPhi.Location = New System.Drawing.Point(98, 3)
        Me.txtTongChiPhi.Name = "txtTongChiPhi"
        Me.txtTongChiPhi.Size = New System.Drawing.Size(107, 22)
        Me.txtTongChiPhi.TabIndex = 1
        Me.txtTongChiPhi.Text = "10.000.000,00"
        Me.txtTongChiPhi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'spcWrapper
        '
        Me.spcWrapper.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcWrapper.Location = New System.Drawing.Point(0, 59)
        Me.spcWrapper.Name = "spcWrapper"
        '
        'spcWrapper.Panel1
        '
        Me.spcWrapper.Panel1.Controls.Add(Me.dtgDsPhieu)
        '
        'spcWrapper.Panel2
        '
        Me.spcWrapper.Panel2.Controls.Add(Me.spcContent)
        Me.spcWrapper.Size = New System.Drawing.Size(1584, 586)
        Me.spcWrapper.SplitterDistance = 294
        Me.spcWrapper.TabIndex = 10
        '
        'dtgDsPhieu
        '
        Me.dtgDsPhieu.AllowUserToAddRows = False
        Me.dtgDsPhieu.AllowUserToOrderColumns = True
        Me.dtgDsPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgDsPhieu.ColumnHeadersHeight = 28
        Me.dtgDsPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsPhieu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcSoPhieu, Me.dtcNgayLap, Me.dtcSoHoaDonDs, Me.dtcSotien, Me.dtcNguoiLap, Me.dtcNgayHuy, Me.dtcNguoiHuy, Me.dtcNoiTru})
        Me.dtgDsPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsPhieu.EnableHeadersVisualStyles = False
        Me.dtgDsPhieu.Location = New System.Drawing.Point(0, 0)
        Me.dtgDsPhieu.Name = "dtgDsPhieu"
        Me.dtgDsPhieu.ReadOnly = True
        Me.dtgDsPhieu.RowHeadersWidth = 24
        Me.dtgDsPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsPhieu.Size = New System.Drawing.Size(294, 586)
        Me.dtgDsPhieu.TabIndex = 15
        '
        'dtcNoiTru
        '
        Me.dtcNoiTru.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcNoiTru.DataPropertyName = "noitru"
        Me.dtcNoiTru.FillWeight = 35.0!
        Me.dtcNoiTru.HeaderText = "N.T"
        Me.dtcNoiTru.Name = "dtcNoiTru"
        Me.dtcNoiTru.ReadOnly = True
        Me.dtcNoiTru.ToolTipText = "Phiếu nội trú"
        Me.dtcNoiTru.Width = 35
        '
        'spcContent
        '
        Me.spcContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcContent.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcContent.IsSplitterFixed = True
        Me.spcContent.Location = New System.Drawing.Point(0, 0)
        Me.spcContent.Name = "spcContent"
        '
        'spcContent.Panel1
        '
        Me.spcContent.Panel1.Controls.Add(Me.pnlDortalorPhieu)
        '
        'spcContent.Panel2
        '
        Me.spcContent.Panel2.Controls.Add(Me.spcChiTiet)
        Me.spcContent.Size = New System.Drawing.Size(1286, 586)
        Me.spcContent.SplitterDistance = 525
        Me.spcContent.TabIndex = 0
        '
        'pnlDortalorPhieu
        '
        Me.pnlDortalorPhieu.ContextMenuStrip = Me.cmsHeader
        Me.pnlDortalorPhieu.Controls.Add(Me.pnlSubLine)
        Me.pnlDortalorPhieu.Controls.Add(Me.fpnDortalorPhieu)
        Me.pnlDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlDortalorPhieu.Name = "pnlDortalorPhieu"
        Me.pnlDortalorPhieu.Size = New System.Drawing.Size(525, 586)
        Me.pnlDortalorPhieu.TabIndex = 0
        '
        'pnlSubLine
        '
        Me.pnlSubLine.Controls.Add(Me.fpnExBtnCpLeft)
        Me.pnlSubLine.Controls.Add(Me.fpnExBtnCpRight)
        Me.pnlSubLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSubLine.Location = New System.Drawing.Point(0, 559)
        Me.pnlSubLine.Name = "pnlSubLine"
        Me.pnlSubLine.Size = New System.Drawing.Size(525, 27)
        Me.pnlSubLine.TabIndex = 498
        '
        'fpnExBtnCpLeft
        '
        Me.fpnExBtnCpLeft.AutoSize = True
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnKySo)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnVanTay)
        Me.fpnExBtnCpLeft.Controls.Add(Me.Label5)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnThuTheoGoi)
        Me.fpnExBtnCpLeft.Controls.Add(Me.Label6)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnDoiNhanVien)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnMatPhieu)
        Me.fpnExBtnCpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnExBtnCpLeft.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnExBtnCpLeft.Location = New System.Drawing.Point(0, 0)
        Me.fpnExBtnCpLeft.Name = "fpnExBtnCpLeft"
        Me.fpnExBtnCpLeft.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnExBtnCpLeft.Size = New System.Drawing.Size(148, 27)
        Me.fpnExBtnCpLeft.TabIndex = 497
        Me.fpnExBtnCpLeft.WrapContents = False
        '
        'btnKySo
        '
        Me.btnKySo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKySo.FlatAppearance.BorderSize = 0
        Me.btnKySo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnKySo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKySo.Image = My.Resources.Resources.DigitalSign
        Me.btnKySo.Location = New System.Drawing.Point(117, 1)
        Me.btnKySo.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnKySo.Name = "btnKySo"
        Me.btnKySo.Size = New System.Drawing.Size(25, 25)
        Me.btnKySo.TabIndex = 5
        Me.btnKySo.UseVisualStyleBackColor = True
        Me.btnKySo.Visible = False
        '
        'btnVanTay
        '
        Me.btnVanTay.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnVanTay.FlatAppearance.BorderSize = 0
        Me.btnVanTay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnVanTay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnVanTay.Image = My.Resources.Resources.Fingerprint
        Me.btnVanTay.Location = New System.Drawing.Point(92, 1)
        Me.btnVanTay.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnVanTay.Name = "btnVanTay"
        Me.btnVanTay.Size = New System.Drawing.Size(25, 25)
        Me.btnVanTay.TabIndex = 4
        Me.btnVanTay.UseVisualStyleBackColor = True
        Me.btnVanTay.Visible = False
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Location = New System.Drawing.Point(88, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1, 16)
        Me.Label5.TabIndex = 15
        Me.Label5.Visible = False
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(56, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1, 16)
        Me.Label6.TabIndex = 13
        '
        'fpnExBtnCpRight
        '
        Me.fpnExBtnCpRight.AutoSize = True
        Me.fpnExBtnCpRight.Controls.Add(Me.btnHoaDonDT)
        Me.fpnExBtnCpRight.Controls.Add(Me.btnTtKhongTMat)
        Me.fpnExBtnCpRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnExBtnCpRight.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnExBtnCpRight.Location = New System.Drawing.Point(474, 0)
        Me.fpnExBtnCpRight.Name = "fpnExBtnCpRight"
        Me.fpnExBtnCpRight.Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.fpnExBtnCpRight.Size = New System.Drawing.Size(51, 27)
        Me.fpnExBtnCpRight.TabIndex = 496
        Me.fpnExBtnCpRight.WrapContents = False
        '
        'fpnDortalorPhieu
        '
        Me.fpnDortalorPhieu.AutoSize = True
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnLine1Cp)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnLine2Cp)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnLine3Cp)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnLine4Cp)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnTkNoTkCo)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnTenDV)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnChuTK)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnDiaChiDV)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnLyDoTK)
        Me.fpnDortalorPhieu.Controls.Add(Me.fpnFixedChkCp)
        Me.fpnDortalorPhieu.Controls.Add(Me.dtgNguonTien)
        Me.fpnDortalorPhieu.Controls.Add(Me.Panel1)
        Me.fpnDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnDortalorPhieu.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.fpnDortalorPhieu.Name = "fpnDortalorPhieu"
        Me.fpnDortalorPhieu.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.fpnDortalorPhieu.Size = New System.Drawing.Size(525, 489)
        Me.fpnDortalorPhieu.TabIndex = 0
        Me.fpnDortalorPhieu.WrapContents = False
        '
        'fpnLine1Cp
        '
        Me.fpnLine1Cp.Controls.Add(Me.lblSoPhieu)
        Me.fpnLine1Cp.Controls.Add(Me.txtSoPhieu)
        Me.fpnLine1Cp.Controls.Add(Me.Label11)
        Me.fpnLine1Cp.Controls.Add(Me.txtQuyen)
        Me.fpnLine1Cp.Controls.Add(Me.Label13)
        Me.fpnLine1Cp.Controls.Add(Me.txtSoHoaDon)
        Me.fpnLine1Cp.Location = New System.Drawing.Point(3, 3)
        Me.fpnLine1Cp.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLine1Cp.Name = "fpnLine1Cp"
        Me.fpnLine1Cp.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLine1Cp.Size = New System.Drawing.Size(519, 26)
        Me.fpnLine1Cp.TabIndex = 1
        Me.fpnLine1Cp.WrapContents = False
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.AccessibleName = "sophieu"
        Me.txtSoPhieu.ForeColor = System.Drawing.Color.Red
        Me.txtSoPhieu.Location = New System.Drawing.Point(75, 2)
        Me.txtSoPhieu.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(109, 22)
        Me.txtSoPhieu.TabIndex = 1
        Me.txtSoPhieu.Text = "T180000123"
        '
        'txtQuyen
        '
        Me.txtQuyen.AccessibleName = "tenquyen"
        Me.txtQuyen.AutoFitDropDownWidth = False
        Me.txtQuyen.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuyen.CodeColumnWidth = 50
        Me.txtQuyen.CodeMember = "maquyentc"
        Me.txtQuyen.DisplayMember = "tenquyen"
        Me.txtQuyen.DropDownWidth = 200
        Me.txtQuyen.ExCodeColumnWidth = 50
        Me.txtQuyen.Image = CType(resources.GetObject("txtQuyen.Image"), System.Drawing.Image)
        Me.txtQuyen.Location = New System.Drawing.Point(256, 2)
        Me.txtQuyen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtQuyen.Name = "txtQuyen"
        Me.txtQuyen.ShowDropDownButtonVisible = False
        Me.txtQuyen.Size = New System.Drawing.Size(85, 22)
        Me.txtQuyen.TabIndex = 3
        Me.txtQuyen.ValueMember = "maquyentc"
        '
        'txtSoHoaDon
        '
        Me.txtSoHoaDon.AccessibleName = "txtsohoadon"
        Me.txtSoHoaDon.ForeColor = System.Drawing.Color.Red
        Me.txtSoHoaDon.Location = New System.Drawing.Point(419, 2)
        Me.txtSoHoaDon.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtSoHoaDon.Name = "txtSoHoaDon"
        Me.txtSoHoaDon.Size = New System.Drawing.Size(97, 22)
        Me.txtSoHoaDon.TabIndex = 5
        '
        'fpnLine2Cp
        '
        Me.fpnLine2Cp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine2Cp.Controls.Add(Me.lblNgayLap)
        Me.fpnLine2Cp.Controls.Add(Me.uctNgayLap)
        Me.fpnLine2Cp.Controls.Add(Me.chkNgoaiGio)
        Me.fpnLine2Cp.Controls.Add(Me.fpnSTT)
        Me.fpnLine2Cp.Controls.Add(Me.Label3)
        Me.fpnLine2Cp.Controls.Add(Me.lblNhieuHon)
        Me.fpnLine2Cp.Location = New System.Drawing.Point(3, 32)
        Me.fpnLine2Cp.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLine2Cp.Name = "fpnLine2Cp"
        Me.fpnLine2Cp.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLine2Cp.Size = New System.Drawing.Size(519, 26)
        Me.fpnLine2Cp.TabIndex = 3
        Me.fpnLine2Cp.WrapContents = False
        '
        'uctNgayLap
        '
        Me.uctNgayLap.AccessibleName = ""
        Me.uctNgayLap.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayLap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayLap.Location = New System.Drawing.Point(74, 2)
        Me.uctNgayLap.LrHienChon = False
        Me.uctNgayLap.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.uctNgayLap.Name = "uctNgayLap"
        Me.uctNgayLap.Size = New System.Drawing.Size(110, 22)
        Me.uctNgayLap.TabIndex = 7
        Me.uctNgayLap.Value = New Date(CType(0, Long))
        '
        'chkNgoaiGio
        '
        Me.chkNgoaiGio.AccessibleName = "ngoaigio"
        Me.chkNgoaiGio.AutoSize = True
        Me.chkNgoaiGio.CheckedNumber = 0
        Me.chkNgoaiGio.Location = New System.Drawing.Point(207, 4)
        Me.chkNgoaiGio.Margin = New System.Windows.Forms.Padding(20, 4, 3, 3)
        Me.chkNgoaiGio.Name = "chkNgoaiGio"
        Me.chkNgoaiGio.ReadOnly = True
        Me.chkNgoaiGio.Size = New System.Drawing.Size(86, 20)
        Me.chkNgoaiGio.TabIndex = 8
        Me.chkNgoaiGio.Text = "N&goài giờ"
        Me.chkNgoaiGio.UseVisualStyleBackColor = True
        '
        'fpnSTT
        '
        Me.fpnSTT.AutoSize = True
        Me.fpnSTT.Controls.Add(Me.Label8)
        Me.fpnSTT.Controls.Add(Me.lblSTT)
        Me.fpnSTT.Controls.Add(Me.txtSTT)
        Me.fpnSTT.Location = New System.Drawing.Point(296, 0)
        Me.fpnSTT.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnSTT.Name = "fpnSTT"
        Me.fpnSTT.Size = New System.Drawing.Size(93, 26)
        Me.fpnSTT.TabIndex = 34
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Location = New System.Drawing.Point(3, 6)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1, 16)
        Me.Label8.TabIndex = 30
        '
        'lblSTT
        '
        Me.lblSTT.Location = New System.Drawing.Point(7, 5)
        Me.lblSTT.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblSTT.Name = "lblSTT"
        Me.lblSTT.Size = New System.Drawing.Size(37, 16)
        Me.lblSTT.TabIndex = 31
        Me.lblSTT.Text = "STT"
        '
        'txtSTT
        '
        Me.txtSTT.AccessibleName = "stt"
        Me.txtSTT.BackColor = System.Drawing.Color.White
        Me.txtSTT.Location = New System.Drawing.Point(44, 2)
        Me.txtSTT.Margin = New System.Windows.Forms.Padding(0, 2, 3, 2)
        Me.txtSTT.Name = "txtSTT"
        Me.txtSTT.ReadOnly = True
        Me.txtSTT.Size = New System.Drawing.Size(46, 22)
        Me.txtSTT.TabIndex = 32
        Me.txtSTT.Text = "100"
        Me.txtSTT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Location = New System.Drawing.Point(392, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1, 16)
        Me.Label3.TabIndex = 36
        '
        'fpnLine3Cp
        '
        Me.fpnLine3Cp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine3Cp.Controls.Add(Me.lblKhoa)
        Me.fpnLine3Cp.Controls.Add(Me.txtKhoa)
        Me.fpnLine3Cp.Controls.Add(Me.lblPhong)
        Me.fpnLine3Cp.Controls.Add(Me.txtPhong)
        Me.fpnLine3Cp.Location = New System.Drawing.Point(3, 61)
        Me.fpnLine3Cp.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLine3Cp.Name = "fpnLine3Cp"
        Me.fpnLine3Cp.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLine3Cp.Size = New System.Drawing.Size(519, 26)
        Me.fpnLine3Cp.TabIndex = 4
        Me.fpnLine3Cp.WrapContents = False
        '
        'txtKhoa
        '
        Me.txtKhoa.AccessibleName = "tenkk"
        Me.txtKhoa.AutoFitDropDownWidth = False
        Me.txtKhoa.BackColor = System.Drawing.SystemColors.Window
        Me.txtKhoa.CodeColumnWidth = 30
        Me.txtKhoa.CodeMember = "makk"
        Me.txtKhoa.DisplayMember = "tenkk"
        Me.txtKhoa.DropDownWidth = 250
        Me.txtKhoa.ExCodeColumnWidth = 30
        Me.txtKhoa.Image = CType(resources.GetObject("txtKhoa.Image"), System.Drawing.Image)
        Me.txtKhoa.Location = New System.Drawing.Point(74, 2)
        Me.txtKhoa.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtKhoa.Name = "txtKhoa"
        Me.txtKhoa.ShowDropDownButtonVisible = False
        Me.txtKhoa.Size = New System.Drawing.Size(173, 22)
        Me.txtKhoa.TabIndex = 10
        Me.txtKhoa.ValueMember = "makk"
        '
        'txtPhong
        '
        Me.txtPhong.AccessibleName = "tenphong"
        Me.txtPhong.AutoFitDropDownWidth = False
        Me.txtPhong.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhong.CodeColumnWidth = 30
        Me.txtPhong.CodeMember = "maphong"
        Me.txtPhong.DisplayMember = "tenphong"
        Me.txtPhong.DropDownWidth = 380
        Me.txtPhong.ExCodeColumnWidth = 30
        Me.txtPhong.ExtendedMember = "tenkk"
        Me.txtPhong.Image = CType(resources.GetObject("txtPhong.Image"), System.Drawing.Image)
        Me.txtPhong.Location = New System.Drawing.Point(339, 2)
        Me.txtPhong.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtPhong.Name = "txtPhong"
        Me.txtPhong.ShowDropDownButtonVisible = False
        Me.txtPhong.Size = New System.Drawing.Size(178, 22)
        Me.txtPhong.TabIndex = 12
        Me.txtPhong.ValueMember = "maphong"
        '
        'fpnLine4Cp
        '
        Me.fpnLine4Cp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine4Cp.Controls.Add(Me.lblDangTC)
        Me.fpnLine4Cp.Controls.Add(Me.txtDangTC)
        Me.fpnLine4Cp.Controls.Add(Me.lblHinhThucTT)
        Me.fpnLine4Cp.Controls.Add(Me.txtHtThToan)
        Me.fpnLine4Cp.Location = New System.Drawing.Point(3, 90)
        Me.fpnLine4Cp.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLine4Cp.Name = "fpnLine4Cp"
        Me.fpnLine4Cp.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLine4Cp.Size = New System.Drawing.Size(519, 26)
        Me.fpnLine4Cp.TabIndex = 5
        Me.fpnLine4Cp.WrapContents = False
        '
        'txtDangTC
        '
        Me.txtDangTC.AccessibleName = "tendangtc"
        Me.txtDangTC.AutoFitDropDownWidth = False
        Me.txtDangTC.BackColor = System.Drawing.SystemColors.Window
        Me.txtDangTC.CodeColumnWidth = 30
        Me.txtDangTC.CodeMember = "madangtc"
        Me.txtDangTC.DisplayMember = "tendangtc"
        Me.txtDangTC.DropDownWidth = 250
        Me.txtDangTC.ExCodeColumnWidth = 30
        Me.txtDangTC.Image = CType(resources.GetObject("txtDangTC.Image"), System.Drawing.Image)
        Me.txtDangTC.Location = New System.Drawing.Point(74, 2)
        Me.txtDangTC.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtDangTC.Name = "txtDangTC"
        Me.txtDangTC.ShowDropDownButtonVisible = False
    End Sub

End Class
