Partial Class frmThanhToan
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThanhToan))
        '
        'mnuNhomKhoan
        '
        Me.mnuNhomKhoan.Name = "mnuNhomKhoan"
        Me.mnuNhomKhoan.Size = New System.Drawing.Size(187, 22)
        Me.mnuNhomKhoan.Text = "Theo &khoản"
        '
        'mnuNhomNgayLap
        '
        Me.mnuNhomNgayLap.AccessibleName = "ngaygr"
        Me.mnuNhomNgayLap.Name = "mnuNhomNgayLap"
        Me.mnuNhomNgayLap.Size = New System.Drawing.Size(187, 22)
        Me.mnuNhomNgayLap.Text = "Theo &ngày lập phiếu"
        '
        'mnuNhomSoPhieuKhoan
        '
        Me.mnuNhomSoPhieuKhoan.Name = "mnuNhomSoPhieuKhoan"
        Me.mnuNhomSoPhieuKhoan.Size = New System.Drawing.Size(187, 22)
        Me.mnuNhomSoPhieuKhoan.Text = "Theo &số phiếu, khoản"
        '
        'mnuNhomLoaiDichVu
        '
        Me.mnuNhomLoaiDichVu.Name = "mnuNhomLoaiDichVu"
        Me.mnuNhomLoaiDichVu.Size = New System.Drawing.Size(187, 22)
        Me.mnuNhomLoaiDichVu.Text = "Theo loại dịch vụ"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(229, 6)
        '
        'mnuResetDoRongCot
        '
        Me.mnuResetDoRongCot.Name = "mnuResetDoRongCot"
        Me.mnuResetDoRongCot.Size = New System.Drawing.Size(232, 22)
        Me.mnuResetDoRongCot.Text = "Reset độ rộng các cột"
        '
        'fpnTienBN
        '
        Me.fpnTienBN.AutoSize = True
        Me.fpnTienBN.Controls.Add(Me.fpnLine1)
        Me.fpnTienBN.Controls.Add(Me.fpnLine2)
        Me.fpnTienBN.Controls.Add(Me.fpnLine3)
        Me.fpnTienBN.Controls.Add(Me.fpnLine4)
        Me.fpnTienBN.Controls.Add(Me.fpnExLine)
        Me.fpnTienBN.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnTienBN.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnTienBN.Location = New System.Drawing.Point(0, 505)
        Me.fpnTienBN.Name = "fpnTienBN"
        Me.fpnTienBN.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.fpnTienBN.Size = New System.Drawing.Size(1484, 140)
        Me.fpnTienBN.TabIndex = 4
        Me.fpnTienBN.WrapContents = False
        '
        'fpnLine1
        '
        Me.fpnLine1.AutoSize = True
        Me.fpnLine1.Controls.Add(Me.pnlBlankLine1)
        Me.fpnLine1.Controls.Add(Me.fpnDieuChinh)
        Me.fpnLine1.Controls.Add(Me.fpnTongChiPhi)
        Me.fpnLine1.Controls.Add(Me.fpnTienTru)
        Me.fpnLine1.Controls.Add(Me.fpnTamThu)
        Me.fpnLine1.Location = New System.Drawing.Point(379, 0)
        Me.fpnLine1.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnLine1.Name = "fpnLine1"
        Me.fpnLine1.Size = New System.Drawing.Size(1105, 28)
        Me.fpnLine1.TabIndex = 0
        Me.fpnLine1.WrapContents = False
        '
        'pnlBlankLine1
        '
        Me.pnlBlankLine1.Controls.Add(Me.txtPtThe)
        Me.pnlBlankLine1.Controls.Add(Me.txtPtHuong)
        Me.pnlBlankLine1.Controls.Add(Me.lblPtHuong)
        Me.pnlBlankLine1.Controls.Add(Me.chkTuDuLieu)
        Me.pnlBlankLine1.Controls.Add(Me.lblPtGoc)
        Me.pnlBlankLine1.Location = New System.Drawing.Point(887, 0)
        Me.pnlBlankLine1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBlankLine1.Name = "pnlBlankLine1"
        Me.pnlBlankLine1.Size = New System.Drawing.Size(218, 28)
        Me.pnlBlankLine1.TabIndex = 4
        '
        'txtPtThe
        '
        Me.txtPtThe.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPtThe.Location = New System.Drawing.Point(50, 3)
        Me.txtPtThe.Name = "txtPtThe"
        Me.txtPtThe.Size = New System.Drawing.Size(31, 22)
        Me.txtPtThe.TabIndex = 1
        Me.txtPtThe.Text = "100"
        '
        'txtPtHuong
        '
        Me.txtPtHuong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPtHuong.Location = New System.Drawing.Point(146, 2)
        Me.txtPtHuong.Name = "txtPtHuong"
        Me.txtPtHuong.Size = New System.Drawing.Size(31, 22)
        Me.txtPtHuong.TabIndex = 1
        Me.txtPtHuong.Text = "100"
        '
        'fpnDieuChinh
        '
        Me.fpnDieuChinh.AutoSize = True
        Me.fpnDieuChinh.Controls.Add(Me.Label3)
        Me.fpnDieuChinh.Controls.Add(Me.txtDieuChinh)
        Me.fpnDieuChinh.Controls.Add(Me.btnDcTongCp)
        Me.fpnDieuChinh.Location = New System.Drawing.Point(662, 0)
        Me.fpnDieuChinh.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnDieuChinh.Name = "fpnDieuChinh"
        Me.fpnDieuChinh.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnDieuChinh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnDieuChinh.Size = New System.Drawing.Size(222, 28)
        Me.fpnDieuChinh.TabIndex = 3
        Me.fpnDieuChinh.WrapContents = False
        '
        'txtDieuChinh
        '
        Me.txtDieuChinh.AccessibleName = "tongdieuchinh"
        Me.txtDieuChinh.Location = New System.Drawing.Point(95, 3)
        Me.txtDieuChinh.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtDieuChinh.Name = "txtDieuChinh"
        Me.txtDieuChinh.Size = New System.Drawing.Size(100, 22)
        Me.txtDieuChinh.TabIndex = 1
        Me.txtDieuChinh.Text = "99.999.999,99"
        Me.txtDieuChinh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnTongChiPhi
        '
        Me.fpnTongChiPhi.AutoSize = True
        Me.fpnTongChiPhi.Controls.Add(Me.lblTongChiPhi)
        Me.fpnTongChiPhi.Controls.Add(Me.txtTongChiPhi)
        Me.fpnTongChiPhi.Controls.Add(Me.Label7)
        Me.fpnTongChiPhi.Location = New System.Drawing.Point(424, 0)
        Me.fpnTongChiPhi.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTongChiPhi.Name = "fpnTongChiPhi"
        Me.fpnTongChiPhi.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTongChiPhi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTongChiPhi.Size = New System.Drawing.Size(235, 28)
        Me.fpnTongChiPhi.TabIndex = 2
        Me.fpnTongChiPhi.WrapContents = False
        '
        'txtTongChiPhi
        '
        Me.txtTongChiPhi.AccessibleName = "tongchiphi"
        Me.txtTongChiPhi.Location = New System.Drawing.Point(108, 3)
        Me.txtTongChiPhi.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.txtTongChiPhi.Name = "txtTongChiPhi"
        Me.txtTongChiPhi.Size = New System.Drawing.Size(100, 22)
        Me.txtTongChiPhi.TabIndex = 1
        Me.txtTongChiPhi.Text = "99.999.999,99"
        Me.txtTongChiPhi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.Gray
        Me.Label7.Location = New System.Drawing.Point(209, 6)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(23, 17)
        Me.Label7.TabIndex = 0
        Me.Label7.Text = "(5)"
        '
        'fpnTienTru
        '
        Me.fpnTienTru.AutoSize = True
        Me.fpnTienTru.Controls.Add(Me.lblTienTru)
        Me.fpnTienTru.Controls.Add(Me.txtTienTru)
        Me.fpnTienTru.Controls.Add(Me.Label5)
        Me.fpnTienTru.Location = New System.Drawing.Point(207, 0)
        Me.fpnTienTru.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienTru.Name = "fpnTienTru"
        Me.fpnTienTru.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienTru.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienTru.Size = New System.Drawing.Size(214, 28)
        Me.fpnTienTru.TabIndex = 1
        Me.fpnTienTru.WrapContents = False
        '
        'txtTienTru
        '
        Me.txtTienTru.AccessibleName = "tongtientru"
        Me.txtTienTru.Location = New System.Drawing.Point(87, 3)
        Me.txtTienTru.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienTru.Name = "txtTienTru"
        Me.txtTienTru.Size = New System.Drawing.Size(100, 22)
        Me.txtTienTru.TabIndex = 1
        Me.txtTienTru.Text = "99.999.999,99"
        Me.txtTienTru.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.Gray
        Me.Label5.Location = New System.Drawing.Point(188, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(23, 17)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "(1)"
        '
        'fpnTamThu
        '
        Me.fpnTamThu.AutoSize = True
        Me.fpnTamThu.Controls.Add(Me.lblTamThu)
        Me.fpnTamThu.Controls.Add(Me.txtTamThu)
        Me.fpnTamThu.Controls.Add(Me.Label6)
        Me.fpnTamThu.Location = New System.Drawing.Point(0, 0)
        Me.fpnTamThu.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTamThu.Name = "fpnTamThu"
        Me.fpnTamThu.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTamThu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTamThu.Size = New System.Drawing.Size(204, 28)
        Me.fpnTamThu.TabIndex = 0
        Me.fpnTamThu.WrapContents = False
        '
        'txtTamThu
        '
        Me.txtTamThu.AccessibleName = "tongtamthu"
        Me.txtTamThu.Location = New System.Drawing.Point(77, 3)
        Me.txtTamThu.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTamThu.Name = "txtTamThu"
        Me.txtTamThu.Size = New System.Drawing.Size(100, 22)
        Me.txtTamThu.TabIndex = 1
        Me.txtTamThu.Text = "99.999.999,99"
        Me.txtTamThu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.Gray
        Me.Label6.Location = New System.Drawing.Point(178, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(23, 17)
        Me.Label6.TabIndex = 0
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpnLine2
        '
        Me.fpnLine2.AutoSize = True
        Me.fpnLine2.Controls.Add(Me.pnlBlankLine2)
        Me.fpnLine2.Controls.Add(Me.fpnTienChenh)
        Me.fpnLine2.Controls.Add(Me.fpnTienSauTru)
        Me.fpnLine2.Controls.Add(Me.fpnTienBN100)
        Me.fpnLine2.Controls.Add(Me.fpnTienthu)
        Me.fpnLine2.Location = New System.Drawing.Point(379, 28)
        Me.fpnLine2.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnLine2.Name = "fpnLine2"
        Me.fpnLine2.Size = New System.Drawing.Size(1105, 28)
        Me.fpnLine2.TabIndex = 1
        Me.fpnLine2.WrapContents = False
        '
        'pnlBlankLine2
        '
        Me.pnlBlankLine2.Controls.Add(Me.lblNguonKhac)
        Me.pnlBlankLine2.Controls.Add(Me.txtNguonKhac)
        Me.pnlBlankLine2.Location = New System.Drawing.Point(887, 0)
        Me.pnlBlankLine2.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBlankLine2.Name = "pnlBlankLine2"
        Me.pnlBlankLine2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlBlankLine2.Size = New System.Drawing.Size(218, 28)
        Me.pnlBlankLine2.TabIndex = 4
        '
        'lblNguonKhac
        '
        Me.lblNguonKhac.Location = New System.Drawing.Point(2, 5)
        Me.lblNguonKhac.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblNguonKhac.Name = "lblNguonKhac"
        Me.lblNguonKhac.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNguonKhac.Size = New System.Drawing.Size(82, 18)
        Me.lblNguonKhac.TabIndex = 0
        Me.lblNguonKhac.Text = "Nguồn khác"
        Me.lblNguonKhac.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtNguonKhac
        '
        Me.txtNguonKhac.AccessibleName = "tongtiennk"
        Me.txtNguonKhac.Location = New System.Drawing.Point(89, 2)
        Me.txtNguonKhac.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtNguonKhac.Name = "txtNguonKhac"
        Me.txtNguonKhac.Size = New System.Drawing.Size(100, 22)
        Me.txtNguonKhac.TabIndex = 1
        Me.txtNguonKhac.Text = "99.999.999,99"
        Me.txtNguonKhac.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnTienChenh
        '
        Me.fpnTienChenh.Controls.Add(Me.lblTienChenh)
        Me.fpnTienChenh.Controls.Add(Me.txtTienChenh)
        Me.fpnTienChenh.Controls.Add(Me.btnThietLapChenh)
        Me.fpnTienChenh.Location = New System.Drawing.Point(662, 0)
        Me.fpnTienChenh.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienChenh.Name = "fpnTienChenh"
        Me.fpnTienChenh.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienChenh.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienChenh.Size = New System.Drawing.Size(222, 28)
        Me.fpnTienChenh.TabIndex = 3
        Me.fpnTienChenh.WrapContents = False
        '
        'txtTienChenh
        '
        Me.txtTienChenh.AccessibleName = "tongtienchenh"
        Me.txtTienChenh.Location = New System.Drawing.Point(95, 3)
        Me.txtTienChenh.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienChenh.Name = "txtTienChenh"
        Me.txtTienChenh.Size = New System.Drawing.Size(100, 22)
        Me.txtTienChenh.TabIndex = 1
        Me.txtTienChenh.Text = "99.999.999,99"
        Me.txtTienChenh.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnTienSauTru
        '
        Me.fpnTienSauTru.Controls.Add(Me.lblTienSauTru)
        Me.fpnTienSauTru.Controls.Add(Me.txtTienSauTru54)
        Me.fpnTienSauTru.Controls.Add(Me.Label11)
        Me.fpnTienSauTru.Location = New System.Drawing.Point(424, 0)
        Me.fpnTienSauTru.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienSauTru.Name = "fpnTienSauTru"
        Me.fpnTienSauTru.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienSauTru.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienSauTru.Size = New System.Drawing.Size(235, 28)
        Me.fpnTienSauTru.TabIndex = 2
        Me.fpnTienSauTru.WrapContents = False
        '
        'txtTienSauTru54
        '
        Me.txtTienSauTru54.AccessibleName = "tong54"
        Me.txtTienSauTru54.Location = New System.Drawing.Point(108, 3)
        Me.txtTienSauTru54.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.txtTienSauTru54.Name = "txtTienSauTru54"
        Me.txtTienSauTru54.Size = New System.Drawing.Size(100, 22)
        Me.txtTienSauTru54.TabIndex = 1
        Me.txtTienSauTru54.Text = "99.999.999,99"
        Me.txtTienSauTru54.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label11
        '
        Me.Label11.ForeColor = System.Drawing.Color.Gray
        Me.Label11.Location = New System.Drawing.Point(209, 6)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(23, 17)
        Me.Label11.TabIndex = 0
        Me.Label11.Text = "(6)"
        '
        'fpnTienBN100
        '
        Me.fpnTienBN100.Controls.Add(Me.lblTienBN100)
        Me.fpnTienBN100.Controls.Add(Me.txtTienBN100)
        Me.fpnTienBN100.Controls.Add(Me.Label13)
        Me.fpnTienBN100.Location = New System.Drawing.Point(207, 0)
        Me.fpnTienBN100.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienBN100.Name = "fpnTienBN100"
        Me.fpnTienBN100.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienBN100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienBN100.Size = New System.Drawing.Size(214, 28)
        Me.fpnTienBN100.TabIndex = 1
        Me.fpnTienBN100.WrapContents = False
        '
        'txtTienBN100
        '
        Me.txtTienBN100.AccessibleName = "tongtienbn100"
        Me.txtTienBN100.Location = New System.Drawing.Point(87, 3)
        Me.txtTienBN100.Margin = New System.Windows.Forms.Padding(1, 3, 1, 3)
        Me.txtTienBN100.Name = "txtTienBN100"
        Me.txtTienBN100.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBN100.TabIndex = 1
        Me.txtTienBN100.Text = "99.999.999,99"
        Me.txtTienBN100.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label13
        '
        Me.Label13.ForeColor = System.Drawing.Color.Gray
        Me.Label13.Location = New System.Drawing.Point(188, 6)
        Me.Label13.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(23, 17)
        Me.Label13.TabIndex = 0
        Me.Label13.Text = "(2)"
        '
        'fpnTienthu
        '
        Me.fpnTienthu.Controls.Add(Me.Label14)
        Me.fpnTienthu.Controls.Add(Me.txtTienThu)
        Me.fpnTienthu.Controls.Add(Me.Label15)
        Me.fpnTienthu.Location = New System.Drawing.Point(0, 0)
        Me.fpnTienthu.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienthu.Name = "fpnTienthu"
        Me.fpnTienthu.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienthu.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienthu.Size = New System.Drawing.Size(204, 28)
        Me.fpnTienthu.TabIndex = 0
        Me.fpnTienthu.WrapContents = False
        '
        'txtTienThu
        '
        Me.txtTienThu.AccessibleName = "tongthu"
        Me.txtTienThu.Location = New System.Drawing.Point(77, 3)
        Me.txtTienThu.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienThu.Name = "txtTienThu"
        Me.txtTienThu.Size = New System.Drawing.Size(100, 22)
        Me.txtTienThu.TabIndex = 1
        Me.txtTienThu.Text = "99.999.999,99"
        Me.txtTienThu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Gray
        Me.Label15.Location = New System.Drawing.Point(178, 6)
        Me.Label15.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(23, 17)
        Me.Label15.TabIndex = 0
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpnLine3
        '
        Me.fpnLine3.AutoSize = True
        Me.fpnLine3.Controls.Add(Me.fpnTienGhiHD)
        Me.fpnLine3.Controls.Add(Me.fpnTienNopThem)
        Me.fpnLine3.Controls.Add(Me.fpnTienBHPt)
        Me.fpnLine3.Controls.Add(Me.fpnTienBH100)
        Me.fpnLine3.Controls.Add(Me.fpnTienChi)
        Me.fpnLine3.Location = New System.Drawing.Point(379, 56)
        Me.fpnLine3.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnLine3.Name = "fpnLine3"
        Me.fpnLine3.Size = New System.Drawing.Size(1105, 28)
        Me.fpnLine3.TabIndex = 2
        Me.fpnLine3.WrapContents = False
        '
        'fpnTienGhiHD
        '
        Me.fpnTienGhiHD.AutoSize = True
        Me.fpnTienGhiHD.Controls.Add(Me.lblTienGhiHD)
        Me.fpnTienGhiHD.Controls.Add(Me.txtTienGhiHD)
        Me.fpnTienGhiHD.Controls.Add(Me.Button1)
        Me.fpnTienGhiHD.Location = New System.Drawing.Point(887, 0)
        Me.fpnTienGhiHD.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnTienGhiHD.Name = "fpnTienGhiHD"
        Me.fpnTienGhiHD.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienGhiHD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienGhiHD.Size = New System.Drawing.Size(218, 28)
        Me.fpnTienGhiHD.TabIndex = 4
        Me.fpnTienGhiHD.WrapContents = False
        '
        'txtTienGhiHD
        '
        Me.txtTienGhiHD.AccessibleName = "tienghihd"
        Me.txtTienGhiHD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienGhiHD.ForeColor = System.Drawing.Color.Red
        Me.txtTienGhiHD.Location = New System.Drawing.Point(89, 3)
        Me.txtTienGhiHD.Name = "txtTienGhiHD"
        Me.txtTienGhiHD.Size = New System.Drawing.Size(100, 22)
        Me.txtTienGhiHD.TabIndex = 1
        Me.txtTienGhiHD.Text = "99.999.999,99"
        Me.txtTienGhiHD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnTienNopThem
        '
        Me.fpnTienNopThem.Controls.Add(Me.lblBnNopThem)
        Me.fpnTienNopThem.Controls.Add(Me.txtBNNopThem)
        Me.fpnTienNopThem.Controls.Add(Me.btnTinhLaiTien)
        Me.fpnTienNopThem.Location = New System.Drawing.Point(662, 0)
        Me.fpnTienNopThem.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienNopThem.Name = "fpnTienNopThem"
        Me.fpnTienNopThem.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienNopThem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienNopThem.Size = New System.Drawing.Size(222, 28)
        Me.fpnTienNopThem.TabIndex = 3
        Me.fpnTienNopThem.WrapContents = False
        '
        'txtBNNopThem
        '
        Me.txtBNNopThem.AccessibleName = "tiennopthem"
        Me.txtBNNopThem.ForeColor = System.Drawing.Color.Blue
        Me.txtBNNopThem.Location = New System.Drawing.Point(95, 3)
        Me.txtBNNopThem.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtBNNopThem.Name = "txtBNNopThem"
        Me.txtBNNopThem.Size = New System.Drawing.Size(100, 22)
        Me.txtBNNopThem.TabIndex = 1
        Me.txtBNNopThem.Text = "99.999.999,99"
        Me.txtBNNopThem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnTienBHPt
        '
        Me.fpnTienBHPt.Controls.Add(Me.Label18)
        Me.fpnTienBHPt.Controls.Add(Me.txtBHPhanTram)
        Me.fpnTienBHPt.Controls.Add(Me.Label19)
        Me.fpnTienBHPt.Location = New System.Drawing.Point(424, 0)
        Me.fpnTienBHPt.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienBHPt.Name = "fpnTienBHPt"
        Me.fpnTienBHPt.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienBHPt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienBHPt.Size = New System.Drawing.Size(235, 28)
        Me.fpnTienBHPt.TabIndex = 2
        Me.fpnTienBHPt.WrapContents = False
        '
        'txtBHPhanTram
        '
        Me.txtBHPhanTram.AccessibleName = "tongtienbhpt"
        Me.txtBHPhanTram.Location = New System.Drawing.Point(108, 3)
        Me.txtBHPhanTram.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtBHPhanTram.Name = "txtBHPhanTram"
        Me.txtBHPhanTram.Size = New System.Drawing.Size(100, 22)
        Me.txtBHPhanTram.TabIndex = 1
        Me.txtBHPhanTram.Text = "99.999.999,99"
        Me.txtBHPhanTram.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label19
        '
        Me.Label19.ForeColor = System.Drawing.Color.Gray
        Me.Label19.Location = New System.Drawing.Point(209, 6)
        Me.Label19.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(23, 17)
        Me.Label19.TabIndex = 0
        '
        'fpnTienBH100
        '
        Me.fpnTienBH100.Controls.Add(Me.Label20)
        Me.fpnTienBH100.Controls.Add(Me.txtTienBH100)
        Me.fpnTienBH100.Controls.Add(Me.Label21)
        Me.fpnTienBH100.Location = New System.Drawing.Point(207, 0)
        Me.fpnTienBH100.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienBH100.Name = "fpnTienBH100"
        Me.fpnTienBH100.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienBH100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienBH100.Size = New System.Drawing.Size(214, 28)
        Me.fpnTienBH100.TabIndex = 1
        Me.fpnTienBH100.WrapContents = False
        '
        'txtTienBH100
        '
        Me.txtTienBH100.AccessibleName = "tongtienbh100"
        Me.txtTienBH100.Location = New System.Drawing.Point(87, 3)
        Me.txtTienBH100.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienBH100.Name = "txtTienBH100"
        Me.txtTienBH100.Size = New System.Drawing.Size(100, 22)
        Me.txtTienBH100.TabIndex = 1
        Me.txtTienBH100.Text = "99.999.999,99"
        Me.txtTienBH100.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Gray
        Me.Label21.Location = New System.Drawing.Point(188, 6)
        Me.Label21.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(23, 17)
        Me.Label21.TabIndex = 0
        Me.Label21.Text = "(3)"
        '
        'fpnTienChi
        '
        Me.fpnTienChi.Controls.Add(Me.Label22)
        Me.fpnTienChi.Controls.Add(Me.txtTienChi)
        Me.fpnTienChi.Controls.Add(Me.Label23)
        Me.fpnTienChi.Location = New System.Drawing.Point(0, 0)
        Me.fpnTienChi.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienChi.Name = "fpnTienChi"
        Me.fpnTienChi.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienChi.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienChi.Size = New System.Drawing.Size(204, 28)
        Me.fpnTienChi.TabIndex = 0
        Me.fpnTienChi.WrapContents = False
        '
        'txtTienChi
        '
        Me.txtTienChi.AccessibleName = "tongchi"
        Me.txtTienChi.Location = New System.Drawing.Point(77, 3)
        Me.txtTienChi.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienChi.Name = "txtTienChi"
        Me.txtTienChi.Size = New System.Drawing.Size(100, 22)
        Me.txtTienChi.TabIndex = 1
        Me.txtTienChi.Text = "99.999.999,99"
        Me.txtTienChi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Location = New System.Drawing.Point(178, 6)
        Me.Label23.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(23, 17)
        Me.Label23.TabIndex = 0
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpnLine4
        '
        Me.fpnLine4.AutoSize = True
        Me.fpnLine4.Controls.Add(Me.pnlXuatHoaDon)
        Me.fpnLine4.Controls.Add(Me.fpnThuChiSauTT)
        Me.fpnLine4.Controls.Add(Me.fpnTienBNPt)
        Me.fpnLine4.Controls.Add(Me.fpnCong123)
        Me.fpnLine4.Controls.Add(Me.pnlBlankLine4)
        Me.fpnLine4.Location = New System.Drawing.Point(379, 84)
        Me.fpnLine4.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnLine4.Name = "fpnLine4"
        Me.fpnLine4.Size = New System.Drawing.Size(1105, 28)
        Me.fpnLine4.TabIndex = 3
        Me.fpnLine4.WrapContents = False
        '
        'pnlXuatHoaDon
        '
        Me.pnlXuatHoaDon.Controls.Add(Me.fpnBottom)
        Me.pnlXuatHoaDon.Location = New System.Drawing.Point(887, 0)
        Me.pnlXuatHoaDon.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlXuatHoaDon.Name = "pnlXuatHoaDon"
        Me.pnlXuatHoaDon.Size = New System.Drawing.Size(218, 28)
        Me.pnlXuatHoaDon.TabIndex = 0
        '
        'fpnBottom
        '
        Me.fpnBottom.AutoSize = True
        Me.fpnBottom.Controls.Add(Me.btnHoaDonDT)
        Me.fpnBottom.Controls.Add(Me.btnNorrodorPay)
        Me.fpnBottom.Controls.Add(Me.btnMBBank)
        Me.fpnBottom.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnBottom.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnBottom.Location = New System.Drawing.Point(0, 0)
        Me.fpnBottom.Name = "fpnBottom"
        Me.fpnBottom.Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.fpnBottom.Size = New System.Drawing.Size(76, 28)
        Me.fpnBottom.TabIndex = 497
        Me.fpnBottom.WrapContents = False
        '
        'fpnThuChiSauTT
        '
        Me.fpnThuChiSauTT.Controls.Add(Me.lblTcSauTt)
        Me.fpnThuChiSauTT.Controls.Add(Me.txtTienTCSauTT)
        Me.fpnThuChiSauTT.Controls.Add(Me.Button3)
        Me.fpnThuChiSauTT.Location = New System.Drawing.Point(662, 0)
        Me.fpnThuChiSauTT.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnThuChiSauTT.Name = "fpnThuChiSauTT"
        Me.fpnThuChiSauTT.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnThuChiSauTT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnThuChiSauTT.Size = New System.Drawing.Size(222, 28)
        Me.fpnThuChiSauTT.TabIndex = 3
        Me.fpnThuChiSauTT.WrapContents = False
        '
        'txtTienTCSauTT
        '
        Me.txtTienTCSauTT.AccessibleName = "tongthuchisautt"
        Me.txtTienTCSauTT.ForeColor = System.Drawing.Color.Blue
        Me.txtTienTCSauTT.Location = New System.Drawing.Point(95, 3)
        Me.txtTienTCSauTT.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienTCSauTT.Name = "txtTienTCSauTT"
        Me.txtTienTCSauTT.Size = New System.Drawing.Size(100, 22)
        Me.txtTienTCSauTT.TabIndex = 1
        Me.txtTienTCSauTT.Text = "99.999.999,99"
        Me.txtTienTCSauTT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnTienBNPt
        '
        Me.fpnTienBNPt.Controls.Add(Me.Label26)
        Me.fpnTienBNPt.Controls.Add(Me.txtBNPhanTram)
        Me.fpnTienBNPt.Controls.Add(Me.Label27)
        Me.fpnTienBNPt.Location = New System.Drawing.Point(424, 0)
        Me.fpnTienBNPt.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnTienBNPt.Name = "fpnTienBNPt"
        Me.fpnTienBNPt.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnTienBNPt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnTienBNPt.Size = New System.Drawing.Size(235, 28)
        Me.fpnTienBNPt.TabIndex = 2
        Me.fpnTienBNPt.WrapContents = False
        '
        'txtBNPhanTram
        '
        Me.txtBNPhanTram.AccessibleName = "tongtienbnpt"
        Me.txtBNPhanTram.Location = New System.Drawing.Point(108, 3)
        Me.txtBNPhanTram.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtBNPhanTram.Name = "txtBNPhanTram"
        Me.txtBNPhanTram.Size = New System.Drawing.Size(100, 22)
        Me.txtBNPhanTram.TabIndex = 1
        Me.txtBNPhanTram.Text = "99.999.999,99"
        Me.txtBNPhanTram.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label27
        '
        Me.Label27.ForeColor = System.Drawing.Color.Gray
        Me.Label27.Location = New System.Drawing.Point(209, 6)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(23, 17)
        Me.Label27.TabIndex = 0
        '
        'fpnCong123
        '
        Me.fpnCong123.Controls.Add(Me.Label28)
        Me.fpnCong123.Controls.Add(Me.txtTien123)
        Me.fpnCong123.Controls.Add(Me.Label29)
        Me.fpnCong123.Location = New System.Drawing.Point(207, 0)
        Me.fpnCong123.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnCong123.Name = "fpnCong123"
        Me.fpnCong123.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnCong123.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnCong123.Size = New System.Drawing.Size(214, 28)
        Me.fpnCong123.TabIndex = 1
        Me.fpnCong123.WrapContents = False
        '
        'txtTien123
        '
        Me.txtTien123.AccessibleName = "tong123"
        Me.txtTien123.Location = New System.Drawing.Point(87, 3)
        Me.txtTien123.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTien123.Name = "txtTien123"
        Me.txtTien123.Size = New System.Drawing.Size(100, 22)
        Me.txtTien123.TabIndex = 1
        Me.txtTien123.Text = "99.999.999,99"
        Me.txtTien123.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label29
        '
        Me.Label29.ForeColor = System.Drawing.Color.Gray
        Me.Label29.Location = New System.Drawing.Point(188, 6)
        Me.Label29.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(23, 17)
        Me.Label29.TabIndex = 0
        Me.Label29.Text = "(4)"
        '
        'pnlBlankLine4
        '
        Me.pnlBlankLine4.Controls.Add(Me.lblTienCom)
        Me.pnlBlankLine4.Controls.Add(Me.txtTienCom)
        Me.pnlBlankLine4.Controls.Add(Me.Label25)
        Me.pnlBlankLine4.Location = New System.Drawing.Point(0, 0)
        Me.pnlBlankLine4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.pnlBlankLine4.Name = "pnlBlankLine4"
        Me.pnlBlankLine4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlBlankLine4.Size = New System.Drawing.Size(204, 28)
        Me.pnlBlankLine4.TabIndex = 0
        '
        'txtTienCom
        '
        Me.txtTienCom.AccessibleName = "tiencom"
        Me.txtTienCom.Location = New System.Drawing.Point(77, 2)
        Me.txtTienCom.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.txtTienCom.Name = "txtTienCom"
        Me.txtTienCom.Size = New System.Drawing.Size(100, 22)
        Me.txtTienCom.TabIndex = 1
        Me.txtTienCom.Text = "99.999.999,99"
        Me.txtTienCom.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label25
        '
        Me.Label25.ForeColor = System.Drawing.Color.Gray
        Me.Label25.Location = New System.Drawing.Point(178, 6)
        Me.Label25.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(23, 17)
        Me.Label25.TabIndex = 0
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'fpnExLine
        '
        Me.fpnExLine.AutoSize = True
        Me.fpnExLine.Controls.Add(Me.pnlExLineBlock0)
        Me.fpnExLine.Controls.Add(Me.fpnExLineBlock1)
        Me.fpnExLine.Controls.Add(Me.fpnExLineBlock2)
        Me.fpnExLine.Controls.Add(Me.fpnExLineBlock3)
        Me.fpnExLine.Controls.Add(Me.fpnExLineBlock4)
        Me.fpnExLine.Location = New System.Drawing.Point(379, 112)
        Me.fpnExLine.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnExLine.Name = "fpnExLine"
        Me.fpnExLine.Size = New System.Drawing.Size(1105, 28)
        Me.fpnExLine.TabIndex = 4
        Me.fpnExLine.Visible = False
        Me.fpnExLine.WrapContents = False
        '
        'pnlExLineBlock0
        '
        Me.pnlExLineBlock0.Controls.Add(Me.lblExText0)
        Me.pnlExLineBlock0.Controls.Add(Me.TxtExTextFirst)
        Me.pnlExLineBlock0.Controls.Add(Me.Button4)
        Me.pnlExLineBlock0.Location = New System.Drawing.Point(887, 0)
        Me.pnlExLineBlock0.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlExLineBlock0.Name = "pnlExLineBlock0"
        Me.pnlExLineBlock0.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.pnlExLineBlock0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.pnlExLineBlock0.Size = New System.Drawing.Size(218, 28)
        Me.pnlExLineBlock0.TabIndex = 4
        '
        'TxtExTextFirst
        '
        Me.TxtExTextFirst.AccessibleName = ""
        Me.TxtExTextFirst.Location = New System.Drawing.Point(89, 3)
        Me.TxtExTextFirst.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TxtExTextFirst.Name = "txtExText0"
        Me.TxtExTextFirst.Size = New System.Drawing.Size(100, 22)
        Me.TxtExTextFirst.TabIndex = 1
        Me.TxtExTextFirst.Text = "99.999.999,99"
        Me.TxtExTextFirst.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnExLineBlock1
        '
        Me.fpnExLineBlock1.Controls.Add(Me.lblExText1)
        Me.fpnExLineBlock1.Controls.Add(Me.TxtExTextSecond)
        Me.fpnExLineBlock1.Controls.Add(Me.Button2)
        Me.fpnExLineBlock1.Location = New System.Drawing.Point(662, 0)
        Me.fpnExLineBlock1.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnExLineBlock1.Name = "fpnExLineBlock1"
        Me.fpnExLineBlock1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnExLineBlock1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnExLineBlock1.Size = New System.Drawing.Size(222, 28)
        Me.fpnExLineBlock1.TabIndex = 3
        Me.fpnExLineBlock1.WrapContents = False
        '
        'TxtExTextSecond
        '
        Me.TxtExTextSecond.AccessibleName = ""
        Me.TxtExTextSecond.Location = New System.Drawing.Point(95, 3)
        Me.TxtExTextSecond.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TxtExTextSecond.Name = "txtExText1"
        Me.TxtExTextSecond.Size = New System.Drawing.Size(100, 22)
        Me.TxtExTextSecond.TabIndex = 1
        Me.TxtExTextSecond.Text = "99.999.999,99"
        Me.TxtExTextSecond.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'fpnExLineBlock2
        '
        Me.fpnExLineBlock2.Controls.Add(Me.lblExText2)
        Me.fpnExLineBlock2.Controls.Add(Me.TxtExTextThird)
        Me.fpnExLineBlock2.Controls.Add(Me.Label31)
        Me.fpnExLineBlock2.Location = New System.Drawing.Point(424, 0)
        Me.fpnExLineBlock2.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnExLineBlock2.Name = "fpnExLineBlock2"
        Me.fpnExLineBlock2.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnExLineBlock2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnExLineBlock2.Size = New System.Drawing.Size(235, 28)
        Me.fpnExLineBlock2.TabIndex = 2
        Me.fpnExLineBlock2.WrapContents = False
        '
        'TxtExTextThird
        '
        Me.TxtExTextThird.AccessibleName = ""
        Me.TxtExTextThird.Location = New System.Drawing.Point(108, 3)
        Me.TxtExTextThird.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TxtExTextThird.Name = "txtExText2"
        Me.TxtExTextThird.Size = New System.Drawing.Size(100, 22)
        Me.TxtExTextThird.TabIndex = 1
        Me.TxtExTextThird.Text = "99.999.999,99"
        Me.TxtExTextThird.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label31
        '
        Me.Label31.ForeColor = System.Drawing.Color.Gray
        Me.Label31.Location = New System.Drawing.Point(209, 6)
        Me.Label31.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(23, 17)
        Me.Label31.TabIndex = 0
        '
        'fpnExLineBlock3
        '
        Me.fpnExLineBlock3.Controls.Add(Me.lblExText3)
        Me.fpnExLineBlock3.Controls.Add(Me.TxtExTextFourth)
        Me.fpnExLineBlock3.Controls.Add(Me.Label33)
        Me.fpnExLineBlock3.Location = New System.Drawing.Point(207, 0)
        Me.fpnExLineBlock3.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnExLineBlock3.Name = "fpnExLineBlock3"
        Me.fpnExLineBlock3.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnExLineBlock3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnExLineBlock3.Size = New System.Drawing.Size(214, 28)
        Me.fpnExLineBlock3.TabIndex = 1
        Me.fpnExLineBlock3.WrapContents = False
        '
        'TxtExTextFourth
        '
        Me.TxtExTextFourth.AccessibleName = ""
        Me.TxtExTextFourth.Location = New System.Drawing.Point(87, 3)
        Me.TxtExTextFourth.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TxtExTextFourth.Name = "txtExText3"
        Me.TxtExTextFourth.Size = New System.Drawing.Size(100, 22)
        Me.TxtExTextFourth.TabIndex = 1
        Me.TxtExTextFourth.Text = "99.999.999,99"
        Me.TxtExTextFourth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label33
        '
        Me.Label33.ForeColor = System.Drawing.Color.Gray
        Me.Label33.Location = New System.Drawing.Point(188, 6)
        Me.Label33.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(23, 17)
        Me.Label33.TabIndex = 0
        '
        'fpnExLineBlock4
        '
        Me.fpnExLineBlock4.Controls.Add(Me.lblExText4)
        Me.fpnExLineBlock4.Controls.Add(Me.TxtExTextFifth)
        Me.fpnExLineBlock4.Controls.Add(Me.Label35)
        Me.fpnExLineBlock4.Location = New System.Drawing.Point(0, 0)
        Me.fpnExLineBlock4.Margin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.fpnExLineBlock4.Name = "fpnExLineBlock4"
        Me.fpnExLineBlock4.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnExLineBlock4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.fpnExLineBlock4.Size = New System.Drawing.Size(204, 28)
        Me.fpnExLineBlock4.TabIndex = 0
        Me.fpnExLineBlock4.WrapContents = False
        '
        'TxtExTextFifth
        '
        Me.TxtExTextFifth.AccessibleName = "tiencom"
        Me.TxtExTextFifth.Location = New System.Drawing.Point(77, 3)
        Me.TxtExTextFifth.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.TxtExTextFifth.Name = "txtExText4"
        Me.TxtExTextFifth.Size = New System.Drawing.Size(100, 22)
        Me.TxtExTextFifth.TabIndex = 1
        Me.TxtExTextFifth.Text = "99.999.999,99"
        Me.TxtExTextFifth.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label35
        '
        Me.Label35.ForeColor = System.Drawing.Color.Gray
        Me.Label35.Location = New System.Drawing.Point(178, 6)
        Me.Label35.Margin = New System.Windows.Forms.Padding(0, 6, 2, 0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(23, 17)
        Me.Label35.TabIndex = 0
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlHanhChinh
        '
        Me.pnlHanhChinh.Controls.Add(Me.pnlKiemTra)
        Me.pnlHanhChinh.Controls.Add(Me.uctHanhChinhkp)
        Me.pnlHanhChinh.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHanhChinh.Location = New System.Drawing.Point(0, 30)
        Me.pnlHanhChinh.Name = "pnlHanhChinh"
        Me.pnlHanhChinh.Size = New System.Drawing.Size(1484, 79)
        Me.pnlHanhChinh.TabIndex = 1
        '
        'pnlKiemTra
        '
        Me.pnlKiemTra.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlKiemTra.Controls.Add(Me.btnKiemTra)
        Me.pnlKiemTra.Controls.Add(Me.Label2)
        Me.pnlKiemTra.Controls.Add(Me.uctNgayRv)
        Me.pnlKiemTra.Controls.Add(Me.fpnExtend)
        Me.pnlKiemTra.Location = New System.Drawing.Point(1253, 29)
        Me.pnlKiemTra.Name = "pnlKiemTra"
        Me.pnlKiemTra.Size = New System.Drawing.Size(229, 51)
        Me.pnlKiemTra.TabIndex = 5
        '
        'uctNgayRv
        '
        Me.uctNgayRv.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayRv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayRv.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayRv.Location = New System.Drawing.Point(75, 1)
        Me.uctNgayRv.LrHienChon = False
        Me.uctNgayRv.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayRv.Name = "uctNgayRv"
        Me.uctNgayRv.ReadOnly = True
        Me.uctNgayRv.Size = New System.Drawing.Size(110, 22)
        Me.uctNgayRv.TabIndex = 1
        Me.uctNgayRv.Value = New Date(CType(0, Long))
        '
        'fpnExtend
        '
        Me.fpnExtend.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnExtend.Location = New System.Drawing.Point(0, 25)
        Me.fpnExtend.Name = "fpnExtend"
        Me.fpnExtend.Size = New System.Drawing.Size(229, 26)
        Me.fpnExtend.TabIndex = 3
        '
        'uctHanhChinhkp
        '
        Me.uctHanhChinhkp.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.uctHanhChinhkp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctHanhChinhkp.Location = New System.Drawing.Point(0, -109)
        Me.uctHanhChinhkp.LrHienCPPM = True
        Me.uctHanhChinhkp.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctHanhChinhkp.Name = "uctHanhChinhkp"
        Me.uctHanhChinhkp.Size = New System.Drawing.Size(1484, 188)
        Me.uctHanhChinhkp.TabIndex = 4
        '
        'pnlLine
        '
        Me.pnlLine.Controls.Add(Me.fpnDuyetDon)
        Me.pnlLine.Controls.Add(Me.fpnKySo)
        Me.pnlLine.Controls.Add(Me.fpnSoPhieu)
        Me.pnlLine.Controls.Add(Me.lblChiPhiPhatSinh)
        Me.pnlLine.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine.Location = New System.Drawing.Point(0, 109)
        Me.pnlLine.Name = "pnlLine"
        Me.pnlLine.Size = New System.Drawing.Size(1484, 33)
        Me.pnlLine.TabIndex = 2
        '
        'fpnDuyetDon
        '
        Me.fpnDuyetDon.AutoSize = True
        Me.fpnDuyetDon.Controls.Add(Me.btnDonThuoc)
        Me.fpnDuyetDon.Controls.Add(Me.Label30)
        Me.fpnDuyetDon.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnDuyetDon.Location = New System.Drawing.Point(659, 0)
        Me.fpnDuyetDon.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnDuyetDon.Name = "fpnDuyetDon"
        Me.fpnDuyetDon.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnDuyetDon.Size = New System.Drawing.Size(34, 33)
        Me.fpnDuyetDon.TabIndex = 508
        Me.fpnDuyetDon.WrapContents = False
        '
        'Label30
        '
        Me.Label30.BackColor = System.Drawing.Color.Silver
        Me.Label30.Location = New System.Drawing.Point(29, 10)
        Me.Label30.Margin = New System.Windows.Forms.Padding(3, 10, 3, 0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(1, 16)
        Me.Label30.TabIndex = 11
        '
        'fpnKySo
        '
        Me.fpnKySo.AutoSize = True
        Me.fpnKySo.Controls.Add(Me.btnKyVanTayBN)
        Me.fpnKySo.Controls.Add(Me.btnKySoNV)
        Me.fpnKySo.Controls.Add(Me.Label24)
        Me.fpnKySo.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnKySo.Location = New System.Drawing.Point(693, 0)
        Me.fpnKySo.Name = "fpnKySo"
        Me.fpnKySo.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnKySo.Size = New System.Drawing.Size(59, 33)
        Me.fpnKySo.TabIndex = 505
        Me.fpnKySo.Visible = False
        Me.fpnKySo.WrapContents = False
        '
        'Label24
        '
        Me.Label24.BackColor = System.Drawing.Color.Silver
        Me.Label24.Location = New System.Drawing.Point(54, 9)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0, 9, 3, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(1, 16)
        Me.Label24.TabIndex = 8
        '
        'fpnSoPhieu
        '
        Me.fpnSoPhieu.AutoSize = True
        Me.fpnSoPhieu.Controls.Add(Me.grsTimChiTiet)
        Me.fpnSoPhieu.Controls.Add(Me.lblTimChiPhi)
        Me.fpnSoPhieu.Controls.Add(Me.txtSoPhieu)
        Me.fpnSoPhieu.Controls.Add(Me.lblSoPhieu)
        Me.fpnSoPhieu.Controls.Add(Me.txtPhong)
        Me.fpnSoPhieu.Controls.Add(Me.lblPhong)
        Me.fpnSoPhieu.Controls.Add(Me.txtKhoa)
        Me.fpnSoPhieu.Controls.Add(Me.lblKhoa)
        Me.fpnSoPhieu.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnSoPhieu.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnSoPhieu.Location = New System.Drawing.Point(752, 0)
        Me.fpnSoPhieu.Name = "fpnSoPhieu"
        Me.fpnSoPhieu.Padding = New System.Windows.Forms.Padding(0, 2, 0, 0)
        Me.fpnSoPhieu.Size = New System.Drawing.Size(732, 33)
        Me.fpnSoPhieu.TabIndex = 503
        Me.fpnSoPhieu.WrapContents = False
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.DataGridView = Me.dtgChiPhi
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(614, 5)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.SetGridCurrentCell = False
        Me.grsTimChiTiet.Size = New System.Drawing.Size(115, 22)
        Me.grsTimChiTiet.TabIndex = 5
        Me.grsTimChiTiet.WatermarkText = "Tìm chi phí..."
        '
        'lblTimChiPhi
        '
        Me.lblTimChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTimChiPhi.AutoSize = True
        Me.lblTimChiPhi.Location = New System.Drawing.Point(577, 8)
        Me.lblTimChiPhi.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblTimChiPhi.Name = "lblTimChiPhi"
        Me.lblTimChiPhi.Size = New System.Drawing.Size(31, 16)
        Me.lblTimChiPhi.TabIndex = 4
        Me.lblTimChiPhi.Text = "Tì&m"
        '
        'txtPhong
        '
        Me.txtPhong.AccessibleName = ""
        Me.txtPhong.AutoFitDropDownWidth = False
        Me.txtPhong.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhong.CodeMember = "maphong"
        Me.txtPhong.DescriptionMember = "tenkk"
        Me.txtPhong.DisplayMember = "tenphong"
        Me.txtPhong.DropDownWidth = 350
        Me.txtPhong.EmptyTextValidateAction = LrSystemCore.ExTextComboBox.EmptyTextValidateActions.InvalidText
        Me.txtPhong.Image = CType(resources.GetObject("txtPhong.Image"), System.Drawing.Image)
        Me.txtPhong.Location = New System.Drawing.Point(251, 5)
        Me.txtPhong.Name = "txtPhong"
        Me.txtPhong.RowFilter = "hien = true"
        Me.txtPhong.Size = New System.Drawing.Size(150, 22)
        Me.txtPhong.TabIndex = 8
        Me.txtPhong.ValueMember = "maphong"
        '
        'txtKhoa
        '
        Me.txtKhoa.AccessibleName = ""
        Me.txtKhoa.AutoFitDropDownWidth = False
        Me.txtKhoa.BackColor = System.Drawing.SystemColors.Window
        Me.txtKhoa.CodeMember = "makk"
        Me.txtKhoa.DisplayMember = "tenkk"
        Me.txtKhoa.DropDownWidth = 250
        Me.txtKhoa.EmptyTextValidateAction = LrSystemCore.ExTextComboBox.EmptyTextValidateActions.InvalidText
        Me.txtKhoa.Image = CType(resources.GetObject("txtKhoa.Image"), System.Drawing.Image)
        Me.txtKhoa.Location = New System.Drawing.Point(45, 5)
        Me.txtKhoa.Name = "txtKhoa"
        Me.txtKhoa.RowFilter = "hien = true"
        Me.txtKhoa.Size = New System.Drawing.Size(150, 22)
        Me.txtKhoa.TabIndex = 1
        Me.txtKhoa.ValueMember = "makk"
        '
        'lblChiPhiPhatSinh
        '
        Me.lblChiPhiPhatSinh.Anchor = System.Windows.Forms.AnchorStyles.Left
        Me.lblChiPhiPhatSinh.AutoSize = True
        Me.lblChiPhiPhatSinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblChiPhiPhatSinh.Location = New System.Drawing.Point(3, 9)
        Me.lblChiPhiPhatSinh.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblChiPhiPhatSinh.Name = "lblChiPhiPhatSinh"
        Me.lblChiPhiPhatSinh.Size = New System.Drawing.Size(147, 16)
        Me.lblChiPhiPhatSinh.TabIndex = 3
        Me.lblChiPhiPhatSinh.Text = "CHI PHÍ PHÁT SINH"
        '
        'Uc_NgayGio3
        '
        Me.Uc_NgayGio3.BackColor = System.Drawing.SystemColors.Window
        Me.Uc_NgayGio3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Uc_NgayGio3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uc_NgayGio3.Location = New System.Drawing.Point(75, 0)
        Me.Uc_NgayGio3.LrHienChon = False
        Me.Uc_NgayGio3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Uc_NgayGio3.Name = "Uc_NgayGio3"
        Me.Uc_NgayGio3.Size = New System.Drawing.Size(110, 22)
        Me.Uc_NgayGio3.TabIndex = 28
        Me.Uc_NgayGio3.Value = New Date(CType(0, Long))
        '
        'grgChiPhi
        '
        Me.grgChiPhi.DataGridView = Me.dtgChiPhi
        Me.grgChiPhi.DisplayOn = "tenkhoan"
        Me.grgChiPhi.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiPhi.GroupHeaderContentColumns = "dtcSoLuong~sum, dtcThanhTien~sum, dtcSoLuongxDonGia~sum, dtcThanhTienVP~sum, dtcTien" &
    "BH~sum, dtcTienBN~sum, dtcTienCh~sum, dtcTienDC~sum, dtcTienNK~sum, dtcTienPT~sum"
        Me.grgChiPhi.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiPhi.GroupOn = "makhoan"
        Me.grgChiPhi.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grgChiPhi.Sort = "ngay, mathanhtoan"
        '
        'btnChonTongST
        '
        Me.btnChonTongST.DropDownMenu = Me.cmsTongSauTru
        Me.btnChonTongST.FlatAppearance.BorderSize = 0
        Me.btnChonTongST.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChonTongST.Location = New System.Drawing.Point(652, 564)
        Me.btnChonTongST.Margin = New System.Windows.Forms.Padding(0)
        Me.btnChonTongST.Name = "btnChonTongST"
        Me.btnChonTongST.Size = New System.Drawing.Size(20, 20)
        Me.btnChonTongST.SplitButtonFill = True
        Me.btnChonTongST.SplitImage = CType(resources.GetObject("btnChonTongST.SplitImage"), System.Drawing.Image)
        Me.btnChonTongST.TabIndex = 30
        Me.btnChonTongST.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'cmsTongSauTru
        '
        Me.cmsTongSauTru.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTong54, Me.mnuTong51, Me.mnuTongCpBHYT})
        Me.cmsTongSauTru.Name = "cmsTongSauTru"
        Me.cmsTongSauTru.Size = New System.Drawing.Size(503, 70)
        '
        'mnuTong54
        '
        Me.mnuTong54.Checked = True
        Me.mnuTong54.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTong54.Name = "mnuTong54"
        Me.mnuTong54.Size = New System.Drawing.Size(502, 22)
        Me.mnuTong54.Text = "Tổng sau trừ (5)-(4) (Tổng chi phí - Tổng tiền trừ - Tổng BH100% - Tổng BN100%)"
        '
        'mnuTong51
        '
        Me.mnuTong51.Name = "mnuTong51"
        Me.mnuTong51.Size = New System.Drawing.Size(502, 22)
        Me.mnuTong51.Text = "Tổng sau trừ (5)-(1) (Tổng chi phí - Tổng tiền trừ)"
    End Sub

End Class
