Partial Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChiKhac))
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Label7.Name = "Label7"
        Label7.Size = New System.Drawing.Size(69, 16)
        Label7.TabIndex = 15
        Label7.Text = "Số TK"
        ToolTip.SetToolTip(Me.Label7, "Số tài khoản của bệnh nhân")
        Label16.Location = New System.Drawing.Point(3, 5)
        Label16.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Label16.Name = "Label16"
        Label16.Size = New System.Drawing.Size(68, 16)
        Label16.TabIndex = 13
        Label16.Text = "&Kh.Hàng"
        ToolTip.SetToolTip(Me.Label16, "Khách hàng")
        Label17.Location = New System.Drawing.Point(261, 5)
        Label17.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Label17.Name = "Label17"
        Label17.Size = New System.Drawing.Size(79, 16)
        Label17.TabIndex = 15
        Label17.Text = "&H.T,T.Toán"
        ToolTip.SetToolTip(Me.Label17, "Hình thức thanh toán")
        lblQuyen.Location = New System.Drawing.Point(189, 5)
        lblQuyen.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        lblQuyen.Name = "lblQuyen"
        lblQuyen.Size = New System.Drawing.Size(69, 16)
        lblQuyen.TabIndex = 2
        lblQuyen.Text = "&Quyển"
        ToolTip.SetToolTip(Me.lblQuyen, "Quyển thu")
        lblSoHoaDon.Location = New System.Drawing.Point(359, 5)
        lblSoHoaDon.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        lblSoHoaDon.Name = "lblSoHoaDon"
        lblSoHoaDon.Size = New System.Drawing.Size(68, 16)
        lblSoHoaDon.TabIndex = 4
        lblSoHoaDon.Text = "&Số H.Đ"
        ToolTip.SetToolTip(Me.lblSoHoaDon, "Số hóa đơn")
        lblDiaChi.Location = New System.Drawing.Point(189, 5)
        lblDiaChi.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        lblDiaChi.Name = "lblDiaChi"
        lblDiaChi.Size = New System.Drawing.Size(68, 16)
        lblDiaChi.TabIndex = 2
        lblDiaChi.Text = "Địa chỉ"
        ToolTip.SetToolTip(Me.lblDiaChi, "Địa chỉ của khách hàng")
        btnNguonTien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnNguonTien.FlatAppearance.BorderSize = 0
        btnNguonTien.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        btnNguonTien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnNguonTien.Image = My.Resources.Resources.NguonTien
        btnNguonTien.Location = New System.Drawing.Point(0, 1)
        btnNguonTien.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        btnNguonTien.Name = "btnNguonTien"
        btnNguonTien.Size = New System.Drawing.Size(25, 25)
        btnNguonTien.TabIndex = 2
        ToolTip.SetToolTip(Me.btnNguonTien, "Đánh dấu nguồn tiền thu")
        btnNguonTien.UseVisualStyleBackColor = True
        btnHoaDonDT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnHoaDonDT.FlatAppearance.BorderSize = 0
        btnHoaDonDT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        btnHoaDonDT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnHoaDonDT.Image = My.Resources.Resources.HoaDonDT
        btnHoaDonDT.Location = New System.Drawing.Point(25, 1)
        btnHoaDonDT.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        btnHoaDonDT.Name = "btnHoaDonDT"
        btnHoaDonDT.Size = New System.Drawing.Size(25, 25)
        btnHoaDonDT.TabIndex = 1
        ToolTip.SetToolTip(Me.btnHoaDonDT, "Mở cửa sổ hóa đơn điện tử (F6 hoặc Control + H)")
        btnHoaDonDT.UseVisualStyleBackColor = True
        btnTtKhongTMat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnTtKhongTMat.FlatAppearance.BorderSize = 0
        btnTtKhongTMat.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        btnTtKhongTMat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnTtKhongTMat.Image = My.Resources.Resources.Banking
        btnTtKhongTMat.Location = New System.Drawing.Point(0, 1)
        btnTtKhongTMat.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        btnTtKhongTMat.Name = "btnTtKhongTMat"
        btnTtKhongTMat.Size = New System.Drawing.Size(25, 25)
        btnTtKhongTMat.TabIndex = 0
        ToolTip.SetToolTip(Me.btnTtKhongTMat, "Thanh toán không tiền mặt")
        btnTtKhongTMat.UseVisualStyleBackColor = True
        Label14.Location = New System.Drawing.Point(3, 5)
        Label14.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Label14.Name = "Label14"
        Label14.Size = New System.Drawing.Size(68, 16)
        Label14.TabIndex = 13
        Label14.Text = "Đ.Chỉ DV"
        ToolTip.SetToolTip(Me.Label14, "Địa chỉ đơn vị")
        btnThayTheHD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnThayTheHD.FlatAppearance.BorderSize = 0
        btnThayTheHD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        btnThayTheHD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnThayTheHD.Image = My.Resources.Resources.Replace
        btnThayTheHD.Location = New System.Drawing.Point(75, 1)
        btnThayTheHD.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        btnThayTheHD.Name = "btnThayTheHD"
        btnThayTheHD.Size = New System.Drawing.Size(25, 25)
        btnThayTheHD.TabIndex = 6
        ToolTip.SetToolTip(Me.btnThayTheHD, "Thay thế hóa đơn")
        btnThayTheHD.UseVisualStyleBackColor = True
        btnDieuChinhHD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnDieuChinhHD.FlatAppearance.BorderSize = 0
        btnDieuChinhHD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        btnDieuChinhHD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnDieuChinhHD.Image = My.Resources.Resources.DieuChinhHD
        btnDieuChinhHD.Location = New System.Drawing.Point(50, 1)
        btnDieuChinhHD.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        btnDieuChinhHD.Name = "btnDieuChinhHD"
        btnDieuChinhHD.Size = New System.Drawing.Size(25, 25)
        btnDieuChinhHD.TabIndex = 5
        ToolTip.SetToolTip(Me.btnDieuChinhHD, "Điều chỉnh hóa đơn")
        btnDieuChinhHD.UseVisualStyleBackColor = True
        Label18.Location = New System.Drawing.Point(3, 5)
        Label18.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Label18.Name = "Label18"
        Label18.Size = New System.Drawing.Size(69, 16)
        Label18.TabIndex = 501
        Label18.Text = "Phiếu thu"
        ToolTip.SetToolTip(Me.Label18, "Chọn số phiếu thu để chi")
        lblLoaiPhieu.AutoSize = True
        lblLoaiPhieu.Location = New System.Drawing.Point(3, 5)
        lblLoaiPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        lblLoaiPhieu.Name = "lblLoaiPhieu"
        lblLoaiPhieu.Size = New System.Drawing.Size(70, 16)
        lblLoaiPhieu.TabIndex = 0
        lblLoaiPhieu.Text = "Loại phiếu"
        ToolTip.SetToolTip(Me.lblLoaiPhieu, "Loại phiếu bán lẻ")
        chkNhoMayCon.AutoSize = True
        chkNhoMayCon.Location = New System.Drawing.Point(241, 6)
        chkNhoMayCon.Margin = New System.Windows.Forms.Padding(3, 7, 1, 3)
        chkNhoMayCon.Name = "chkNhoMayCon"
        chkNhoMayCon.Size = New System.Drawing.Size(15, 14)
        chkNhoMayCon.TabIndex = 5
        ToolTip.SetToolTip(Me.chkNhoMayCon, "Nhớ lựa chọn loại phiếu cho máy con")
        chkNhoMayCon.UseVisualStyleBackColor = True
        lblTuNgay.Location = New System.Drawing.Point(3, 5)
        lblTuNgay.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        lblTuNgay.Name = "lblTuNgay"
        lblTuNgay.Size = New System.Drawing.Size(78, 16)
        lblTuNgay.TabIndex = 502
        lblTuNgay.Text = "&Từ ngày"
        ToolTip.SetToolTip(Me.lblTuNgay, "Từ ngày")
        lblDenNgay.Location = New System.Drawing.Point(181, 5)
        lblDenNgay.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        lblDenNgay.Name = "lblDenNgay"
        lblDenNgay.Size = New System.Drawing.Size(78, 16)
        lblDenNgay.TabIndex = 504
        lblDenNgay.Text = "Đến &ngày"
        ToolTip.SetToolTip(Me.lblDenNgay, "Đến ngày")
        lblKhoXuat.Location = New System.Drawing.Point(3, 5)
        lblKhoXuat.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        lblKhoXuat.Name = "lblKhoXuat"
        lblKhoXuat.Size = New System.Drawing.Size(78, 16)
        lblKhoXuat.TabIndex = 502
        lblKhoXuat.Text = "&Kho xuất"
        ToolTip.SetToolTip(Me.lblKhoXuat, "Từ ngày")
        btnXoaDong.BackColor = System.Drawing.Color.Transparent
        btnXoaDong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnXoaDong.FlatAppearance.BorderSize = 0
        btnXoaDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnXoaDong.Image = My.Resources.Resources.Xoa
        btnXoaDong.Location = New System.Drawing.Point(352, 32)
        btnXoaDong.Name = "btnXoaDong"
        btnXoaDong.Size = New System.Drawing.Size(22, 22)
        btnXoaDong.TabIndex = 21
        btnXoaDong.TabStop = False
        ToolTip.SetToolTip(Me.btnXoaDong, "Xóa dòng hiện tại (F7)")
        btnXoaDong.UseVisualStyleBackColor = False
        btnChonPhieuBH.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnChonPhieuBH.FlatAppearance.BorderSize = 0
        btnChonPhieuBH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        btnChonPhieuBH.Image = My.Resources.Resources.PickUp
        btnChonPhieuBH.Location = New System.Drawing.Point(3, 4)
        btnChonPhieuBH.Name = "btnChonPhieuBH"
        btnChonPhieuBH.Size = New System.Drawing.Size(22, 22)
        btnChonPhieuBH.TabIndex = 5
        ToolTip.SetToolTip(Me.btnChonPhieuBH, "Chọn phiếu bán hàng để thu")
        btnChonPhieuBH.UseVisualStyleBackColor = True
        btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnXoa.Image = My.Resources.Resources.Xoa
        btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        btnXoa.Location = New System.Drawing.Point(219, 3)
        btnXoa.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        btnXoa.MaximumSize = New System.Drawing.Size(105, 30)
        btnXoa.MinimumSize = New System.Drawing.Size(105, 30)
        btnXoa.Name = "btnXoa"
        btnXoa.Size = New System.Drawing.Size(105, 30)
        btnXoa.SplitButtonVisible = False
        btnXoa.SplitImage = CType(resources.GetObject("btnXoa.SplitImage"), System.Drawing.Image)
        btnXoa.TabIndex = 2
        btnXoa.Text = "&Xóa (F8)"
        btnXoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip.SetToolTip(Me.btnXoa, "Xóa (F8 hoặc Control + Delete)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Xóa phiếu")
        btnXoa.UseVisualStyleBackColor = True
        btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnSua.Image = My.Resources.Resources.Sua
        btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        btnSua.Location = New System.Drawing.Point(111, 3)
        btnSua.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        btnSua.MaximumSize = New System.Drawing.Size(105, 30)
        btnSua.MinimumSize = New System.Drawing.Size(105, 30)
        btnSua.Name = "btnSua"
        btnSua.Size = New System.Drawing.Size(105, 30)
        btnSua.SplitButtonVisible = False
        btnSua.SplitImage = CType(resources.GetObject("btnSua.SplitImage"), System.Drawing.Image)
        btnSua.TabIndex = 1
        btnSua.Text = "&Sửa (F4)"
        btnSua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip.SetToolTip(Me.btnSua, "Sửa phiếu (F4 hoặc Control + M)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sửa phiếu thu của bệnh nhân.")
        btnSua.UseVisualStyleBackColor = True
        btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        btnThem.Image = My.Resources.Resources.Them
        btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        btnThem.Location = New System.Drawing.Point(3, 3)
        btnThem.MaximumSize = New System.Drawing.Size(105, 30)
        btnThem.MinimumSize = New System.Drawing.Size(105, 30)
        btnThem.Name = "btnThem"
        btnThem.Size = New System.Drawing.Size(105, 30)
        btnThem.SplitButtonVisible = False
        btnThem.SplitImage = CType(resources.GetObject("btnThem.SplitImage"), System.Drawing.Image)
        btnThem.TabIndex = 0
        btnThem.Text = "&Thêm (F3)"
        btnThem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        ToolTip.SetToolTip(Me.btnThem, "Thêm phiếu (F3 hoặc Control + N)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thêm phiếu thu mới cho bệnh nhân.")
        btnThem.UseVisualStyleBackColor = True
        Label23.Location = New System.Drawing.Point(3, 7)
        Label23.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Label23.Name = "Label23"
        Label23.Size = New System.Drawing.Size(67, 16)
        Label23.TabIndex = 502
        Label23.Text = "&Từ ngày"
        ToolTip.SetToolTip(Me.Label23, "Ngày tạo gói từ ngày")
        Label26.Location = New System.Drawing.Point(170, 7)
        Label26.Margin = New System.Windows.Forms.Padding(0, 7, 0, 0)
        Label26.Name = "Label26"
        Label26.Size = New System.Drawing.Size(67, 16)
        Label26.TabIndex = 504
        Label26.Text = "Đến &ngày"
        ToolTip.SetToolTip(Me.Label26, "Ngày tạo gói đến ngày")
        Label13.Location = New System.Drawing.Point(340, 7)
        Label13.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Label13.Name = "Label13"
        Label13.Size = New System.Drawing.Size(55, 16)
        Label13.TabIndex = 507
        Label13.Text = "Mã gói"
        ToolTip.SetToolTip(Me.Label13, "Mã gói của gói thai sản")
        pnlLine1Header.Controls.Add(Me.pnlThongTin)
        pnlLine1Header.Controls.Add(Me.fpnView)
        pnlLine1Header.Dock = System.Windows.Forms.DockStyle.Top
        pnlLine1Header.Location = New System.Drawing.Point(0, 0)
        pnlLine1Header.Name = "pnlLine1Header"
        pnlLine1Header.Size = New System.Drawing.Size(1264, 30)
        pnlLine1Header.TabIndex = 9
        pnlThongTin.AutoSize = True
        pnlThongTin.Controls.Add(Me.txtTongTien)
        pnlThongTin.Controls.Add(Me.lblTongTienNv)
        pnlThongTin.Controls.Add(Me.txtTongPhieu)
        pnlThongTin.Controls.Add(Me.lblTongPhieu)
        pnlThongTin.Controls.Add(Me.txtTenNhanVien)
        pnlThongTin.Controls.Add(Me.Label9)
        pnlThongTin.Dock = System.Windows.Forms.DockStyle.Right
        pnlThongTin.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        pnlThongTin.Location = New System.Drawing.Point(672, 0)
        pnlThongTin.Name = "pnlThongTin"
        pnlThongTin.Size = New System.Drawing.Size(592, 30)
        pnlThongTin.TabIndex = 9
        pnlThongTin.WrapContents = False
        txtTongTien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtTongTien.Location = New System.Drawing.Point(480, 3)
        txtTongTien.Name = "txtTongTien"
        txtTongTien.Size = New System.Drawing.Size(109, 22)
        txtTongTien.TabIndex = 1
        txtTongTien.Text = "100.000.000,00"
        txtTongTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        lblTongTienNv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        lblTongTienNv.Location = New System.Drawing.Point(394, 6)
        lblTongTienNv.Margin = New System.Windows.Forms.Padding(4, 6, 3, 0)
        lblTongTienNv.Name = "lblTongTienNv"
        lblTongTienNv.Size = New System.Drawing.Size(80, 16)
        lblTongTienNv.TabIndex = 0
        lblTongTienNv.Text = "Tổng thu"
        txtTongPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtTongPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtTongPhieu.Location = New System.Drawing.Point(349, 3)
        txtTongPhieu.Name = "txtTongPhieu"
        txtTongPhieu.Size = New System.Drawing.Size(38, 22)
        txtTongPhieu.TabIndex = 1
        txtTongPhieu.Text = "999"
        txtTongPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        txtTenNhanVien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        txtTenNhanVien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtTenNhanVien.Location = New System.Drawing.Point(88, 3)
        txtTenNhanVien.Name = "txtTenNhanVien"
        txtTenNhanVien.Size = New System.Drawing.Size(173, 22)
        txtTenNhanVien.TabIndex = 1
        txtTenNhanVien.Text = "Lê Văn Bình"
        fpnView.AutoSize = True
        fpnView.Controls.Add(Me.rbbLapPhieu)
        fpnView.Controls.Add(Me.rbbXemPhieu)
        fpnView.Controls.Add(Me.rbbXemCpChuaThu)
        fpnView.Dock = System.Windows.Forms.DockStyle.Left
        fpnView.Location = New System.Drawing.Point(0, 0)
        fpnView.Name = "fpnView"
        fpnView.Padding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        fpnView.Size = New System.Drawing.Size(340, 30)
        fpnView.TabIndex = 3
        fpnView.WrapContents = False
        spcContent.Dock = System.Windows.Forms.DockStyle.Fill
        spcContent.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        spcContent.Location = New System.Drawing.Point(0, 30)
        spcContent.Name = "spcContent"
        spcContent.Panel1.Controls.Add(Me.dtgDsPhieu)
        spcContent.Panel1.Controls.Add(Me.fpnTuNgayDenNgay)
        spcContent.Panel1Collapsed = True
        spcContent.Panel2.Controls.Add(Me.pnlChiTiet)
        spcContent.Panel2.Controls.Add(Me.pnlDortalorPhieu)
        spcContent.Size = New System.Drawing.Size(1264, 595)
        spcContent.SplitterDistance = 250
        spcContent.TabIndex = 28
        fpnTuNgayDenNgay.Controls.Add(Me.Label2)
        fpnTuNgayDenNgay.Controls.Add(Me.uctNgayLpTuNgay)
        fpnTuNgayDenNgay.Controls.Add(Me.Label1)
        fpnTuNgayDenNgay.Controls.Add(Me.uctNgayLpDenNgay)
        fpnTuNgayDenNgay.Dock = System.Windows.Forms.DockStyle.Bottom
        fpnTuNgayDenNgay.Location = New System.Drawing.Point(0, 70)
        fpnTuNgayDenNgay.Name = "fpnTuNgayDenNgay"
        fpnTuNgayDenNgay.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        fpnTuNgayDenNgay.Size = New System.Drawing.Size(250, 30)
        fpnTuNgayDenNgay.TabIndex = 15
        fpnTuNgayDenNgay.WrapContents = False
        Label2.AutoSize = True
        Label2.Location = New System.Drawing.Point(3, 7)
        Label2.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Label2.Name = "Label2"
        Label2.Size = New System.Drawing.Size(24, 16)
        Label2.TabIndex = 502
        Label2.Text = "&Từ"
        uctNgayLpTuNgay.BackColor = System.Drawing.SystemColors.Window
        uctNgayLpTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        uctNgayLpTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uctNgayLpTuNgay.Location = New System.Drawing.Point(27, 4)
        uctNgayLpTuNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.ChiNgay
        uctNgayLpTuNgay.Margin = New System.Windows.Forms.Padding(0, 2, 3, 4)
        uctNgayLpTuNgay.Name = "uctNgayLpTuNgay"
        uctNgayLpTuNgay.Size = New System.Drawing.Size(87, 22)
        uctNgayLpTuNgay.TabIndex = 503
        uctNgayLpTuNgay.Value = New Date(0)
        Label1.AutoSize = True
        Label1.Location = New System.Drawing.Point(117, 7)
        Label1.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Label1.Name = "Label1"
        Label1.Size = New System.Drawing.Size(32, 16)
        Label1.TabIndex = 504
        Label1.Text = "Đế&n"
        uctNgayLpDenNgay.BackColor = System.Drawing.SystemColors.Window
        uctNgayLpDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        uctNgayLpDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        uctNgayLpDenNgay.Location = New System.Drawing.Point(149, 4)
        uctNgayLpDenNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.ChiNgay
        uctNgayLpDenNgay.Margin = New System.Windows.Forms.Padding(0, 2, 3, 4)
        uctNgayLpDenNgay.Name = "uctNgayLpDenNgay"
        uctNgayLpDenNgay.Size = New System.Drawing.Size(87, 22)
        uctNgayLpDenNgay.TabIndex = 505
        uctNgayLpDenNgay.Value = New Date(0)
        pnlChiTiet.Controls.Add(Me.mtvChiTiet)
        pnlChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        pnlChiTiet.Location = New System.Drawing.Point(528, 0)
        pnlChiTiet.Name = "pnlChiTiet"
        pnlChiTiet.Size = New System.Drawing.Size(736, 595)
        pnlChiTiet.TabIndex = 27
        mtvChiTiet.BackColor = System.Drawing.Color.Transparent
        mtvChiTiet.BorderStyle = System.Windows.Forms.BorderStyle.None
        mtvChiTiet.Controls.Add(Me.mtpNhaThuoc)
        mtvChiTiet.Controls.Add(Me.mtpThuChiKhac)
        mtvChiTiet.Controls.Add(Me.mtpGoiThaiSan)
        mtvChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        mtvChiTiet.Location = New System.Drawing.Point(0, 0)
        mtvChiTiet.Name = "mtvChiTiet"
        mtvChiTiet.SelectedPage = Me.mtpNhaThuoc
        mtvChiTiet.Size = New System.Drawing.Size(736, 595)
        mtvChiTiet.TabIndex = 19
        mtpNhaThuoc.Controls.Add(Me.dtgChiTiet)
        mtpNhaThuoc.Controls.Add(Me.pnlLocTim)
        mtpNhaThuoc.Controls.Add(Me.fpnConditions)
        mtpNhaThuoc.Name = "mtpNhaThuoc"
        mtpNhaThuoc.Size = New System.Drawing.Size(736, 595)
        mtpNhaThuoc.TabIndex = 0
        dtgChiTiet.AllowUserToAddRows = False
        dtgChiTiet.AllowUserToOrderColumns = True
        dtgChiTiet.AllowUserToResizeRows = False
        dtgChiTiet.BackgroundColor = System.Drawing.SystemColors.Control
        dtgChiTiet.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        dtgChiTiet.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        dtgChiTiet.ColumnHeadersHeight = 28
        dtgChiTiet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        dtgChiTiet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcSoTien, Me.dtcSoPhieuBL, Me.dtcNgayBL, Me.dtcNhanVien, Me.dtcThue, Me.dtcKhachHangBL, Me.dtcMaKCB, Me.dtcChiTiet})
        dtgChiTiet.ContextMenuStrip = Me.cmsActions
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        dtgChiTiet.DefaultCellStyle = DataGridViewCellStyle7
        dtgChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        dtgChiTiet.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        dtgChiTiet.EnableHeadersVisualStyles = False
        dtgChiTiet.Font = New System.Drawing.Font("Arial", 9.75!)
        dtgChiTiet.Location = New System.Drawing.Point(0, 118)
        dtgChiTiet.MultiSelect = False
        dtgChiTiet.Name = "dtgChiTiet"
        dtgChiTiet.ReadOnly = True
        dtgChiTiet.RowHeadersWidth = 24
        dtgChiTiet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        dtgChiTiet.Size = New System.Drawing.Size(736, 477)
        dtgChiTiet.TabIndex = 18
        dtcChon.DataPropertyName = "chon"
        dtcChon.FillWeight = 41.0!
        dtcChon.HeaderText = "Thu"
        dtcChon.Name = "dtcChon"
        dtcChon.ReadOnly = True
        dtcChon.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        dtcChon.ToolTipText = "Chọn để thu"
        dtcChon.Width = 41
        dtcSoTien.DataPropertyName = "sotien"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dtcSoTien.DefaultCellStyle = DataGridViewCellStyle8
        dtcSoTien.HeaderText = "Số tiền"
        dtcSoTien.Name = "dtcSoTien"
        dtcSoTien.ReadOnly = True
        dtcSoTien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        dtcSoPhieuBL.DataPropertyName = "sophieu"
        dtcSoPhieuBL.HeaderText = "Số phiếu"
        dtcSoPhieuBL.Name = "dtcSoPhieuBL"
        dtcSoPhieuBL.ReadOnly = True
        dtcSoPhieuBL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        dtcNgayBL.DataPropertyName = "ngay"
        DataGridViewCellStyle9.Format = "dd/MM/yyyy HH:mm"
        dtcNgayBL.DefaultCellStyle = DataGridViewCellStyle9
        dtcNgayBL.FillWeight = 110.0!
        dtcNgayBL.HeaderText = "Ngày bán"
        dtcNgayBL.Name = "dtcNgayBL"
        dtcNgayBL.ReadOnly = True
        dtcNgayBL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        dtcNgayBL.Width = 110
        dtcNhanVien.DataPropertyName = "tennvduyet"
        dtcNhanVien.HeaderText = "Nhân viên"
        dtcNhanVien.Name = "dtcNhanVien"
        dtcNhanVien.ReadOnly = True
        dtcNhanVien.ToolTipText = "Nhân viên bán thuốc"
        dtcThue.DataPropertyName = "ptthue"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N2"
        dtcThue.DefaultCellStyle = DataGridViewCellStyle10
        dtcThue.FillWeight = 45.0!
        dtcThue.HeaderText = "Thuế"
        dtcThue.Name = "dtcThue"
        dtcThue.ReadOnly = True
        dtcThue.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        dtcThue.ToolTipText = "Phần trăm thuế"
        dtcThue.Width = 45
        dtcKhachHangBL.DataPropertyName = "khachhang"
        dtcKhachHangBL.HeaderText = "Khách hàng"
        dtcKhachHangBL.Name = "dtcKhachHangBL"
        dtcKhachHangBL.ReadOnly = True
        dtcKhachHangBL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        dtcKhachHangBL.Width = 197
        dtcMaKCB.DataPropertyName = "makcb"
        dtcMaKCB.HeaderText = "Mã KCB"
        dtcMaKCB.Name = "dtcMaKCB"
        dtcMaKCB.ReadOnly = True
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.Padding = New System.Windows.Forms.Padding(1)
        dtcChiTiet.DefaultCellStyle = DataGridViewCellStyle11
        dtcChiTiet.FillWeight = 30.0!
        dtcChiTiet.HeaderText = "CT"
        dtcChiTiet.Name = "dtcChiTiet"
        dtcChiTiet.ReadOnly = True
        dtcChiTiet.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        dtcChiTiet.ToolTipText = "Xem chi tiết phiếu bán lẻ"
        dtcChiTiet.Width = 30
        cmsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResetThietLapCot})
        cmsActions.Name = "cmsActions"
        cmsActions.Size = New System.Drawing.Size(237, 26)
        mnuResetThietLapCot.Name = "mnuResetThietLapCot"
        mnuResetThietLapCot.Size = New System.Drawing.Size(236, 22)
        mnuResetThietLapCot.Text = "Reset thiết lập cột về mặc định"
        pnlLocTim.Controls.Add(Me.fpnTim)
        pnlLocTim.Dock = System.Windows.Forms.DockStyle.Top
        pnlLocTim.Location = New System.Drawing.Point(0, 88)
        pnlLocTim.Name = "pnlLocTim"
        pnlLocTim.Size = New System.Drawing.Size(736, 30)
        pnlLocTim.TabIndex = 17
        fpnTim.AutoSize = True
        fpnTim.Controls.Add(Me.grsTimChiTiet)
        fpnTim.Controls.Add(Me.Label19)
        fpnTim.Controls.Add(Me.pnlLoaiPhieu)
        fpnTim.Dock = System.Windows.Forms.DockStyle.Right
        fpnTim.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        fpnTim.Location = New System.Drawing.Point(318, 0)
        fpnTim.Name = "fpnTim"
        fpnTim.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        fpnTim.Size = New System.Drawing.Size(418, 30)
        fpnTim.TabIndex = 501
        fpnTim.WrapContents = False
        grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        grsTimChiTiet.DataGridView = Me.dtgChiTiet
        grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        grsTimChiTiet.Location = New System.Drawing.Point(306, 4)
        grsTimChiTiet.Name = "grsTimChiTiet"
        grsTimChiTiet.SetGridCurrentCell = False
        grsTimChiTiet.Size = New System.Drawing.Size(109, 22)
        grsTimChiTiet.TabIndex = 4
        grsTimChiTiet.WatermarkText = "Tìm phiếu..."
        Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Label19.AutoSize = True
        Label19.Location = New System.Drawing.Point(269, 7)
        Label19.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Label19.Name = "Label19"
        Label19.Size = New System.Drawing.Size(31, 16)
        Label19.TabIndex = 3
        Label19.Text = "Tì&m"
        pnlLoaiPhieu.Controls.Add(lblLoaiPhieu)
        pnlLoaiPhieu.Controls.Add(mtsLoaiPhieu)
        pnlLoaiPhieu.Controls.Add(Me.lblSperator)
        pnlLoaiPhieu.Controls.Add(chkNhoMayCon)
        pnlLoaiPhieu.Location = New System.Drawing.Point(3, 2)
        pnlLoaiPhieu.Margin = New System.Windows.Forms.Padding(3, 1, 0, 1)
        pnlLoaiPhieu.Name = "pnlLoaiPhieu"
        pnlLoaiPhieu.Size = New System.Drawing.Size(263, 26)
        pnlLoaiPhieu.TabIndex = 6
        mtsLoaiPhieu.DefaultSelectAll = True
        mtsLoaiPhieu.DisplayMember = "txt"
        mtsLoaiPhieu.GridSearchTargetColums = ""
        mtsLoaiPhieu.Location = New System.Drawing.Point(76, 2)
        mtsLoaiPhieu.Name = "mtsLoaiPhieu"
        mtsLoaiPhieu.Size = New System.Drawing.Size(159, 22)
        mtsLoaiPhieu.TabIndex = 1
        mtsLoaiPhieu.Text = "Không chọn"
        mtsLoaiPhieu.ValueMember = "val"
        lblSperator.BackColor = System.Drawing.Color.Silver
        lblSperator.Location = New System.Drawing.Point(260, 4)
        lblSperator.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        lblSperator.Name = "lblSperator"
        lblSperator.Size = New System.Drawing.Size(1, 16)
        lblSperator.TabIndex = 2
        fpnConditions.AutoSize = True
        fpnConditions.Controls.Add(Me.fpnDkLine1)
        fpnConditions.Controls.Add(Me.fpnDkLine2)
        fpnConditions.Controls.Add(Me.FlowLayoutPanel2)
        fpnConditions.Dock = System.Windows.Forms.DockStyle.Top
        fpnConditions.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        fpnConditions.Location = New System.Drawing.Point(0, 0)
        fpnConditions.Name = "fpnConditions"
        fpnConditions.Size = New System.Drawing.Size(736, 88)
        fpnConditions.TabIndex = 19
        fpnConditions.WrapContents = False
        fpnDkLine1.Controls.Add(Me.lblTuNgay)
        fpnDkLine1.Controls.Add(Me.dtpTuNgayNT)
        fpnDkLine1.Controls.Add(Me.lblDenNgay)
        fpnDkLine1.Controls.Add(Me.dtpDenNgayNT)
        fpnDkLine1.Controls.Add(Me.Label11)
        fpnDkLine1.Controls.Add(Me.Label27)
        fpnDkLine1.Controls.Add(Me.txtMaKCB)
        fpnDkLine1.Location = New System.Drawing.Point(3, 3)
        fpnDkLine1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        fpnDkLine1.Name = "fpnDkLine1"
        fpnDkLine1.Size = New System.Drawing.Size(531, 26)
        fpnDkLine1.TabIndex = 506
        fpnDkLine1.WrapContents = False
        dtpTuNgayNT.DateTimeMode = CommonComponents.DateTimePickerX.DateTimeModes.DateOnly
        dtpTuNgayNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpTuNgayNT.Location = New System.Drawing.Point(81, 2)
        dtpTuNgayNT.Margin = New System.Windows.Forms.Padding(0, 2, 3, 4)
        dtpTuNgayNT.Name = "dtpTuNgayNT"
        dtpTuNgayNT.Size = New System.Drawing.Size(97, 22)
        dtpTuNgayNT.TabIndex = 503
        dtpDenNgayNT.DateTimeMode = CommonComponents.DateTimePickerX.DateTimeModes.DateOnly
        dtpDenNgayNT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        dtpDenNgayNT.Location = New System.Drawing.Point(259, 2)
        dtpDenNgayNT.Margin = New System.Windows.Forms.Padding(0, 2, 3, 4)
        dtpDenNgayNT.Name = "dtpDenNgayNT"
        dtpDenNgayNT.Size = New System.Drawing.Size(97, 22)
        dtpDenNgayNT.TabIndex = 505
        Label11.BackColor = System.Drawing.Color.Silver
        Label11.Location = New System.Drawing.Point(362, 5)
        Label11.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Label11.Name = "Label11"
        Label11.Size = New System.Drawing.Size(1, 16)
        Label11.TabIndex = 506
        Label27.Location = New System.Drawing.Point(369, 5)
        Label27.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Label27.Name = "Label27"
        Label27.Size = New System.Drawing.Size(69, 16)
        Label27.TabIndex = 502
        Label27.Text = "Mã KCB"
        txtMaKCB.Location = New System.Drawing.Point(438, 2)
        txtMaKCB.Margin = New System.Windows.Forms.Padding(0, 2, 3, 3)
        txtMaKCB.Name = "txtMaKCB"
        txtMaKCB.Size = New System.Drawing.Size(88, 22)
        txtMaKCB.TabIndex = 507
        fpnDkLine2.Controls.Add(Me.lblKhoXuat)
        fpnDkLine2.Controls.Add(Me.mtsKhoXuat)
        fpnDkLine2.Location = New System.Drawing.Point(3, 31)
        fpnDkLine2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 1)
        fpnDkLine2.Name = "fpnDkLine2"
        fpnDkLine2.Size = New System.Drawing.Size(531, 26)
        fpnDkLine2.TabIndex = 507
        fpnDkLine2.WrapContents = False
        mtsKhoXuat.AutoFitDropDownWidth = False
        mtsKhoXuat.CodeMember = "makk"
        mtsKhoXuat.DefaultSelectAll = True
        mtsKhoXuat.DisplayMember = "tenkk"
        mtsKhoXuat.DropDownWidth = 350
        mtsKhoXuat.GridSearchTargetColums = ""
        mtsKhoXuat.Location = New System.Drawing.Point(81, 2)
        mtsKhoXuat.Margin = New System.Windows.Forms.Padding(0, 2, 3, 3)
        mtsKhoXuat.Name = "mtsKhoXuat"
        mtsKhoXuat.Size = New System.Drawing.Size(255, 22)
        mtsKhoXuat.TabIndex = 503
        mtsKhoXuat.Text = "Không chọn"
        mtsKhoXuat.ValueMember = "makk"
        FlowLayoutPanel2.Controls.Add(Me.Label25)
        FlowLayoutPanel2.Controls.Add(Me.cboSS)
        FlowLayoutPanel2.Controls.Add(Me.txtSoTien)
        FlowLayoutPanel2.Location = New System.Drawing.Point(3, 59)
        FlowLayoutPanel2.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        FlowLayoutPanel2.Size = New System.Drawing.Size(531, 26)
        FlowLayoutPanel2.TabIndex = 508
        FlowLayoutPanel2.WrapContents = False
        Label25.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Label25.ForeColor = System.Drawing.Color.Black
        Label25.Location = New System.Drawing.Point(3, 5)
        Label25.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Label25.Name = "Label25"
        Label25.Size = New System.Drawing.Size(78, 16)
        Label25.TabIndex = 33
        Label25.Text = "Số tiền"
        cboSS.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.DropDownList
        cboSS.Image = CType(resources.GetObject("cboSS.Image"), System.Drawing.Image)
        cboSS.Items.AddRange(New Object() {">=", "=", ">", "<=", "<"})
        cboSS.Location = New System.Drawing.Point(81, 2)
        cboSS.Margin = New System.Windows.Forms.Padding(0, 2, 3, 2)
        cboSS.Name = "cboSS"
    End Sub

End Class
