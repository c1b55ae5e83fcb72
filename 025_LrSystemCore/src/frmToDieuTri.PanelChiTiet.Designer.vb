Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToDieuTri))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtNgay.TabIndex = 4
        Me.txtNgay.Value = New Date(0)
        Me.lblSoPhieu.AutoSize = True
        Me.lblSoPhieu.Location = New System.Drawing.Point(4, 8)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(63, 16)
        Me.lblSoPhieu.TabIndex = 0
        Me.lblSoPhieu.Text = "Số phiếu:"
        Me.cboSoPhieu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSoPhieu.FormattingEnabled = True
        Me.cboSoPhieu.Location = New System.Drawing.Point(121, 4)
        Me.cboSoPhieu.LrCotTimKiem = "sophieu,ngay1"
        Me.cboSoPhieu.LrDinhDangTieuDe = "sophieu|T=Số phiếu|W=90;ngay1|T=Ngày lập phiếu|W=FILL|F=dd/MM/yyyy HH:mm|A=32;mac" & _
            "u|T=Số phiếu cũ|W=90;daky_tongcong|T=Đã ký|W=40|A=32;iscon|T=Y lệnh của con|W=2" & _
            "5|A=32;"
        Me.cboSoPhieu.LrKichThuocLuoi = New System.Drawing.Size(360, 331)
        Me.cboSoPhieu.LrSoDongHienThi = 15
        Me.cboSoPhieu.LrSuDungF4 = False
        Me.cboSoPhieu.LrTimKhongDau = True
        Me.cboSoPhieu.Name = "cboSoPhieu"
        Me.cboSoPhieu.SelectedItem = Nothing
        Me.cboSoPhieu.Size = New System.Drawing.Size(105, 24)
        Me.cboSoPhieu.TabIndex = 2
        Me.txtNgayTHYL.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayTHYL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayTHYL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayTHYL.Location = New System.Drawing.Point(955, 5)
        Me.txtNgayTHYL.LrBatBuoc = True
        Me.txtNgayTHYL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayTHYL.Name = "txtNgayTHYL"
        Me.txtNgayTHYL.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayTHYL.TabIndex = 6
        Me.txtNgayTHYL.Value = New Date(0)
        Me.chkSauDieuTri.AutoSize = True
        Me.chkSauDieuTri.CheckedNumber = 0
        Me.chkSauDieuTri.Location = New System.Drawing.Point(1079, 6)
        Me.chkSauDieuTri.Name = "chkSauDieuTri"
        Me.chkSauDieuTri.ReadOnly = True
        Me.chkSauDieuTri.Size = New System.Drawing.Size(92, 20)
        Me.chkSauDieuTri.TabIndex = 13
        Me.chkSauDieuTri.Text = "Sau điều trị"
        Me.chkSauDieuTri.UseVisualStyleBackColor = True
        Me.pnChiTiet.Controls.Add(Me.ptbHuyChuyenMo)
        Me.pnChiTiet.Controls.Add(Me.ptbChonQuariMex)
        Me.pnChiTiet.Controls.Add(Me.ptbDieuChinhPhuThu)
        Me.pnChiTiet.Controls.Add(Me.ptbThuocDieuTriVetThuongTaiPhat)
        Me.pnChiTiet.Controls.Add(Me.ptbGopGhiChu)
        Me.pnChiTiet.Controls.Add(Me.ptbQuariMexSuDung)
        Me.pnChiTiet.Controls.Add(Me.ptbChonMauBP)
        Me.pnChiTiet.Controls.Add(Me.ptbChonViTriLayMauBP)
        Me.pnChiTiet.Controls.Add(Me.ptbThuocTuongTac)
        Me.pnChiTiet.Controls.Add(Me.ptbChuyenNoiLam)
        Me.pnChiTiet.Controls.Add(Me.ptbThongTinThuoc)
        Me.pnChiTiet.Controls.Add(Me.ptbThuocADR)
        Me.pnChiTiet.Controls.Add(Me.ptbChonLoHan)
        Me.pnChiTiet.Controls.Add(Me.ptbLieuDung)
        Me.pnChiTiet.Controls.Add(Me.ptbChuyenDichVu)
        Me.pnChiTiet.Controls.Add(Me.ptbChiPhi)
        Me.pnChiTiet.Controls.Add(Me.ptbSapXepXuong)
        Me.pnChiTiet.Controls.Add(Me.ptbSapXepLen)
        Me.pnChiTiet.Controls.Add(Me.ptbToTrinh)
        Me.pnChiTiet.Controls.Add(Me.ptbChuyenMo)
        Me.pnChiTiet.Controls.Add(Me.pnKieuKe)
        Me.pnChiTiet.Controls.Add(Me.ptbXoaChiTiet)
        Me.pnChiTiet.Controls.Add(Me.dgvYLenh)
        Me.pnChiTiet.Controls.Add(Me.pnBoSung)
        Me.pnChiTiet.Controls.Add(Me.pnKeNhanh)
        Me.pnChiTiet.Controls.Add(Me.pnThuocThang)
        Me.pnChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnChiTiet.Location = New System.Drawing.Point(0, 57)
        Me.pnChiTiet.Name = "pnChiTiet"
        Me.pnChiTiet.Size = New System.Drawing.Size(1264, 376)
        Me.pnChiTiet.TabIndex = 1
        Me.pnKieuKe.BackColor = System.Drawing.Color.White
        Me.pnKieuKe.Controls.Add(Me.chkKeDichVu)
        Me.pnKieuKe.Controls.Add(Me.chkKeThuoc)
        Me.pnKieuKe.Location = New System.Drawing.Point(6, 56)
        Me.pnKieuKe.Name = "pnKieuKe"
        Me.pnKieuKe.Size = New System.Drawing.Size(180, 22)
        Me.pnKieuKe.TabIndex = 27
        Me.chkKeDichVu.AutoSize = True
        Me.chkKeDichVu.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkKeDichVu.Location = New System.Drawing.Point(100, 0)
        Me.chkKeDichVu.Name = "chkKeDichVu"
        Me.chkKeDichVu.Size = New System.Drawing.Size(69, 22)
        Me.chkKeDichVu.TabIndex = 2
        Me.chkKeDichVu.Tag = "DichVu"
        Me.chkKeDichVu.Text = "Dịch vụ"
        Me.chkKeDichVu.UseVisualStyleBackColor = True
        Me.chkKeThuoc.AutoSize = True
        Me.chkKeThuoc.Checked = True
        Me.chkKeThuoc.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkKeThuoc.Location = New System.Drawing.Point(0, 0)
        Me.chkKeThuoc.Name = "chkKeThuoc"
        Me.chkKeThuoc.Size = New System.Drawing.Size(100, 22)
        Me.chkKeThuoc.TabIndex = 1
        Me.chkKeThuoc.TabStop = True
        Me.chkKeThuoc.Tag = "Thuoc"
        Me.chkKeThuoc.Text = "Thuốc, vật tư"
        Me.chkKeThuoc.UseVisualStyleBackColor = True
        Me.dgvYLenh.AllowUserToAddRows = False
        Me.dgvYLenh.AllowUserToDeleteRows = False
        Me.dgvYLenh.AllowUserToResizeColumns = False
        Me.dgvYLenh.AllowUserToResizeRows = False
        Me.dgvYLenh.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvYLenh.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvYLenh.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvYLenh.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvYLenh.ColumnHeadersHeight = 26
        Me.dgvYLenh.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvYLenh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvYLenh.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvYLenh.EnableHeadersVisualStyles = False
        Me.dgvYLenh.GridColor = System.Drawing.Color.LightGray
        Me.dgvYLenh.Location = New System.Drawing.Point(0, 49)
        Me.dgvYLenh.LrDangVaoDong = False
        Me.dgvYLenh.LrDangVaoO = False
        Me.dgvYLenh.LrDanhSoDong = False
        Me.dgvYLenh.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvYLenh.MultiSelect = False
        Me.dgvYLenh.Name = "dgvYLenh"
        Me.dgvYLenh.ReadOnly = True
        Me.dgvYLenh.RowHeadersWidth = 24
        Me.dgvYLenh.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvYLenh.Size = New System.Drawing.Size(1264, 292)
        Me.dgvYLenh.TabIndex = 1
        Me.pnBoSung.Controls.Add(Me.btnNVCayDichVu1)
        Me.pnBoSung.Controls.Add(Me.btnNVInDonThuoc)
        Me.pnBoSung.Controls.Add(Me.btnNghiepVu)
        Me.pnBoSung.Controls.Add(Me.btnNVInChiDinh)
        Me.pnBoSung.Controls.Add(Me.btnXuTri)
        Me.pnBoSung.Controls.Add(Me.pnChiphi)
        Me.pnBoSung.Controls.Add(Me.lblKeBoSung)
        Me.pnBoSung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBoSung.Location = New System.Drawing.Point(0, 341)
        Me.pnBoSung.Name = "pnBoSung"
        Me.pnBoSung.Size = New System.Drawing.Size(1264, 35)
        Me.pnBoSung.TabIndex = 23
        Me.btnNVCayDichVu1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVCayDichVu1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVCayDichVu1.Image = Global.LrSystemCore.My.Resources.Resources.XetNghiem
        Me.btnNVCayDichVu1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVCayDichVu1.Location = New System.Drawing.Point(190, 3)
        Me.btnNVCayDichVu1.Name = "btnNVCayDichVu1"
        Me.btnNVCayDichVu1.Size = New System.Drawing.Size(120, 30)
        Me.btnNVCayDichVu1.TabIndex = 11
        Me.btnNVCayDichVu1.Text = "Kê cây dịch vụ"
        Me.btnNVCayDichVu1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVCayDichVu1.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVCayDichVu1.UseVisualStyleBackColor = True
        Me.btnNghiepVu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVXuatGoiDieuChinhGia)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnPhieuKhamChuyenKhoa)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnSaoBenhAn)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnInTongHop)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnInCongKhai)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnInPhieuLinh)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnKedon)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnPhieuLinh)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVXuatGoiDieuChinh)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVKhoaMoYLenh)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVXuatGoiDichVuPD)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVXuatGoiThuocPD)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVXuatGoiDinhMuc)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVSuaThe)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVChonKhoaSua)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVThongTinNguoiNha)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVSuDungThuoc)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVThongTinKhamKhac)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVXuatKyGui)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVHoiChan)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVLichSuDieuTri)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVCayDichVu)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVThongTinYL)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVXuatGoiDichVu)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVKetQuaCLS)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVTuTruc)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVXuatGoiThuoc)
        Me.btnNghiepVu.ExPanel.Controls.Add(Me.btnNVChuyenKhoan)
        Me.btnNghiepVu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNghiepVu.ExPanel.Location = New System.Drawing.Point(85, 388)
        Me.btnNghiepVu.ExPanel.Name = "ExPanel"
        Me.btnNghiepVu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnNghiepVu.ExPanel.Size = New System.Drawing.Size(786, 203)
        Me.btnNghiepVu.ExPanel.TabIndex = 4
        Me.btnNghiepVu.ExPanelSize = New System.Drawing.Size(786, 203)
        Me.btnNghiepVu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNghiepVu.Image = Global.LrSystemCore.My.Resources.Resources.NghiepVu
        Me.btnNghiepVu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNghiepVu.Location = New System.Drawing.Point(85, 3)
        Me.btnNghiepVu.Name = "btnNghiepVu"
        Me.btnNghiepVu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNghiepVu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNghiepVu.PopupOwnerToolTip = Me.oToolTip
        Me.btnNghiepVu.Size = New System.Drawing.Size(105, 30)
        Me.btnNghiepVu.SplitButtonMouseThrough = True
        Me.btnNghiepVu.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnNghiepVu.SplitLineVisible = False
        Me.btnNghiepVu.TabIndex = 0
        Me.btnNghiepVu.TabStop = False
        Me.btnNghiepVu.Text = "Nghiệp vụ"
        Me.btnNghiepVu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNghiepVu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNghiepVu.UseVisualStyleBackColor = True
        Me.btnSaoBenhAn.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaoBenhAn.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaoBenhAn.Image = Global.LrSystemCore.My.Resources.Resources.Clone
        Me.btnSaoBenhAn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaoBenhAn.Location = New System.Drawing.Point(614, 5)
        Me.btnSaoBenhAn.MinimumSize = New System.Drawing.Size(167, 30)
        Me.btnSaoBenhAn.Name = "btnSaoBenhAn"
        Me.btnSaoBenhAn.Size = New System.Drawing.Size(167, 30)
        Me.btnSaoBenhAn.TabIndex = 27
        Me.btnSaoBenhAn.Tag = ""
        Me.btnSaoBenhAn.Text = "Trích sao bệnh án"
        Me.btnSaoBenhAn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaoBenhAn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSaoBenhAn.UseVisualStyleBackColor = True
        Me.btnKedon.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKedon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKedon.Image = Global.LrSystemCore.My.Resources.Resources.XuatGoi
        Me.btnKedon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKedon.Location = New System.Drawing.Point(5, 170)
        Me.btnKedon.Margin = New System.Windows.Forms.Padding(0)
        Me.btnKedon.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnKedon.Name = "btnKedon"
        Me.btnKedon.Size = New System.Drawing.Size(150, 30)
        Me.btnKedon.TabIndex = 24
        Me.btnKedon.Tag = "1"
        Me.btnKedon.Text = " Kê đơn ngoại trú"
        Me.btnKedon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnKedon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnKedon.UseVisualStyleBackColor = True
        Me.btnNVKhoaMoYLenh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVKhoaMoYLenh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVKhoaMoYLenh.Image = Global.LrSystemCore.My.Resources.Resources.KhoaSo
        Me.btnNVKhoaMoYLenh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVKhoaMoYLenh.Location = New System.Drawing.Point(450, 104)
        Me.btnNVKhoaMoYLenh.MinimumSize = New System.Drawing.Size(159, 30)
        Me.btnNVKhoaMoYLenh.Name = "btnNVKhoaMoYLenh"
        Me.btnNVKhoaMoYLenh.Size = New System.Drawing.Size(159, 30)
        Me.btnNVKhoaMoYLenh.TabIndex = 17
        Me.btnNVKhoaMoYLenh.Tag = ""
        Me.btnNVKhoaMoYLenh.Text = "Khóa/Mở khóa y lệnh"
        Me.btnNVKhoaMoYLenh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVKhoaMoYLenh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVKhoaMoYLenh.UseVisualStyleBackColor = True
        Me.btnNVXuatKyGui.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVXuatKyGui.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVXuatKyGui.Image = Global.LrSystemCore.My.Resources.Resources.TamUng
        Me.btnNVXuatKyGui.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVXuatKyGui.Location = New System.Drawing.Point(5, 137)
        Me.btnNVXuatKyGui.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnNVXuatKyGui.Name = "btnNVXuatKyGui"
        Me.btnNVXuatKyGui.Size = New System.Drawing.Size(150, 30)
        Me.btnNVXuatKyGui.TabIndex = 4
        Me.btnNVXuatKyGui.Text = "Xuất kho ký gửi"
        Me.btnNVXuatKyGui.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVXuatKyGui.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVXuatKyGui.UseVisualStyleBackColor = True
        Me.btnNVHoiChan.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVHoiChan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVHoiChan.Image = Global.LrSystemCore.My.Resources.Resources.ghichu
        Me.btnNVHoiChan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVHoiChan.Location = New System.Drawing.Point(160, 71)
        Me.btnNVHoiChan.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVHoiChan.Name = "btnNVHoiChan"
        Me.btnNVHoiChan.Size = New System.Drawing.Size(140, 30)
        Me.btnNVHoiChan.TabIndex = 7
        Me.btnNVHoiChan.Text = "Hội chẩn"
        Me.btnNVHoiChan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVHoiChan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVHoiChan.UseVisualStyleBackColor = True
        Me.btnNVCayDichVu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVCayDichVu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVCayDichVu.Image = Global.LrSystemCore.My.Resources.Resources.XetNghiem
        Me.btnNVCayDichVu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVCayDichVu.Location = New System.Drawing.Point(5, 104)
        Me.btnNVCayDichVu.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnNVCayDichVu.Name = "btnNVCayDichVu"
        Me.btnNVCayDichVu.Size = New System.Drawing.Size(150, 30)
        Me.btnNVCayDichVu.TabIndex = 3
        Me.btnNVCayDichVu.Text = "Kê cây dịch vụ"
        Me.btnNVCayDichVu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVCayDichVu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVCayDichVu.UseVisualStyleBackColor = True
        Me.btnNVXuatGoiDichVu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVXuatGoiDichVu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVXuatGoiDichVu.Image = Global.LrSystemCore.My.Resources.Resources.CDHA
        Me.btnNVXuatGoiDichVu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVXuatGoiDichVu.Location = New System.Drawing.Point(5, 71)
        Me.btnNVXuatGoiDichVu.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnNVXuatGoiDichVu.Name = "btnNVXuatGoiDichVu"
        Me.btnNVXuatGoiDichVu.Size = New System.Drawing.Size(150, 30)
        Me.btnNVXuatGoiDichVu.TabIndex = 2
        Me.btnNVXuatGoiDichVu.Text = "Xuất gói dịch vụ"
        Me.btnNVXuatGoiDichVu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVXuatGoiDichVu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVXuatGoiDichVu.UseVisualStyleBackColor = True
        Me.btnNVTuTruc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVTuTruc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVTuTruc.Image = Global.LrSystemCore.My.Resources.Resources.TuTruc
        Me.btnNVTuTruc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVTuTruc.Location = New System.Drawing.Point(5, 5)
        Me.btnNVTuTruc.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnNVTuTruc.Name = "btnNVTuTruc"
        Me.btnNVTuTruc.Size = New System.Drawing.Size(150, 30)
        Me.btnNVTuTruc.TabIndex = 0
        Me.btnNVTuTruc.Text = "Xuất tủ trực"
        Me.btnNVTuTruc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVTuTruc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVTuTruc.UseVisualStyleBackColor = True
        Me.btnNVXuatGoiThuoc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVXuatGoiThuoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVXuatGoiThuoc.Image = Global.LrSystemCore.My.Resources.Resources.Duoc
        Me.btnNVXuatGoiThuoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVXuatGoiThuoc.Location = New System.Drawing.Point(5, 38)
        Me.btnNVXuatGoiThuoc.MinimumSize = New System.Drawing.Size(120, 30)
        Me.btnNVXuatGoiThuoc.Name = "btnNVXuatGoiThuoc"
        Me.btnNVXuatGoiThuoc.Size = New System.Drawing.Size(120, 30)
        Me.btnNVXuatGoiThuoc.TabIndex = 1
        Me.btnNVXuatGoiThuoc.Text = "Xuất gói thuốc"
        Me.btnNVXuatGoiThuoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVXuatGoiThuoc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVXuatGoiThuoc.UseVisualStyleBackColor = True
        Me.btnNVChuyenKhoan.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVChuyenKhoan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVChuyenKhoan.Image = Global.LrSystemCore.My.Resources.Resources.ThongTinThe
        Me.btnNVChuyenKhoan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVChuyenKhoan.Location = New System.Drawing.Point(160, 5)
        Me.btnNVChuyenKhoan.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVChuyenKhoan.Name = "btnNVChuyenKhoan"
        Me.btnNVChuyenKhoan.Size = New System.Drawing.Size(140, 30)
        Me.btnNVChuyenKhoan.TabIndex = 5
        Me.btnNVChuyenKhoan.Text = "Chuyển khoản"
        Me.btnNVChuyenKhoan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVChuyenKhoan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnNVChuyenKhoan.UseVisualStyleBackColor = True
        Me.pnChiphi.Controls.Add(Me.txtCPCongPhieu)
        Me.pnChiphi.Controls.Add(Me.lblCPCongPhieu)
        Me.pnChiphi.Controls.Add(Me.txtCPPhaiNop)
        Me.pnChiphi.Controls.Add(Me.lblCPPhaiNop)
        Me.pnChiphi.Controls.Add(Me.txtCPDaNop)
        Me.pnChiphi.Controls.Add(Me.lblCPDaNop)
        Me.pnChiphi.Controls.Add(Me.txtCPChiTra)
        Me.pnChiphi.Controls.Add(Me.lblCPChiTra)
        Me.pnChiphi.Controls.Add(Me.txtCPTong)
        Me.pnChiphi.Controls.Add(Me.lblCPTong)
        Me.pnChiphi.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnChiphi.Location = New System.Drawing.Point(359, 1)
        Me.pnChiphi.Name = "pnChiphi"
        Me.pnChiphi.Size = New System.Drawing.Size(905, 34)
        Me.pnChiphi.TabIndex = 0
        Me.txtCPCongPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.txtCPCongPhieu.Location = New System.Drawing.Point(807, 6)
        Me.txtCPCongPhieu.Name = "txtCPCongPhieu"
        Me.txtCPCongPhieu.ReadOnly = True
        Me.txtCPCongPhieu.Size = New System.Drawing.Size(92, 22)
        Me.txtCPCongPhieu.TabIndex = 9
        Me.txtCPCongPhieu.TabStop = False
        Me.txtCPCongPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lblCPCongPhieu.AutoSize = True
        Me.lblCPCongPhieu.Location = New System.Drawing.Point(720, 9)
        Me.lblCPCongPhieu.Name = "lblCPCongPhieu"
        Me.lblCPCongPhieu.Size = New System.Drawing.Size(78, 16)
        Me.lblCPCongPhieu.TabIndex = 8
        Me.lblCPCongPhieu.Text = "Cộng phiếu:"
        Me.txtCPPhaiNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtCPPhaiNop.Location = New System.Drawing.Point(628, 6)
        Me.txtCPPhaiNop.Name = "txtCPPhaiNop"
        Me.txtCPPhaiNop.ReadOnly = True
        Me.txtCPPhaiNop.Size = New System.Drawing.Size(92, 22)
        Me.txtCPPhaiNop.TabIndex = 7
        Me.txtCPPhaiNop.TabStop = False
        Me.txtCPPhaiNop.Tag = "1"
        Me.txtCPPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtCPDaNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtCPDaNop.Location = New System.Drawing.Point(464, 6)
        Me.txtCPDaNop.Name = "txtCPDaNop"
        Me.txtCPDaNop.ReadOnly = True
        Me.txtCPDaNop.Size = New System.Drawing.Size(92, 22)
        Me.txtCPDaNop.TabIndex = 5
        Me.txtCPDaNop.TabStop = False
        Me.txtCPDaNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lblCPDaNop.AutoSize = True
        Me.lblCPDaNop.Location = New System.Drawing.Point(402, 9)
        Me.lblCPDaNop.Name = "lblCPDaNop"
        Me.lblCPDaNop.Size = New System.Drawing.Size(53, 16)
        Me.lblCPDaNop.TabIndex = 4
        Me.lblCPDaNop.Text = "Đã nộp:"
        Me.txtCPChiTra.BackColor = System.Drawing.SystemColors.Window
        Me.txtCPChiTra.Location = New System.Drawing.Point(310, 6)
        Me.txtCPChiTra.Name = "txtCPChiTra"
        Me.txtCPChiTra.ReadOnly = True
        Me.txtCPChiTra.Size = New System.Drawing.Size(92, 22)
        Me.txtCPChiTra.TabIndex = 3
        Me.txtCPChiTra.TabStop = False
        Me.txtCPChiTra.Tag = "100"
        Me.txtCPChiTra.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lblCPChiTra.AutoSize = True
        Me.lblCPChiTra.Location = New System.Drawing.Point(190, 9)
        Me.lblCPChiTra.Name = "lblCPChiTra"
        Me.lblCPChiTra.Size = New System.Drawing.Size(111, 16)
        Me.lblCPChiTra.TabIndex = 2
        Me.lblCPChiTra.Text = "Bệnh nhân chi trả:"
        Me.txtCPTong.BackColor = System.Drawing.SystemColors.Window
        Me.txtCPTong.Location = New System.Drawing.Point(98, 6)
        Me.txtCPTong.Name = "txtCPTong"
        Me.txtCPTong.ReadOnly = True
        Me.txtCPTong.Size = New System.Drawing.Size(92, 22)
        Me.txtCPTong.TabIndex = 1
        Me.txtCPTong.TabStop = False
        Me.txtCPTong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.lblKeBoSung.BackColor = System.Drawing.Color.Silver
        Me.lblKeBoSung.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeBoSung.Location = New System.Drawing.Point(0, 0)
        Me.lblKeBoSung.Name = "lblKeBoSung"
        Me.lblKeBoSung.Size = New System.Drawing.Size(1264, 1)
        Me.lblKeBoSung.TabIndex = 8
        Me.pnKeNhanh.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnKeNhanh.Controls.Add(Me.txtsongay)
        Me.pnKeNhanh.Controls.Add(Me.chkCoDuongDung)
        Me.pnKeNhanh.Controls.Add(Me.lblNhanhMaKhoan)
        Me.pnKeNhanh.Controls.Add(Me.txtNhanhMaKhoan)
        Me.pnKeNhanh.Controls.Add(Me.chkCachDungChung)
        Me.pnKeNhanh.Controls.Add(Me.chkFocus)
        Me.pnKeNhanh.Controls.Add(Me.tlpCachDung)
        Me.pnKeNhanh.Controls.Add(Me.txtNhanhTenHh)
        Me.pnKeNhanh.Controls.Add(Me.txtNhanhMaHh)
        Me.pnKeNhanh.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnKeNhanh.Location = New System.Drawing.Point(0, 22)
        Me.pnKeNhanh.Margin = New System.Windows.Forms.Padding(0)
        Me.pnKeNhanh.Name = "pnKeNhanh"
        Me.pnKeNhanh.Size = New System.Drawing.Size(1264, 27)
        Me.pnKeNhanh.TabIndex = 0
        Me.lblNhanhMaKhoan.AutoSize = True
        Me.lblNhanhMaKhoan.Location = New System.Drawing.Point(45, 5)
        Me.lblNhanhMaKhoan.Name = "lblNhanhMaKhoan"
        Me.lblNhanhMaKhoan.Size = New System.Drawing.Size(69, 16)
        Me.lblNhanhMaKhoan.TabIndex = 1
        Me.lblNhanhMaKhoan.Text = "Mã khoản:"
        Me.lblNhanhMaKhoan.Visible = False
        Me.txtNhanhMaKhoan.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhMaKhoan.Location = New System.Drawing.Point(25, 2)
        Me.txtNhanhMaKhoan.LrCotGiaTri = "makhoan"
        Me.txtNhanhMaKhoan.LrCotHienThi = "tenkhoan"
        Me.txtNhanhMaKhoan.LrCotTimKiem = "makhoan,tenkhoan"
        Me.txtNhanhMaKhoan.LrCotTimKiemEn = "tenkhoan"
        Me.txtNhanhMaKhoan.LrDinhDangTieuDe = "tenkhoan|H=Tên khoản|W=FILL;makhoan|H=Mã|W=50|A=32;"
        Me.txtNhanhMaKhoan.LrHienTieuDe = True
        Me.txtNhanhMaKhoan.LrKhoaBoSung = "kenhanh"
        Me.txtNhanhMaKhoan.LrKichThuocLuoi = New System.Drawing.Size(250, 353)
        Me.txtNhanhMaKhoan.LrSoDongHienThi = 15
        Me.txtNhanhMaKhoan.LrTuDinhKichThuoc = False
        Me.txtNhanhMaKhoan.LrTuDongLaynguon = False
        Me.txtNhanhMaKhoan.Name = "txtNhanhMaKhoan"
        Me.txtNhanhMaKhoan.Size = New System.Drawing.Size(110, 22)
        Me.txtNhanhMaKhoan.TabIndex = 2
        Me.txtNhanhMaKhoan.Tag = resources.GetObject("txtNhanhMaKhoan.Tag")
        Me.tlpCachDung.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tlpCachDung.ColumnCount = 13
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 45.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 41.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 47.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 33.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.tlpCachDung.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 54.0!))
        Me.tlpCachDung.Controls.Add(Me.txtNhanhCachDungToi, 11, 0)
        Me.tlpCachDung.Controls.Add(Me.pnNhanhThemSua, 12, 0)
        Me.tlpCachDung.Controls.Add(Me.txtNhanhToi, 10, 0)
        Me.tlpCachDung.Controls.Add(Me.pnNhanhSang, 0, 0)
        Me.tlpCachDung.Controls.Add(Me.txtNhanhCachDungChieu, 8, 0)
        Me.tlpCachDung.Controls.Add(Me.pnNhanhTrua, 3, 0)
        Me.tlpCachDung.Controls.Add(Me.txtNhanhChieu, 7, 0)
        Me.tlpCachDung.Controls.Add(Me.txtNhanhCachDungSang, 2, 0)
        Me.tlpCachDung.Controls.Add(Me.txtNhanhCachDungTrua, 5, 0)
        Me.tlpCachDung.Controls.Add(Me.pnNhanhChieu, 6, 0)
        Me.tlpCachDung.Controls.Add(Me.txtNhanhTrua, 4, 0)
        Me.tlpCachDung.Controls.Add(Me.txtNhanhSang, 1, 0)
        Me.tlpCachDung.Controls.Add(Me.pnNhanhToi, 9, 0)
        Me.tlpCachDung.Location = New System.Drawing.Point(514, 2)
        Me.tlpCachDung.Name = "tlpCachDung"
        Me.tlpCachDung.RowCount = 1
        Me.tlpCachDung.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.tlpCachDung.Size = New System.Drawing.Size(748, 22)
        Me.tlpCachDung.TabIndex = 6
        Me.txtNhanhCachDungToi.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhCachDungToi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNhanhCachDungToi.Location = New System.Drawing.Point(602, 0)
        Me.txtNhanhCachDungToi.LrBatBuoc = False
        Me.txtNhanhCachDungToi.LrCauLenhNguon = "spgetdmgotat @danhmuc = '0,1'"
        Me.txtNhanhCachDungToi.LrCotGiaTri = "tendaydu"
        Me.txtNhanhCachDungToi.LrCotHienThi = "tendaydu"
        Me.txtNhanhCachDungToi.LrCotTimKiem = "tengotat,tendaydu"
        Me.txtNhanhCachDungToi.LrCotTimKiemEn = "tengotat,tendaydu"
        Me.txtNhanhCachDungToi.LrCuonChuot = True
        Me.txtNhanhCachDungToi.LrDinhDangTieuDe = "tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;"
        Me.txtNhanhCachDungToi.LrKichThuocLuoi = New System.Drawing.Size(300, 221)
        Me.txtNhanhCachDungToi.LrNhapTuDo = True
        Me.txtNhanhCachDungToi.LrSoDongHienThi = 10
        Me.txtNhanhCachDungToi.LrTenBang = "dmgotat"
        Me.txtNhanhCachDungToi.LrTimDungTruoc = True
        Me.txtNhanhCachDungToi.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanhCachDungToi.Name = "txtNhanhCachDungToi"
        Me.txtNhanhCachDungToi.Size = New System.Drawing.Size(92, 22)
        Me.txtNhanhCachDungToi.TabIndex = 11
        Me.txtNhanhCachDungToi.Tag = resources.GetObject("txtNhanhCachDungToi.Tag")
        Me.pnNhanhThemSua.Controls.Add(Me.ptbNhanhThem)
        Me.pnNhanhThemSua.Controls.Add(Me.ptbNhanhSua)
        Me.pnNhanhThemSua.Location = New System.Drawing.Point(694, 0)
        Me.pnNhanhThemSua.Margin = New System.Windows.Forms.Padding(0)
        Me.pnNhanhThemSua.Name = "pnNhanhThemSua"
        Me.pnNhanhThemSua.Size = New System.Drawing.Size(45, 22)
        Me.pnNhanhThemSua.TabIndex = 12
        Me.txtNhanhToi.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhToi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNhanhToi.Location = New System.Drawing.Point(562, 0)
        Me.txtNhanhToi.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanhToi.Name = "txtNhanhToi"
        Me.txtNhanhToi.Size = New System.Drawing.Size(40, 22)
        Me.txtNhanhToi.TabIndex = 10
        Me.txtNhanhToi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.pnNhanhSang.Controls.Add(Me.lblNhanhSang)
        Me.pnNhanhSang.Location = New System.Drawing.Point(0, 0)
        Me.pnNhanhSang.Margin = New System.Windows.Forms.Padding(0)
        Me.pnNhanhSang.Name = "pnNhanhSang"
        Me.pnNhanhSang.Size = New System.Drawing.Size(45, 22)
        Me.pnNhanhSang.TabIndex = 0
        Me.lblNhanhSang.Location = New System.Drawing.Point(1, 3)
        Me.lblNhanhSang.Name = "lblNhanhSang"
        Me.lblNhanhSang.Size = New System.Drawing.Size(43, 16)
        Me.lblNhanhSang.TabIndex = 0
        Me.lblNhanhSang.Text = "Sáng:"
        Me.txtNhanhCachDungChieu.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhCachDungChieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNhanhCachDungChieu.Location = New System.Drawing.Point(437, 0)
        Me.txtNhanhCachDungChieu.LrBatBuoc = False
        Me.txtNhanhCachDungChieu.LrCauLenhNguon = "spgetdmgotat @danhmuc = '0,1'"
        Me.txtNhanhCachDungChieu.LrCotGiaTri = "tendaydu"
        Me.txtNhanhCachDungChieu.LrCotHienThi = "tendaydu"
        Me.txtNhanhCachDungChieu.LrCotTimKiem = "tengotat,tendaydu"
        Me.txtNhanhCachDungChieu.LrCotTimKiemEn = "tengotat,tendaydu"
        Me.txtNhanhCachDungChieu.LrCuonChuot = True
        Me.txtNhanhCachDungChieu.LrDinhDangTieuDe = "tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;"
        Me.txtNhanhCachDungChieu.LrKichThuocLuoi = New System.Drawing.Size(300, 221)
        Me.txtNhanhCachDungChieu.LrNhapTuDo = True
        Me.txtNhanhCachDungChieu.LrSoDongHienThi = 10
        Me.txtNhanhCachDungChieu.LrTenBang = "dmgotat"
        Me.txtNhanhCachDungChieu.LrTimDungTruoc = True
        Me.txtNhanhCachDungChieu.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanhCachDungChieu.Name = "txtNhanhCachDungChieu"
        Me.txtNhanhCachDungChieu.Size = New System.Drawing.Size(92, 22)
        Me.txtNhanhCachDungChieu.TabIndex = 8
        Me.txtNhanhCachDungChieu.Tag = resources.GetObject("txtNhanhCachDungChieu.Tag")
        Me.pnNhanhTrua.Controls.Add(Me.lblNhanhTrua)
        Me.pnNhanhTrua.Location = New System.Drawing.Point(177, 0)
        Me.pnNhanhTrua.Margin = New System.Windows.Forms.Padding(0)
        Me.pnNhanhTrua.Name = "pnNhanhTrua"
        Me.pnNhanhTrua.Size = New System.Drawing.Size(41, 22)
        Me.pnNhanhTrua.TabIndex = 3
        Me.lblNhanhTrua.AutoSize = True
        Me.lblNhanhTrua.Location = New System.Drawing.Point(1, 3)
        Me.lblNhanhTrua.Name = "lblNhanhTrua"
        Me.lblNhanhTrua.Size = New System.Drawing.Size(38, 16)
        Me.lblNhanhTrua.TabIndex = 0
        Me.lblNhanhTrua.Text = "Trưa:"
        Me.txtNhanhChieu.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhChieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNhanhChieu.Location = New System.Drawing.Point(397, 0)
        Me.txtNhanhChieu.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanhChieu.Name = "txtNhanhChieu"
        Me.txtNhanhChieu.Size = New System.Drawing.Size(40, 22)
        Me.txtNhanhChieu.TabIndex = 7
        Me.txtNhanhChieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNhanhCachDungSang.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhCachDungSang.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNhanhCachDungSang.Location = New System.Drawing.Point(85, 0)
        Me.txtNhanhCachDungSang.LrBatBuoc = False
        Me.txtNhanhCachDungSang.LrCauLenhNguon = "spgetdmgotat @danhmuc = '0,1'"
        Me.txtNhanhCachDungSang.LrCotGiaTri = "tendaydu"
        Me.txtNhanhCachDungSang.LrCotHienThi = "tendaydu"
        Me.txtNhanhCachDungSang.LrCotTimKiem = "tengotat,tendaydu"
        Me.txtNhanhCachDungSang.LrCotTimKiemEn = "tengotat,tendaydu"
        Me.txtNhanhCachDungSang.LrDinhDangTieuDe = "tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;"
        Me.txtNhanhCachDungSang.LrKichThuocLuoi = New System.Drawing.Size(300, 221)
        Me.txtNhanhCachDungSang.LrNhapTuDo = True
        Me.txtNhanhCachDungSang.LrSoDongHienThi = 10
        Me.txtNhanhCachDungSang.LrTenBang = "dmgotat"
        Me.txtNhanhCachDungSang.LrTimDungTruoc = True
        Me.txtNhanhCachDungSang.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanhCachDungSang.Name = "txtNhanhCachDungSang"
        Me.txtNhanhCachDungSang.Size = New System.Drawing.Size(92, 22)
        Me.txtNhanhCachDungSang.TabIndex = 2
        Me.txtNhanhCachDungSang.Tag = resources.GetObject("txtNhanhCachDungSang.Tag")
        Me.txtNhanhCachDungTrua.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhCachDungTrua.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNhanhCachDungTrua.Location = New System.Drawing.Point(258, 0)
        Me.txtNhanhCachDungTrua.LrBatBuoc = False
        Me.txtNhanhCachDungTrua.LrCauLenhNguon = "spgetdmgotat @danhmuc = '0,1'"
        Me.txtNhanhCachDungTrua.LrCotGiaTri = "tendaydu"
        Me.txtNhanhCachDungTrua.LrCotHienThi = "tendaydu"
        Me.txtNhanhCachDungTrua.LrCotTimKiem = "tengotat,tendaydu"
        Me.txtNhanhCachDungTrua.LrCotTimKiemEn = "tengotat,tendaydu"
        Me.txtNhanhCachDungTrua.LrDinhDangTieuDe = "tengotat|H=Mã|W=50;tendaydu|H=Tên|W=FILL;"
        Me.txtNhanhCachDungTrua.LrKichThuocLuoi = New System.Drawing.Size(300, 221)
        Me.txtNhanhCachDungTrua.LrNhapTuDo = True
        Me.txtNhanhCachDungTrua.LrSoDongHienThi = 10
        Me.txtNhanhCachDungTrua.LrTenBang = "dmgotat"
        Me.txtNhanhCachDungTrua.LrTimDungTruoc = True
        Me.txtNhanhCachDungTrua.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanhCachDungTrua.Name = "txtNhanhCachDungTrua"
        Me.txtNhanhCachDungTrua.Size = New System.Drawing.Size(92, 22)
        Me.txtNhanhCachDungTrua.TabIndex = 5
        Me.txtNhanhCachDungTrua.Tag = resources.GetObject("txtNhanhCachDungTrua.Tag")
        Me.pnNhanhChieu.Controls.Add(Me.lblNhanhChieu)
        Me.pnNhanhChieu.Location = New System.Drawing.Point(350, 0)
        Me.pnNhanhChieu.Margin = New System.Windows.Forms.Padding(0)
        Me.pnNhanhChieu.Name = "pnNhanhChieu"
        Me.pnNhanhChieu.Size = New System.Drawing.Size(45, 22)
        Me.pnNhanhChieu.TabIndex = 6
        Me.lblNhanhChieu.AutoSize = True
        Me.lblNhanhChieu.Location = New System.Drawing.Point(1, 3)
        Me.lblNhanhChieu.Name = "lblNhanhChieu"
        Me.lblNhanhChieu.Size = New System.Drawing.Size(44, 16)
        Me.lblNhanhChieu.TabIndex = 0
        Me.lblNhanhChieu.Text = "Chiều:"
        Me.txtNhanhTrua.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhTrua.Location = New System.Drawing.Point(218, 0)
        Me.txtNhanhTrua.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanhTrua.Name = "txtNhanhTrua"
        Me.txtNhanhTrua.Size = New System.Drawing.Size(40, 22)
        Me.txtNhanhTrua.TabIndex = 4
        Me.txtNhanhTrua.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtNhanhSang.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNhanhSang.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhSang.Location = New System.Drawing.Point(45, 0)
        Me.txtNhanhSang.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanhSang.Name = "txtNhanhSang"
        Me.txtNhanhSang.Size = New System.Drawing.Size(40, 22)
        Me.txtNhanhSang.TabIndex = 1
        Me.txtNhanhSang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.pnNhanhToi.Controls.Add(Me.lblNhanhToi)
        Me.pnNhanhToi.Location = New System.Drawing.Point(529, 0)
        Me.pnNhanhToi.Margin = New System.Windows.Forms.Padding(0)
        Me.pnNhanhToi.Name = "pnNhanhToi"
        Me.pnNhanhToi.Size = New System.Drawing.Size(33, 22)
        Me.pnNhanhToi.TabIndex = 9
        Me.lblNhanhToi.AutoSize = True
        Me.lblNhanhToi.Location = New System.Drawing.Point(1, 3)
        Me.lblNhanhToi.Name = "lblNhanhToi"
        Me.lblNhanhToi.Size = New System.Drawing.Size(30, 16)
        Me.lblNhanhToi.TabIndex = 0
        Me.lblNhanhToi.Text = "Tối:"
        Me.txtNhanhTenHh.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhTenHh.Location = New System.Drawing.Point(241, 2)
        Me.txtNhanhTenHh.LrCauLenhNguon = "set dateformat dmy; exec spgettienichthuoc {0}"
        Me.txtNhanhTenHh.LrCotGiaTri = "mahh"
        Me.txtNhanhTenHh.LrCotHienThi = "tenhh"
        Me.txtNhanhTenHh.LrCotTimKiem = "tenhh,tenhoatchat"
        Me.txtNhanhTenHh.LrCotTimKiemEn = "tenhh,tenhoatchat"
        Me.txtNhanhTenHh.LrDinhDangTieuDe = resources.GetString("txtNhanhTenHh.LrDinhDangTieuDe")
        Me.txtNhanhTenHh.LrHienTieuDe = True
        Me.txtNhanhTenHh.LrKhoaBoSung = "kenhanh"
        Me.txtNhanhTenHh.LrKichThuocLuoi = New System.Drawing.Size(900, 353)
        Me.txtNhanhTenHh.LrNhieuDieuKhien = True
        Me.txtNhanhTenHh.LrPhuCauLenh = "exec dbo.spgettonke @mahh = {0}, @makk = {1}, {2}, @tonke = null"
        Me.txtNhanhTenHh.LrPhuCotGiaTri = "tonke"
        Me.txtNhanhTenHh.LrPhuCotHienThi = "tenhh"
        Me.txtNhanhTenHh.LrPhuCotThamSo = "mahh,makk"
        Me.txtNhanhTenHh.LrPhuTieuDe = "(SL tồn: {0})"
        Me.txtNhanhTenHh.LrSoDongHienThi = 15
        Me.txtNhanhTenHh.LrTenBang = "dmthuocvattu,tblttthuoc,dmhoatchat"
        Me.txtNhanhTenHh.LrTenDieuKhien = "txtnhanhmahh,txtnhanhtenhh"
        Me.txtNhanhTenHh.LrTuDinhKichThuoc = False
        Me.txtNhanhTenHh.Name = "txtNhanhTenHh"
        Me.txtNhanhTenHh.Size = New System.Drawing.Size(208, 22)
        Me.txtNhanhTenHh.TabIndex = 4
        Me.txtNhanhTenHh.Tag = resources.GetObject("txtNhanhTenHh.Tag")
        Me.txtNhanhMaHh.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhanhMaHh.Location = New System.Drawing.Point(136, 2)
        Me.txtNhanhMaHh.LrCauLenhNguon = "set dateformat dmy; exec spgettienichthuoc {0}"
        Me.txtNhanhMaHh.LrCotGiaTri = "mahh"
        Me.txtNhanhMaHh.LrCotHienThi = "maview"
        Me.txtNhanhMaHh.LrCotTimKiem = "maview"
        Me.txtNhanhMaHh.LrDinhDangTieuDe = resources.GetString("txtNhanhMaHh.LrDinhDangTieuDe")
        Me.txtNhanhMaHh.LrHienTieuDe = True
        Me.txtNhanhMaHh.LrKhoaBoSung = "kenhanh"
        Me.txtNhanhMaHh.LrKichThuocLuoi = New System.Drawing.Size(900, 353)
        Me.txtNhanhMaHh.LrNhieuDieuKhien = True
        Me.txtNhanhMaHh.LrPhuCauLenh = "exec dbo.spgettonke @mahh = {0}, @makk = {1}, {2}, @tonke = null"
        Me.txtNhanhMaHh.LrPhuCotGiaTri = "tonke"
        Me.txtNhanhMaHh.LrPhuCotHienThi = "tenhh"
        Me.txtNhanhMaHh.LrPhuCotThamSo = "mahh,makk"
        Me.txtNhanhMaHh.LrPhuTieuDe = "(SL tồn: {0})"
        Me.txtNhanhMaHh.LrSoDongHienThi = 15
        Me.txtNhanhMaHh.LrTenBang = "bangton,dmthuocvattu"
        Me.txtNhanhMaHh.LrTenDieuKhien = "txtnhanhmahh,txtnhanhtenhh"
        Me.txtNhanhMaHh.LrTuDinhKichThuoc = False
        Me.txtNhanhMaHh.Name = "txtNhanhMaHh"
        Me.txtNhanhMaHh.Size = New System.Drawing.Size(105, 22)
        Me.txtNhanhMaHh.TabIndex = 3
        Me.txtNhanhMaHh.Tag = resources.GetObject("txtNhanhMaHh.Tag")
        Me.pnThuocThang.Controls.Add(Me.txtloidan)
        Me.pnThuocThang.Controls.Add(Me.lblthangso)
        Me.pnThuocThang.Controls.Add(Me.txtthangso)
        Me.pnThuocThang.Controls.Add(Me.lbltnthang)
        Me.pnThuocThang.Controls.Add(Me.txttnthang)
        Me.pnThuocThang.Controls.Add(Me.lbldnthang)
        Me.pnThuocThang.Controls.Add(Me.txtdnthang)
        Me.pnThuocThang.Controls.Add(Me.lblLoiDanBacSy)
        Me.pnThuocThang.Controls.Add(Me.lblgoisinh)
        Me.pnThuocThang.Controls.Add(Me.txtgoisinh)
        Me.pnThuocThang.Controls.Add(Me.txtMaNTV)
        Me.pnThuocThang.Controls.Add(Me.Uc_DauNhac1)
        Me.pnThuocThang.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnThuocThang.Location = New System.Drawing.Point(0, 0)
        Me.pnThuocThang.Name = "pnThuocThang"
        Me.pnThuocThang.Size = New System.Drawing.Size(1264, 22)
        Me.pnThuocThang.TabIndex = 43
        Me.txtloidan.BackColor = System.Drawing.SystemColors.Window
        Me.txtloidan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtloidan.Location = New System.Drawing.Point(298, 0)
        Me.txtloidan.Margin = New System.Windows.Forms.Padding(0)
        Me.txtloidan.Name = "txtloidan"
        Me.txtloidan.Size = New System.Drawing.Size(271, 22)
    End Sub

End Class
