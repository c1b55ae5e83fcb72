Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form


#Region " Designer "

    Private Sub InitializeComponentPart4()

        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChi))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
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
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaTienBN
        '
        Me.mnuChonTatCaTienBN.AccessibleName = "chon"
        Me.mnuChonTatCaTienBN.Name = "mnuChonTatCaTienBN"
        Me.mnuChonTatCaTienBN.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTienBN.Text = "&Chọn tất cả tiền &BN"
        '
        'mnuChonTatCaChenh
        '
        Me.mnuChonTatCaChenh.AccessibleName = "chon"
        Me.mnuChonTatCaChenh.Name = "mnuChonTatCaChenh"
        Me.mnuChonTatCaChenh.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaChenh.Text = "Chọn tất cả tiền &chênh"
        '
        'mnuChonTatCaDC
        '
        Me.mnuChonTatCaDC.AccessibleName = "chon"
        Me.mnuChonTatCaDC.Name = "mnuChonTatCaDC"
        Me.mnuChonTatCaDC.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaDC.Text = "Chọn tất cả tiền điề&u chỉnh"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AccessibleName = "chon"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaThuoBH
        '
        Me.mnuChonTatCaThuoBH.AccessibleName = "chon"
        Me.mnuChonTatCaThuoBH.Name = "mnuChonTatCaThuoBH"
        Me.mnuChonTatCaThuoBH.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaThuoBH.Text = "Chọn tất cả chi phí thuộc B&H"
        '
        'mnuChonTatCaNgoaiBH
        '
        Me.mnuChonTatCaNgoaiBH.AccessibleName = "chon"
        Me.mnuChonTatCaNgoaiBH.Name = "mnuChonTatCaNgoaiBH"
        Me.mnuChonTatCaNgoaiBH.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaNgoaiBH.Text = "Chọn tất cả chi phí &ngoài BH"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.AccessibleName = "chon"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaBNPt
        '
        Me.mnuChonTatCaBNPt.AccessibleName = "chon"
        Me.mnuChonTatCaBNPt.Name = "mnuChonTatCaBNPt"
        Me.mnuChonTatCaBNPt.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaBNPt.Text = "Chọn tất cả tiền bệnh nhân chi trả %"
        '
        'mnuChonTatCaTruBNPt
        '
        Me.mnuChonTatCaTruBNPt.AccessibleName = "chon"
        Me.mnuChonTatCaTruBNPt.Name = "mnuChonTatCaTruBNPt"
        Me.mnuChonTatCaTruBNPt.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTruBNPt.Text = "Chọn tất cả trừ tiền bệnh nhân chi trả %"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AccessibleName = "chon"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(282, 6)
        '
        'mnuNhomHienTai
        '
        Me.mnuNhomHienTai.AccessibleName = "chon"
        Me.mnuNhomHienTai.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTatCaGrp, Me.mnuBoChonTatCaGrp, Me.mnuDaoNguocChonGrp, Me.ToolStripSeparator5, Me.mnuChonTatCaTienBNGrp, Me.mnuChonTatCaChenhGrp, Me.mnuChonTatCaTienDCGrp, Me.ToolStripSeparator8, Me.mnuChonTatCaThuocBHGrp, Me.mnuChonTatCaNgoaiBHGrp, Me.ToolStripSeparator10, Me.mnuChonTatCaTienBNPtGr, Me.mnuChonTatCaTruTienBNPtGr})
        Me.mnuNhomHienTai.Name = "mnuNhomHienTai"
        Me.mnuNhomHienTai.Size = New System.Drawing.Size(285, 22)
        Me.mnuNhomHienTai.Text = "&Nhóm hiện tại"
        '
        'mnuChonTatCaGrp
        '
        Me.mnuChonTatCaGrp.Name = "mnuChonTatCaGrp"
        Me.mnuChonTatCaGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaGrp.Text = "Chọn &tất cả chi phí"
        '
        'mnuBoChonTatCaGrp
        '
        Me.mnuBoChonTatCaGrp.Name = "mnuBoChonTatCaGrp"
        Me.mnuBoChonTatCaGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuBoChonTatCaGrp.Text = "&Bỏ chọn tất cả"
        '
        'mnuDaoNguocChonGrp
        '
        Me.mnuDaoNguocChonGrp.Name = "mnuDaoNguocChonGrp"
        Me.mnuDaoNguocChonGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuDaoNguocChonGrp.Text = "&Đảo ngược chọn"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaTienBNGrp
        '
        Me.mnuChonTatCaTienBNGrp.Name = "mnuChonTatCaTienBNGrp"
        Me.mnuChonTatCaTienBNGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTienBNGrp.Text = "Chọn tất cả tiền &BN"
        '
        'mnuChonTatCaChenhGrp
        '
        Me.mnuChonTatCaChenhGrp.Name = "mnuChonTatCaChenhGrp"
        Me.mnuChonTatCaChenhGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaChenhGrp.Text = "Chọn tất cả tiền &chênh"
        '
        'mnuChonTatCaTienDCGrp
        '
        Me.mnuChonTatCaTienDCGrp.Name = "mnuChonTatCaTienDCGrp"
        Me.mnuChonTatCaTienDCGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTienDCGrp.Text = "Chọn tất cả tiền điê&u chỉnh"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaThuocBHGrp
        '
        Me.mnuChonTatCaThuocBHGrp.Name = "mnuChonTatCaThuocBHGrp"
        Me.mnuChonTatCaThuocBHGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaThuocBHGrp.Text = "Chọn tất cả chi phí thuộc &BH"
        '
        'mnuChonTatCaNgoaiBHGrp
        '
        Me.mnuChonTatCaNgoaiBHGrp.Name = "mnuChonTatCaNgoaiBHGrp"
        Me.mnuChonTatCaNgoaiBHGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaNgoaiBHGrp.Text = "Chọn tất cả chi phí &ngoài BH"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaTienBNPtGr
        '
        Me.mnuChonTatCaTienBNPtGr.Name = "mnuChonTatCaTienBNPtGr"
        Me.mnuChonTatCaTienBNPtGr.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTienBNPtGr.Text = "Chọn tất cả tiền bệnh nhân chi trả %"
        '
        'mnuChonTatCaTruTienBNPtGr
        '
        Me.mnuChonTatCaTruTienBNPtGr.Name = "mnuChonTatCaTruTienBNPtGr"
        Me.mnuChonTatCaTruTienBNPtGr.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTruTienBNPtGr.Text = "Chọn tất cả trừ tiền bệnh nhân chi trả %"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.AccessibleName = "chon"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(282, 6)
        '
        'mnuGopNhom
        '
        Me.mnuGopNhom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhongNhom, Me.mnuTheoKhoan, Me.mnuTheoPhieu, Me.mnuTheoNgay, Me.mnuTheoChiPhi, Me.mnuTheoKhoanGoiDV})
        Me.mnuGopNhom.Name = "mnuGopNhom"
        Me.mnuGopNhom.Size = New System.Drawing.Size(285, 22)
        Me.mnuGopNhom.Text = "&Gộp nhóm theo"
        '
        'mnuKhongNhom
        '
        Me.mnuKhongNhom.Name = "mnuKhongNhom"
        Me.mnuKhongNhom.Size = New System.Drawing.Size(207, 22)
        Me.mnuKhongNhom.Text = "&Không nhóm"
        '
        'mnuTheoKhoan
        '
        Me.mnuTheoKhoan.Checked = True
        Me.mnuTheoKhoan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTheoKhoan.Name = "mnuTheoKhoan"
        Me.mnuTheoKhoan.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoKhoan.Text = "Theo &khoản"
        '
        'mnuTheoPhieu
        '
        Me.mnuTheoPhieu.Name = "mnuTheoPhieu"
        Me.mnuTheoPhieu.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoPhieu.Text = "Theo &phiếu"
        '
        'mnuTheoNgay
        '
        Me.mnuTheoNgay.Name = "mnuTheoNgay"
        Me.mnuTheoNgay.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoNgay.Text = "Theo &ngày"
        '
        'mnuTheoChiPhi
        '
        Me.mnuTheoChiPhi.Name = "mnuTheoChiPhi"
        Me.mnuTheoChiPhi.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoChiPhi.Text = "Theo chi phí"
        '
        'mnuTheoKhoanGoiDV
        '
        Me.mnuTheoKhoanGoiDV.Name = "mnuTheoKhoanGoiDV"
        Me.mnuTheoKhoanGoiDV.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoKhoanGoiDV.Text = "Theo khoản / Gói dịch vụ"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(282, 6)
        '
        'mnuResetThietLapCot
        '
        Me.mnuResetThietLapCot.Name = "mnuResetThietLapCot"
        Me.mnuResetThietLapCot.Size = New System.Drawing.Size(285, 22)
        Me.mnuResetThietLapCot.Text = "Reset thiết lập cột về mặc định"
        '
        'cmsCpChuaThu
        '
        Me.cmsCpChuaThu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTatCaCt, Me.mnuBoChonTatCaCt, Me.ToolStripSeparator1, Me.mnuGopNhomCt})
        Me.cmsCpChuaThu.Name = "cmsCpChuaThu"
        Me.cmsCpChuaThu.Size = New System.Drawing.Size(159, 76)
        '
        'mnuChonTatCaCt
        '
        Me.mnuChonTatCaCt.Name = "mnuChonTatCaCt"
        Me.mnuChonTatCaCt.Size = New System.Drawing.Size(158, 22)
        Me.mnuChonTatCaCt.Text = "Chọn tất cả"
        '
        'mnuBoChonTatCaCt
        '
        Me.mnuBoChonTatCaCt.Name = "mnuBoChonTatCaCt"
        Me.mnuBoChonTatCaCt.Size = New System.Drawing.Size(158, 22)
        Me.mnuBoChonTatCaCt.Text = "Bỏ chọn tất cả"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(155, 6)
        '
        'mnuGopNhomCt
        '
        Me.mnuGopNhomCt.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhongNhomCt, Me.mnuTheoKhoanCt, Me.mnuTheoPhieuCt, Me.mnuTheoNgayCt, Me.mnuTheoKhoanGoiDVCt})
        Me.mnuGopNhomCt.Name = "mnuGopNhomCt"
        Me.mnuGopNhomCt.Size = New System.Drawing.Size(158, 22)
        Me.mnuGopNhomCt.Text = "&Gộp nhóm theo"
        '
        'mnuKhongNhomCt
        '
        Me.mnuKhongNhomCt.Name = "mnuKhongNhomCt"
        Me.mnuKhongNhomCt.Size = New System.Drawing.Size(207, 22)
        Me.mnuKhongNhomCt.Text = "&Không nhóm"
        '
        'mnuTheoKhoanCt
        '
        Me.mnuTheoKhoanCt.Checked = True
        Me.mnuTheoKhoanCt.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTheoKhoanCt.Name = "mnuTheoKhoanCt"
        Me.mnuTheoKhoanCt.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoKhoanCt.Text = "Theo &khoản"
        '
        'mnuTheoPhieuCt
        '
        Me.mnuTheoPhieuCt.Name = "mnuTheoPhieuCt"
        Me.mnuTheoPhieuCt.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoPhieuCt.Text = "Theo &phiếu"
        '
        'mnuTheoNgayCt
        '
        Me.mnuTheoNgayCt.Name = "mnuTheoNgayCt"
        Me.mnuTheoNgayCt.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoNgayCt.Text = "Theo &ngày"
        '
        'mnuTheoKhoanGoiDVCt
        '
        Me.mnuTheoKhoanGoiDVCt.Name = "mnuTheoKhoanGoiDVCt"
        Me.mnuTheoKhoanGoiDVCt.Size = New System.Drawing.Size(207, 22)
        Me.mnuTheoKhoanGoiDVCt.Text = "Theo khoản / Gói dịch vụ"
        '
        'cmsLoaiTienTl
        '
        Me.cmsLoaiTienTl.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTraLaiTrenPhieu, Me.mnuTraLaiTrenBN})
        Me.cmsLoaiTienTl.Name = "cmsLoaiTienTl"
        Me.cmsLoaiTienTl.Size = New System.Drawing.Size(341, 48)
        '
        'mnuTraLaiTrenPhieu
        '
        Me.mnuTraLaiTrenPhieu.Checked = True
        Me.mnuTraLaiTrenPhieu.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTraLaiTrenPhieu.Name = "mnuTraLaiTrenPhieu"
        Me.mnuTraLaiTrenPhieu.Size = New System.Drawing.Size(340, 22)
        Me.mnuTraLaiTrenPhieu.Text = "Tính trên tiền phiếu"
        '
        'mnuTraLaiTrenBN
        '
        Me.mnuTraLaiTrenBN.Name = "mnuTraLaiTrenBN"
        Me.mnuTraLaiTrenBN.Size = New System.Drawing.Size(340, 22)
        Me.mnuTraLaiTrenBN.Text = "Tính trên số tiền thực tế bệnh nhân phải nộp thêm"
        '
        'mtvContent
        '
        Me.mtvContent.BackColor = System.Drawing.Color.Transparent
        Me.mtvContent.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.mtvContent.Controls.Add(Me.mtpPhieuThu)
        Me.mtvContent.Controls.Add(Me.mtpChiPhi)
        Me.mtvContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.mtvContent.Location = New System.Drawing.Point(0, 88)
        Me.mtvContent.Name = "mtvContent"
        Me.mtvContent.SelectedPage = Me.mtpPhieuThu
        Me.mtvContent.Size = New System.Drawing.Size(1584, 643)
        Me.mtvContent.TabIndex = 11
        Me.mtvContent.Text = "MultiView1"
        '
        'mtpPhieuThu
        '
        Me.mtpPhieuThu.Controls.Add(Me.spcContent)
        Me.mtpPhieuThu.Name = "mtpPhieuThu"
        Me.mtpPhieuThu.Size = New System.Drawing.Size(1584, 643)
        Me.mtpPhieuThu.TabIndex = 0
        '
        'spcContent
        '
        Me.spcContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcContent.FixedPanel = System.Windows.Forms.FixedPanel.Panel1
        Me.spcContent.Location = New System.Drawing.Point(0, 0)
        Me.spcContent.Name = "spcContent"
        '
        'spcContent.Panel1
        '
        Me.spcContent.Panel1.Controls.Add(Me.dtgDsPhieu)
        '
        'spcContent.Panel2
        '
        Me.spcContent.Panel2.Controls.Add(Me.pnlChiTiet)
        Me.spcContent.Panel2.Controls.Add(Me.pnlDortalorPhieu)
        Me.spcContent.Size = New System.Drawing.Size(1584, 643)
        Me.spcContent.SplitterDistance = 250
        Me.spcContent.TabIndex = 27
        '
        'pnlChiTiet
        '
        Me.pnlChiTiet.Controls.Add(Me.dtgChiTiet)
        Me.pnlChiTiet.Controls.Add(Me.pnlLocTim)
        Me.pnlChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlChiTiet.Location = New System.Drawing.Point(525, 0)
        Me.pnlChiTiet.Name = "pnlChiTiet"
        Me.pnlChiTiet.Size = New System.Drawing.Size(805, 643)
        Me.pnlChiTiet.TabIndex = 27
        '
        'dtgChiTiet
        '
        Me.dtgChiTiet.AllowUserToAddRows = False
        Me.dtgChiTiet.AllowUserToOrderColumns = True
        Me.dtgChiTiet.AllowUserToResizeRows = False
        Me.dtgChiTiet.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dtgChiTiet.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiTiet.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgChiTiet.ColumnHeadersHeight = 28
        Me.dtgChiTiet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiTiet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcThuTienBN, Me.dtcTienBN, Me.dtcThuTienCh, Me.dtcTienCh, Me.dtcThuTienDC, Me.dtcTienDC, Me.dtcCongTien, Me.dtcChiTien, Me.dtcTienChi, Me.dtcTienDaThu, Me.dtcTienDaChi, Me.dtcTenHH, Me.dtcSoPhieuCt, Me.ClNgayLapCt, Me.dtcKhoan, Me.dtcMaHH, Me.dtcDonViTinh, Me.dtcSoLuong, Me.dtcDonGia, Me.dtcThanhTien, Me.dtcTyLe, Me.dtcTienBH, Me.dtcThue})
        Me.dtgChiTiet.ContextMenuStrip = Me.cmsAction
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle15.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.Color.FromArgb(230, 230, 230)
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.Color.FromArgb(0, 0, 255)
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiTiet.DefaultCellStyle = DataGridViewCellStyle15
        Me.dtgChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTiet.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTiet.EnableHeadersVisualStyles = False
        Me.dtgChiTiet.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiTiet.Location = New System.Drawing.Point(0, 30)
        Me.dtgChiTiet.MultiSelect = False
        Me.dtgChiTiet.Name = "dtgChiTiet"
        Me.dtgChiTiet.RowHeadersWidth = 24
        Me.dtgChiTiet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTiet.Size = New System.Drawing.Size(805, 613)
        Me.dtgChiTiet.TabIndex = 18
        '
        'dtcThuTienBN
        '
        Me.dtcThuTienBN.DataPropertyName = "thubn"
        Me.dtcThuTienBN.FillWeight = 30.0!
        Me.dtcThuTienBN.HeaderText = "Thu"
        Me.dtcThuTienBN.Name = "dtcThuTienBN"
        Me.dtcThuTienBN.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcThuTienBN.ToolTipText = "Thu tiền B.N"
        Me.dtcThuTienBN.Width = 30
        '
        'dtcTienBN
        '
        Me.dtcTienBN.DataPropertyName = "tienbn"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N1"
        Me.dtcTienBN.DefaultCellStyle = DataGridViewCellStyle16
        Me.dtcTienBN.FillWeight = 75.0!
        Me.dtcTienBN.HeaderText = "Tiền B.N"
        Me.dtcTienBN.Name = "dtcTienBN"
        Me.dtcTienBN.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.dtcTienBN.Width = 75
        '
        'dtcThuTienCh
        '
        Me.dtcThuTienCh.DataPropertyName = "thuch"
        Me.dtcThuTienCh.FillWeight = 30.0!
        Me.dtcThuTienCh.HeaderText = "Ch"
        Me.dtcThuTienCh.Name = "dtcThuTienCh"
        Me.dtcThuTienCh.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcThuTienCh.ToolTipText = "Thu tiền chênh"
        Me.dtcThuTienCh.Width = 30
        '
        'dtcTienCh
        '
        Me.dtcTienCh.DataPropertyName = "tiench"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N1"
        Me.dtcTienCh.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtcTienCh.FillWeight = 75.0!
        Me.dtcTienCh.HeaderText = "T. chênh"
        Me.dtcTienCh.Name = "dtcTienCh"
        Me.dtcTienCh.ToolTipText = "Tiền chênh"
        Me.dtcTienCh.Width = 75
        '
        'dtcThuTienDC
        '
        Me.dtcThuTienDC.DataPropertyName = "thudc"
        Me.dtcThuTienDC.FillWeight = 30.0!
        Me.dtcThuTienDC.HeaderText = "Đ.C"
        Me.dtcThuTienDC.Name = "dtcThuTienDC"
        Me.dtcThuTienDC.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcThuTienDC.ToolTipText = "Thu điều chỉnh"
        Me.dtcThuTienDC.Width = 30
        '
        'dtcTienDC
        '
        Me.dtcTienDC.DataPropertyName = "tiendc"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N1"
        Me.dtcTienDC.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtcTienDC.FillWeight = 75.0!
        Me.dtcTienDC.HeaderText = "Đ. chỉnh"
        Me.dtcTienDC.Name = "dtcTienDC"
        Me.dtcTienDC.Width = 75
        '
        'dtcCongTien
        '
        Me.dtcCongTien.DataPropertyName = "congtien"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcCongTien.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtcCongTien.FillWeight = 75.0!
        Me.dtcCongTien.HeaderText = "Cộng tiền"
        Me.dtcCongTien.Name = "dtcCongTien"
        Me.dtcCongTien.ToolTipText = "Tiền B.N + Tiền chênh + Điều chỉnh"
        Me.dtcCongTien.Width = 75
        '
        'dtcChiTien
        '
        Me.dtcChiTien.DataPropertyName = "chitien"
        Me.dtcChiTien.FillWeight = 30.0!
        Me.dtcChiTien.HeaderText = "Chi"
        Me.dtcChiTien.Name = "dtcChiTien"
        Me.dtcChiTien.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcChiTien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcChiTien.ToolTipText = "Chọn chi phí để chi tiền"
        Me.dtcChiTien.Visible = False
        Me.dtcChiTien.Width = 30
        '
        'dtcTienChi
        '
        Me.dtcTienChi.DataPropertyName = "tienchi"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienChi.DefaultCellStyle = DataGridViewCellStyle5
        Me.dtcTienChi.FillWeight = 85.0!
        Me.dtcTienChi.HeaderText = "Số tiền chi"
        Me.dtcTienChi.Name = "dtcTienChi"
        Me.dtcTienChi.ToolTipText = "Số tiền chi trên chi phí"
        Me.dtcTienChi.Width = 85
        '
        'dtcTienDaThu
        '
        Me.dtcTienDaThu.DataPropertyName = "tiendathu"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienDaThu.DefaultCellStyle = DataGridViewCellStyle6
        Me.dtcTienDaThu.FillWeight = 85.0!
        Me.dtcTienDaThu.HeaderText = "Tiền Đ.Thu"
        Me.dtcTienDaThu.Name = "dtcTienDaThu"
        Me.dtcTienDaThu.ToolTipText = "Tiền đã thu trước đó"
        Me.dtcTienDaThu.Width = 85
        '
        'dtcTienDaChi
        '
        Me.dtcTienDaChi.DataPropertyName = "tiendachi"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcTienDaChi.DefaultCellStyle = DataGridViewCellStyle7
        Me.dtcTienDaChi.FillWeight = 85.0!
        Me.dtcTienDaChi.HeaderText = "Tiền Đ.Chi"
        Me.dtcTienDaChi.Name = "dtcTienDaChi"
        Me.dtcTienDaChi.ToolTipText = "Tiền đã chi trước đó"
        Me.dtcTienDaChi.Width = 85
        '
        'dtcTenHH
        '
        Me.dtcTenHH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenHH.DataPropertyName = "tenhh"
        Me.dtcTenHH.FillWeight = 285.0!
        Me.dtcTenHH.HeaderText = "Tên chi phí"
        Me.dtcTenHH.MinimumWidth = 250
        Me.dtcTenHH.Name = "dtcTenHH"
        Me.dtcTenHH.ToolTipText = "Tên chi phí"
        '
        'dtcSoPhieuCt
        '
        Me.dtcSoPhieuCt.DataPropertyName = "sophieu"
        Me.dtcSoPhieuCt.FillWeight = 85.0!
        Me.dtcSoPhieuCt.HeaderText = "Số phiếu"
        Me.dtcSoPhieuCt.Name = "dtcSoPhieuCt"
        Me.dtcSoPhieuCt.ToolTipText = "Số phiếu"
        Me.dtcSoPhieuCt.Width = 85
        '
        'ClNgayLapCt
        '
        Me.ClNgayLapCt.DataPropertyName = "ngay"
        DataGridViewCellStyle8.Format = "dd/MM/yyyy HH:mm"
        Me.ClNgayLapCt.DefaultCellStyle = DataGridViewCellStyle8
        Me.ClNgayLapCt.FillWeight = 55.0!
        Me.ClNgayLapCt.HeaderText = "Ng.Lập"
        Me.ClNgayLapCt.Name = "ClNgayLapCt"
        Me.ClNgayLapCt.ToolTipText = "Ngày lập phiếu"
        Me.ClNgayLapCt.Width = 55
        '
        'dtcKhoan
        '
        Me.dtcKhoan.DataPropertyName = "tenkhoan"
        Me.dtcKhoan.FillWeight = 65.0!
        Me.dtcKhoan.HeaderText = "Khoản"
        Me.dtcKhoan.Name = "dtcKhoan"
        Me.dtcKhoan.ToolTipText = "Khoản thanh toán"
        Me.dtcKhoan.Width = 65
        '
        'dtcMaHH
        '
        Me.dtcMaHH.DataPropertyName = "maview"
        Me.dtcMaHH.FillWeight = 45.0!
        Me.dtcMaHH.HeaderText = "Mã"
        Me.dtcMaHH.Name = "dtcMaHH"
        Me.dtcMaHH.ToolTipText = "Mã khoản"
        Me.dtcMaHH.Width = 45
        '
        'dtcDonViTinh
        '
        Me.dtcDonViTinh.DataPropertyName = "donvitinh"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dtcDonViTinh.DefaultCellStyle = DataGridViewCellStyle9
        Me.dtcDonViTinh.FillWeight = 50.0!
        Me.dtcDonViTinh.HeaderText = "Đ.V.T"
        Me.dtcDonViTinh.Name = "dtcDonViTinh"
        Me.dtcDonViTinh.ToolTipText = "Đơn vị tính"
        Me.dtcDonViTinh.Width = 50
        '
        'dtcSoLuong
        '
        Me.dtcSoLuong.DataPropertyName = "soluong"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N1"
        Me.dtcSoLuong.DefaultCellStyle = DataGridViewCellStyle10
        Me.dtcSoLuong.FillWeight = 50.0!
        Me.dtcSoLuong.HeaderText = "S.L"
        Me.dtcSoLuong.Name = "dtcSoLuong"
        Me.dtcSoLuong.ToolTipText = "Số lượng"
        Me.dtcSoLuong.Width = 50
        '
        'dtcDonGia
        '
        Me.dtcDonGia.DataPropertyName = "dongia"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N1"
        Me.dtcDonGia.DefaultCellStyle = DataGridViewCellStyle11
        Me.dtcDonGia.FillWeight = 80.0!
        Me.dtcDonGia.HeaderText = "Đơn giá"
        Me.dtcDonGia.Name = "dtcDonGia"
        Me.dtcDonGia.ToolTipText = "Đơn giá"
        Me.dtcDonGia.Width = 80
        '
        'dtcThanhTien
        '
        Me.dtcThanhTien.DataPropertyName = "thanhtien"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N1"
        Me.dtcThanhTien.DefaultCellStyle = DataGridViewCellStyle12
        Me.dtcThanhTien.FillWeight = 85.0!
        Me.dtcThanhTien.HeaderText = "Thành tiền"
        Me.dtcThanhTien.Name = "dtcThanhTien"
        Me.dtcThanhTien.ToolTipText = "Thành tiền"
        Me.dtcThanhTien.Width = 85
        '
        'dtcTyLe
        '
        Me.dtcTyLe.DataPropertyName = "tyle"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N0"
        Me.dtcTyLe.DefaultCellStyle = DataGridViewCellStyle13
        Me.dtcTyLe.FillWeight = 40.0!
        Me.dtcTyLe.HeaderText = "T.lệ"
        Me.dtcTyLe.Name = "dtcTyLe"
        Me.dtcTyLe.Width = 40
        '
        'dtcTienBH
        '
        Me.dtcTienBH.DataPropertyName = "tienbh"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N1"
        Me.dtcTienBH.DefaultCellStyle = DataGridViewCellStyle14
        Me.dtcTienBH.FillWeight = 80.0!
        Me.dtcTienBH.HeaderText = "Tiền B.H"
        Me.dtcTienBH.Name = "dtcTienBH"
        Me.dtcTienBH.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.dtcTienBH.Width = 80
        '
        'dtcThue
        '
        Me.dtcThue.DataPropertyName = "ptthue"
        Me.dtcThue.FillWeight = 45.0!
        Me.dtcThue.HeaderText = "Thuế"
        Me.dtcThue.Name = "dtcThue"
        Me.dtcThue.ToolTipText = "Phần trăm thuế"
        Me.dtcThue.Width = 45
        '
        'pnlLocTim
        '
        Me.pnlLocTim.Controls.Add(Me.fpnTim)
        Me.pnlLocTim.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLocTim.Location = New System.Drawing.Point(0, 0)
        Me.pnlLocTim.Name = "pnlLocTim"
        Me.pnlLocTim.Size = New System.Drawing.Size(805, 30)
        Me.pnlLocTim.TabIndex = 17
        '
        'fpnTim
        '
        Me.fpnTim.AutoSize = True
        Me.fpnTim.Controls.Add(Me.chkNhoMayCon)
        Me.fpnTim.Controls.Add(Me.mtsLoaiChiPhi)
        Me.fpnTim.Controls.Add(Me.lblLoaiChiPhi)
        Me.fpnTim.Controls.Add(Me.grsTimChiTiet)
        Me.fpnTim.Controls.Add(Me.Label19)
        Me.fpnTim.Controls.Add(Me.lblSperator)
        Me.fpnTim.Controls.Add(Me.chkHienTatCaCp)
        Me.fpnTim.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnTim.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnTim.Location = New System.Drawing.Point(275, 0)
        Me.fpnTim.Name = "fpnTim"
        Me.fpnTim.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.fpnTim.Size = New System.Drawing.Size(530, 30)
        Me.fpnTim.TabIndex = 501
        Me.fpnTim.WrapContents = False
        '
        'mtsLoaiChiPhi
        '
        Me.mtsLoaiChiPhi.AutoFitDropDownWidth = False
        Me.mtsLoaiChiPhi.ColumnHeadersVisible = True
        Me.mtsLoaiChiPhi.DisplayColumnHeaderText = "Loại chi phí"
        Me.mtsLoaiChiPhi.DisplayMember = "displayedtext"
        Me.mtsLoaiChiPhi.DropDownWidth = 250
        Me.mtsLoaiChiPhi.GridSearchTargetColums = ""
        Me.mtsLoaiChiPhi.Location = New System.Drawing.Point(367, 4)
        Me.mtsLoaiChiPhi.Name = "mtsLoaiChiPhi"
        Me.mtsLoaiChiPhi.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.mtsLoaiChiPhi.Size = New System.Drawing.Size(140, 22)
        Me.mtsLoaiChiPhi.TabIndex = 19
        Me.mtsLoaiChiPhi.Text = "Không chọn"
        Me.mtsLoaiChiPhi.ValueMember = "intval"
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.Cursor = System.Windows.Forms.Cursors.Default
        Me.grsTimChiTiet.DataGridView = Me.dtgChiTiet
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(181, 4)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.SetGridCurrentCell = False
        Me.grsTimChiTiet.Size = New System.Drawing.Size(109, 22)
        Me.grsTimChiTiet.TabIndex = 1
        Me.grsTimChiTiet.WatermarkText = "Tìm chi phí..."
        '
        'Label19
        '
        Me.Label19.Anchor = System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(144, 7)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Tì&m"
        '
        'lblSperator
        '
        Me.lblSperator.BackColor = System.Drawing.Color.Silver
        Me.lblSperator.Location = New System.Drawing.Point(137, 8)
        Me.lblSperator.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.lblSperator.Name = "lblSperator"
        Me.lblSperator.Size = New System.Drawing.Size(1, 16)
        Me.lblSperator.TabIndex = 30
        Me.lblSperator.Visible = False
        '
        'pnlDortalorPhieu
        '
        Me.pnlDortalorPhieu.ContextMenuStrip = Me.cmsDortalorPhieu
        Me.pnlDortalorPhieu.Controls.Add(Me.pnlPhieuTamThu)
        Me.pnlDortalorPhieu.Controls.Add(Me.pnlTien)
        Me.pnlDortalorPhieu.Controls.Add(Me.fpnMienGiam)
        Me.pnlDortalorPhieu.Controls.Add(Me.fpnGiftCard)
        Me.pnlDortalorPhieu.Controls.Add(Me.fpnVoucher)
        Me.pnlDortalorPhieu.Controls.Add(Me.fpnFixedChkCp)
        Me.pnlDortalorPhieu.Controls.Add(Me.pnlSubLine)
        Me.pnlDortalorPhieu.Controls.Add(Me.fpnChkCp)
        Me.pnlDortalorPhieu.Controls.Add(Me.pnlNguonTien)
        Me.pnlDortalorPhieu.Controls.Add(Me.fnlInfo)
        Me.pnlDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlDortalorPhieu.Name = "pnlDortalorPhieu"
        Me.pnlDortalorPhieu.Size = New System.Drawing.Size(525, 643)
        Me.pnlDortalorPhieu.TabIndex = 26
        '
        'pnlPhieuTamThu
        '
        Me.pnlPhieuTamThu.Controls.Add(Me.txtPhieuTamThu)
        Me.pnlPhieuTamThu.Controls.Add(Me.lblPhieuTamThu)
        Me.pnlPhieuTamThu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlPhieuTamThu.Location = New System.Drawing.Point(0, 588)
        Me.pnlPhieuTamThu.Name = "pnlPhieuTamThu"
        Me.pnlPhieuTamThu.Size = New System.Drawing.Size(525, 28)
        Me.pnlPhieuTamThu.TabIndex = 7
        '
        'txtPhieuTamThu
        '
        Me.txtPhieuTamThu.AccessibleName = ""
        Me.txtPhieuTamThu.ExButtonAffReadOnly = False
        Me.txtPhieuTamThu.ExButtonWidth = 22
        Me.txtPhieuTamThu.Image = My.Resources.Resources.PickUp
        Me.txtPhieuTamThu.Location = New System.Drawing.Point(91, 3)
        Me.txtPhieuTamThu.Name = "txtPhieuTamThu"
        Me.txtPhieuTamThu.ReadOnly = True
        Me.txtPhieuTamThu.Size = New System.Drawing.Size(165, 22)
        Me.txtPhieuTamThu.TabIndex = 1
        '
        'pnlTien
        '
        Me.pnlTien.Controls.Add(Me.btnLoaiTienTl)
        Me.pnlTien.Controls.Add(Me.lblTienBangChu)
        Me.pnlTien.Controls.Add(Me.txtTienTraLai)
        Me.pnlTien.Controls.Add(Me.txtTienThieu)
        Me.pnlTien.Controls.Add(Me.txtTienBnDua)
        Me.pnlTien.Controls.Add(Me.lblTienTraLai)
        Me.pnlTien.Controls.Add(Me.txtTienBangSo)
        Me.pnlTien.Controls.Add(Me.lbPhaiNopThemCopy)
        Me.pnlTien.Controls.Add(Me.lblTienBnDua)
        Me.pnlTien.Controls.Add(Me.lblSoTien)
        Me.pnlTien.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTien.Location = New System.Drawing.Point(0, 497)
        Me.pnlTien.Name = "pnlTien"
        Me.pnlTien.Size = New System.Drawing.Size(525, 91)
        Me.pnlTien.TabIndex = 6
        '
        'btnLoaiTienTl
        '
        Me.btnLoaiTienTl.DropDownMenu = Me.cmsLoaiTienTl
        Me.btnLoaiTienTl.FlatAppearance.BorderSize = 0
        Me.btnLoaiTienTl.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLoaiTienTl.Location = New System.Drawing.Point(327, 35)
        Me.btnLoaiTienTl.Name = "btnLoaiTienTl"
        Me.btnLoaiTienTl.Size = New System.Drawing.Size(20, 20)
        Me.btnLoaiTienTl.SplitButtonFill = True
        Me.btnLoaiTienTl.SplitImage = CType(resources.GetObject("btnLoaiTienTl.SplitImage"), System.Drawing.Image)
        Me.btnLoaiTienTl.TabIndex = 6
        Me.btnLoaiTienTl.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblTienBangChu
        '
        Me.lblTienBangChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienBangChu.Location = New System.Drawing.Point(262, 3)
        Me.lblTienBangChu.Name = "lblTienBangChu"
        Me.lblTienBangChu.Size = New System.Drawing.Size(259, 26)
        Me.lblTienBangChu.TabIndex = 2
        Me.lblTienBangChu.Text = "(Một trăm seltaro mươi lăm nghìn năm trăm năm mươi lăm đồng)"
        Me.lblTienBangChu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTienTraLai
        '
        Me.txtTienTraLai.AccessibleName = ""
        Me.txtTienTraLai.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienTraLai.ForeColor = System.Drawing.Color.Blue
        Me.txtTienTraLai.Location = New System.Drawing.Point(350, 35)
        Me.txtTienTraLai.Name = "txtTienTraLai"
        Me.txtTienTraLai.Size = New System.Drawing.Size(165, 22)
        Me.txtTienTraLai.TabIndex = 7
        Me.txtTienTraLai.Tag = resources.GetObject("txtTienTraLai.Tag")
        Me.txtTienTraLai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienThieu
        '
        Me.txtTienThieu.AccessibleName = ""
        Me.txtTienThieu.BackColor = System.Drawing.Color.White
        Me.txtTienThieu.ForeColor = System.Drawing.Color.Red
        Me.txtTienThieu.Location = New System.Drawing.Point(91, 63)
        Me.txtTienThieu.Name = "txtTienThieu"
        Me.txtTienThieu.ReadOnly = True
        Me.txtTienThieu.Size = New System.Drawing.Size(165, 22)
        Me.txtTienThieu.TabIndex = 9
        Me.txtTienThieu.Tag = resources.GetObject("txtTienThieu.Tag")
        Me.txtTienThieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTienThieu.Visible = False
        '
        'txtTienBnDua
        '
        Me.txtTienBnDua.AccessibleName = ""
        Me.txtTienBnDua.BackColor = System.Drawing.Color.White
        Me.txtTienBnDua.Location = New System.Drawing.Point(91, 35)
        Me.txtTienBnDua.Name = "txtTienBnDua"
        Me.txtTienBnDua.ReadOnly = True
        Me.txtTienBnDua.Size = New System.Drawing.Size(165, 22)
        Me.txtTienBnDua.TabIndex = 4
        Me.txtTienBnDua.Tag = resources.GetObject("txtTienBnDua.Tag")
        Me.txtTienBnDua.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBangSo
        '
        Me.txtTienBangSo.AccessibleName = ""
        Me.txtTienBangSo.AutoFitDropDownWidth = False
        Me.txtTienBangSo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienBangSo.DisplayMember = "sotien"
        Me.txtTienBangSo.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.SuggestList
        Me.txtTienBangSo.DropDownWidth = 375
        Me.txtTienBangSo.ExtendedColumnWidth = 250
        Me.txtTienBangSo.ExtendedMember = "hienthi"
        Me.txtTienBangSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienBangSo.ForeColor = System.Drawing.Color.Red
        Me.txtTienBangSo.Image = CType(resources.GetObject("txtTienBangSo.Image"), System.Drawing.Image)
        Me.txtTienBangSo.Location = New System.Drawing.Point(91, 3)
        Me.txtTienBangSo.Name = "txtTienBangSo"
        Me.txtTienBangSo.PriorityOrder = LrSystemCore.SearchManager.PriorityOrders.ExactFirst
        Me.txtTienBangSo.ShowDropDownButtonVisible = False
        Me.txtTienBangSo.Size = New System.Drawing.Size(165, 26)
        Me.txtTienBangSo.TabIndex = 1
        Me.txtTienBangSo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTienBangSo.ValueMember = "sotien"
        '
        'lbPhaiNopThemCopy
        '
        Me.lbPhaiNopThemCopy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbPhaiNopThemCopy.Location = New System.Drawing.Point(3, 66)
        Me.lbPhaiNopThemCopy.Name = "lbPhaiNopThemCopy"
        Me.lbPhaiNopThemCopy.Size = New System.Drawing.Size(85, 16)
        Me.lbPhaiNopThemCopy.TabIndex = 8
        Me.lbPhaiNopThemCopy.Text = "Tiền thiếu"
        Me.lbPhaiNopThemCopy.Visible = False
        '
        'lblTienBnDua
        '
        Me.lblTienBnDua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienBnDua.Location = New System.Drawing.Point(3, 38)
        Me.lblTienBnDua.Name = "lblTienBnDua"
        Me.lblTienBnDua.Size = New System.Drawing.Size(85, 16)
        Me.lblTienBnDua.TabIndex = 3
        Me.lblTienBnDua.Text = "BN đưa"
        '
        'fpnMienGiam
        '
        Me.fpnMienGiam.Controls.Add(Me.Label14)
        Me.fpnMienGiam.Controls.Add(Me.txtMienGiam)
        Me.fpnMienGiam.Controls.Add(Me.lblDungDiem)
        Me.fpnMienGiam.Controls.Add(Me.txtDungDiem)
        Me.fpnMienGiam.Controls.Add(Me.lblHeSo)
        Me.fpnMienGiam.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnMienGiam.Location = New System.Drawing.Point(0, 469)
        Me.fpnMienGiam.Name = "fpnMienGiam"
        Me.fpnMienGiam.Size = New System.Drawing.Size(525, 28)
        Me.fpnMienGiam.TabIndex = 498
        Me.fpnMienGiam.WrapContents = False
        '
        'txtMienGiam
        '
        Me.txtMienGiam.AccessibleName = ""
        Me.txtMienGiam.BackColor = System.Drawing.Color.White
        Me.txtMienGiam.Location = New System.Drawing.Point(91, 3)
        Me.txtMienGiam.Name = "txtMienGiam"
        Me.txtMienGiam.ReadOnly = True
        Me.txtMienGiam.Size = New System.Drawing.Size(165, 22)
        Me.txtMienGiam.TabIndex = 11
        Me.txtMienGiam.Tag = resources.GetObject("txtMienGiam.Tag")
        Me.txtMienGiam.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtDungDiem
        '
        Me.txtDungDiem.AccessibleName = ""
        Me.txtDungDiem.ExButtonAffReadOnly = False
        Me.txtDungDiem.ExButtonWidth = 22
        Me.txtDungDiem.ForeColor = System.Drawing.Color.Red
        Me.txtDungDiem.Image = My.Resources.Resources.PickUp
        Me.txtDungDiem.Location = New System.Drawing.Point(350, 3)
        Me.txtDungDiem.Name = "txtDungDiem"
        Me.txtDungDiem.ReadOnly = True
        Me.txtDungDiem.Size = New System.Drawing.Size(80, 22)
        Me.txtDungDiem.TabIndex = 5
        '
        'fpnGiftCard
        '
        Me.fpnGiftCard.Controls.Add(Me.lblGiftCard)
        Me.fpnGiftCard.Controls.Add(Me.txtGiftCard)
        Me.fpnGiftCard.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnGiftCard.Location = New System.Drawing.Point(0, 441)
        Me.fpnGiftCard.Name = "fpnGiftCard"
        Me.fpnGiftCard.Size = New System.Drawing.Size(525, 28)
        Me.fpnGiftCard.TabIndex = 499
        Me.fpnGiftCard.WrapContents = False
        '
        'txtGiftCard
        '
        Me.txtGiftCard.AccessibleName = ""
        Me.txtGiftCard.ExButtonAffReadOnly = False
        Me.txtGiftCard.ExButtonWidth = 22
        Me.txtGiftCard.ForeColor = System.Drawing.Color.Red
        Me.txtGiftCard.Image = My.Resources.Resources.PickUp
        Me.txtGiftCard.Location = New System.Drawing.Point(91, 3)
        Me.txtGiftCard.Name = "txtGiftCard"
        Me.txtGiftCard.ReadOnly = True
        Me.txtGiftCard.Size = New System.Drawing.Size(424, 22)
        Me.txtGiftCard.TabIndex = 1
        '
        'fpnVoucher
        '
        Me.fpnVoucher.Controls.Add(Me.lblVoucher)
        Me.fpnVoucher.Controls.Add(Me.txtVoucher)
        Me.fpnVoucher.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnVoucher.Location = New System.Drawing.Point(0, 413)
        Me.fpnVoucher.Name = "fpnVoucher"
        Me.fpnVoucher.Size = New System.Drawing.Size(525, 28)
        Me.fpnVoucher.TabIndex = 5
        Me.fpnVoucher.WrapContents = False
        '
        'txtVoucher
        '
        Me.txtVoucher.AccessibleName = ""
        Me.txtVoucher.ExButtonAffReadOnly = False
        Me.txtVoucher.ExButtonWidth = 22
        Me.txtVoucher.ForeColor = System.Drawing.Color.Red
        Me.txtVoucher.Image = My.Resources.Resources.PickUp
        Me.txtVoucher.Location = New System.Drawing.Point(91, 3)
        Me.txtVoucher.Name = "txtVoucher"
        Me.txtVoucher.ReadOnly = True
        Me.txtVoucher.Size = New System.Drawing.Size(424, 22)
        Me.txtVoucher.TabIndex = 1
        '
        'fpnFixedChkCp
        '
        Me.fpnFixedChkCp.AutoSize = True
        Me.fpnFixedChkCp.Controls.Add(Me.chkSauThanhToan)
        Me.fpnFixedChkCp.Controls.Add(Me.chkGomDcTong)
        Me.fpnFixedChkCp.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnFixedChkCp.Location = New System.Drawing.Point(0, 384)
        Me.fpnFixedChkCp.Name = "fpnFixedChkCp"
        Me.fpnFixedChkCp.Padding = New System.Windows.Forms.Padding(3, 0, 3, 3)
        Me.fpnFixedChkCp.Size = New System.Drawing.Size(525, 29)
        Me.fpnFixedChkCp.TabIndex = 4
        Me.fpnFixedChkCp.WrapContents = False
        '
        'pnlSubLine
        '
        Me.pnlSubLine.Controls.Add(Me.fpnExBtnCpLeft)
        Me.pnlSubLine.Controls.Add(Me.fpnExBtnCpRight)
        Me.pnlSubLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSubLine.Location = New System.Drawing.Point(0, 616)
        Me.pnlSubLine.Name = "pnlSubLine"
        Me.pnlSubLine.Size = New System.Drawing.Size(525, 27)
        Me.pnlSubLine.TabIndex = 497
        '
        'fpnExBtnCpLeft
        '
        Me.fpnExBtnCpLeft.AutoSize = True
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnKySo)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnVanTay)
        Me.fpnExBtnCpLeft.Controls.Add(Me.Label3)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnThuTheoGoi)
        Me.fpnExBtnCpLeft.Controls.Add(Me.Label1)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnThuSangTamThu)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnDoiNhanVien)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnNguonTien)
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnMatPhieu)
        Me.fpnExBtnCpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnExBtnCpLeft.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnExBtnCpLeft.Location = New System.Drawing.Point(0, 0)
        Me.fpnExBtnCpLeft.Name = "fpnExBtnCpLeft"
        Me.fpnExBtnCpLeft.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnExBtnCpLeft.Size = New System.Drawing.Size(198, 27)
        Me.fpnExBtnCpLeft.TabIndex = 497
        Me.fpnExBtnCpLeft.WrapContents = False
        '
        'btnKySo
        '
        Me.btnKySo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKySo.FlatAppearance.BorderSize = 0
        Me.btnKySo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(215, 215, 215)
        Me.btnKySo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKySo.Image = My.Resources.Resources.DigitalSign
        Me.btnKySo.Location = New System.Drawing.Point(167, 1)
        Me.btnKySo.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnKySo.Name = "btnKySo"

    End Sub


#End Region


End Class
