Partial Class frmThuChi
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChi))
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'btnKySo
        '
        Me.btnKySo.Size = New System.Drawing.Size(25, 25)
        Me.btnKySo.TabIndex = 7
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
        Me.btnVanTay.Location = New System.Drawing.Point(142, 1)
        Me.btnVanTay.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnVanTay.Name = "btnVanTay"
        Me.btnVanTay.Size = New System.Drawing.Size(25, 25)
        Me.btnVanTay.TabIndex = 5
        Me.btnVanTay.UseVisualStyleBackColor = True
        Me.btnVanTay.Visible = False
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.Silver
        Me.Label3.Location = New System.Drawing.Point(138, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(1, 16)
        Me.Label3.TabIndex = 15
        Me.Label3.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Silver
        Me.Label1.Location = New System.Drawing.Point(106, 6)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1, 16)
        Me.Label1.TabIndex = 13
        '
        'fpnExBtnCpRight
        '
        Me.fpnExBtnCpRight.AutoSize = True
        Me.fpnExBtnCpRight.Controls.Add(Me.btnThayTheHD)
        Me.fpnExBtnCpRight.Controls.Add(Me.btnDieuChinhHD)
        Me.fpnExBtnCpRight.Controls.Add(Me.btnHoaDonDT)
        Me.fpnExBtnCpRight.Controls.Add(Me.btnNorrodorPay)
        Me.fpnExBtnCpRight.Controls.Add(Me.btnTtKhongTMat)
        Me.fpnExBtnCpRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnExBtnCpRight.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnExBtnCpRight.Location = New System.Drawing.Point(399, 0)
        Me.fpnExBtnCpRight.Name = "fpnExBtnCpRight"
        Me.fpnExBtnCpRight.Padding = New System.Windows.Forms.Padding(1, 0, 0, 0)
        Me.fpnExBtnCpRight.Size = New System.Drawing.Size(126, 27)
        Me.fpnExBtnCpRight.TabIndex = 496
        Me.fpnExBtnCpRight.WrapContents = False
        '
        'fpnChkCp
        '
        Me.fpnChkCp.Controls.Add(Me.chkChiHoanUng)
        Me.fpnChkCp.Controls.Add(Me.chkChiHoTroNgheo)
        Me.fpnChkCp.Controls.Add(Me.chkChiNgoaiVien)
        Me.fpnChkCp.Controls.Add(Me.chkChiTienCom)
        Me.fpnChkCp.Controls.Add(Me.chkChiTraLai)
        Me.fpnChkCp.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnChkCp.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnChkCp.Location = New System.Drawing.Point(0, 329)
        Me.fpnChkCp.Name = "fpnChkCp"
        Me.fpnChkCp.Padding = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnChkCp.Size = New System.Drawing.Size(525, 55)
        Me.fpnChkCp.TabIndex = 3
        '
        'chkChiHoanUng
        '
        Me.chkChiHoanUng.AccessibleName = "chihoanung"
        Me.chkChiHoanUng.CheckedNumber = CType(0, Long)
        Me.chkChiHoanUng.Location = New System.Drawing.Point(6, 6)
        Me.chkChiHoanUng.Name = "chkChiHoanUng"
        Me.chkChiHoanUng.ReadOnly = True
        Me.chkChiHoanUng.Size = New System.Drawing.Size(130, 20)
        Me.chkChiHoanUng.TabIndex = 0
        Me.chkChiHoanUng.Text = "Chi &hoàn ứng"
        Me.chkChiHoanUng.UseVisualStyleBackColor = True
        '
        'chkChiHoTroNgheo
        '
        Me.chkChiHoTroNgheo.AccessibleName = "hotrongheo"
        Me.chkChiHoTroNgheo.CheckedNumber = CType(0, Long)
        Me.chkChiHoTroNgheo.Location = New System.Drawing.Point(6, 32)
        Me.chkChiHoTroNgheo.Name = "chkChiHoTroNgheo"
        Me.chkChiHoTroNgheo.ReadOnly = True
        Me.chkChiHoTroNgheo.Size = New System.Drawing.Size(130, 20)
        Me.chkChiHoTroNgheo.TabIndex = 1
        Me.chkChiHoTroNgheo.Text = "Chi hỗ &trợ nghèo"
        Me.chkChiHoTroNgheo.UseVisualStyleBackColor = True
        '
        'chkChiNgoaiVien
        '
        Me.chkChiNgoaiVien.AccessibleName = "chingoaivien"
        Me.chkChiNgoaiVien.CheckedNumber = CType(0, Long)
        Me.chkChiNgoaiVien.Location = New System.Drawing.Point(142, 6)
        Me.chkChiNgoaiVien.Name = "chkChiNgoaiVien"
        Me.chkChiNgoaiVien.ReadOnly = True
        Me.chkChiNgoaiVien.Size = New System.Drawing.Size(130, 20)
        Me.chkChiNgoaiVien.TabIndex = 2
        Me.chkChiNgoaiVien.Text = "Chi &ngoại viện"
        Me.chkChiNgoaiVien.UseVisualStyleBackColor = True
        '
        'pnlNguonTien
        '
        Me.pnlNguonTien.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlNguonTien.Location = New System.Drawing.Point(0, 264)
        Me.pnlNguonTien.Margin = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.pnlNguonTien.Name = "pnlNguonTien"
        Me.pnlNguonTien.Padding = New System.Windows.Forms.Padding(3, 0, 9, 0)
        Me.pnlNguonTien.Size = New System.Drawing.Size(525, 65)
        Me.pnlNguonTien.TabIndex = 2
        '
        'fnlInfo
        '
        Me.fnlInfo.AutoSize = True
        Me.fnlInfo.Controls.Add(Me.fpnLine1Cp)
        Me.fnlInfo.Controls.Add(Me.fpnLine2Cp)
        Me.fnlInfo.Controls.Add(Me.fpnLine3Cp)
        Me.fnlInfo.Controls.Add(Me.fpnLine4Cp)
        Me.fnlInfo.Controls.Add(Me.fpnTkNoTkCo)
        Me.fnlInfo.Controls.Add(Me.fpnTenDV)
        Me.fnlInfo.Controls.Add(Me.fpnChuTK)
        Me.fnlInfo.Controls.Add(Me.fpnDiaChiDV)
        Me.fnlInfo.Controls.Add(Me.fpnLyDoTK)
        Me.fnlInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.fnlInfo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fnlInfo.Location = New System.Drawing.Point(0, 0)
        Me.fnlInfo.Name = "fnlInfo"
        Me.fnlInfo.Size = New System.Drawing.Size(525, 264)
        Me.fnlInfo.TabIndex = 1
        Me.fnlInfo.WrapContents = False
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
        Me.fpnLine1Cp.Size = New System.Drawing.Size(517, 26)
        Me.fpnLine1Cp.TabIndex = 0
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
        Me.txtQuyen.Size = New System.Drawing.Size(87, 22)
        Me.txtQuyen.TabIndex = 3
        Me.txtQuyen.ValueMember = "maquyentc"
        '
        'txtSoHoaDon
        '
        Me.txtSoHoaDon.AccessibleName = "txtsohoadon"
        Me.txtSoHoaDon.ForeColor = System.Drawing.Color.Red
        Me.txtSoHoaDon.Location = New System.Drawing.Point(420, 2)
        Me.txtSoHoaDon.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtSoHoaDon.Name = "txtSoHoaDon"
        Me.txtSoHoaDon.Size = New System.Drawing.Size(92, 22)
        Me.txtSoHoaDon.TabIndex = 5
        '
        'fpnLine2Cp
        '
        Me.fpnLine2Cp.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine2Cp.Controls.Add(Me.lblNgayLap)
        Me.fpnLine2Cp.Controls.Add(Me.uctNgayLap)
        Me.fpnLine2Cp.Controls.Add(Me.chkNgoaiGio)
        Me.fpnLine2Cp.Controls.Add(Me.fpnSTT)
        Me.fpnLine2Cp.Controls.Add(Me.Label6)
        Me.fpnLine2Cp.Controls.Add(Me.lblNhieuHon)
        Me.fpnLine2Cp.Controls.Add(Me.lblSperatorLock)
        Me.fpnLine2Cp.Controls.Add(Me.btnLock)
        Me.fpnLine2Cp.Location = New System.Drawing.Point(3, 32)
        Me.fpnLine2Cp.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLine2Cp.Name = "fpnLine2Cp"
        Me.fpnLine2Cp.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLine2Cp.Size = New System.Drawing.Size(517, 26)
        Me.fpnLine2Cp.TabIndex = 2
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
        Me.uctNgayLap.TabIndex = 1
        Me.uctNgayLap.Value = New Date(CType(0, Long))
        '
        'chkNgoaiGio
        '
        Me.chkNgoaiGio.AccessibleName = "ngoaigio"
        Me.chkNgoaiGio.AutoSize = True
        Me.chkNgoaiGio.CheckedNumber = CType(0, Long)
        Me.chkNgoaiGio.Location = New System.Drawing.Point(193, 4)
        Me.chkNgoaiGio.Margin = New System.Windows.Forms.Padding(6, 4, 3, 3)
        Me.chkNgoaiGio.Name = "chkNgoaiGio"
        Me.chkNgoaiGio.ReadOnly = True
        Me.chkNgoaiGio.Size = New System.Drawing.Size(86, 20)
        Me.chkNgoaiGio.TabIndex = 2
        Me.chkNgoaiGio.Text = "N&goài giờ"
        Me.chkNgoaiGio.UseVisualStyleBackColor = True
        '
        'fpnSTT
        '
        Me.fpnSTT.AutoSize = True
        Me.fpnSTT.Controls.Add(Me.Label8)
        Me.fpnSTT.Controls.Add(Me.lblSTT)
        Me.fpnSTT.Controls.Add(Me.txtSTT)
        Me.fpnSTT.Location = New System.Drawing.Point(282, 0)
        Me.fpnSTT.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnSTT.Name = "fpnSTT"
        Me.fpnSTT.Size = New System.Drawing.Size(91, 26)
        Me.fpnSTT.TabIndex = 33
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Location = New System.Drawing.Point(3, 6)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1, 16)
        Me.Label8.TabIndex = 1
        '
        'lblSTT
        '
        Me.lblSTT.AutoSize = True
        Me.lblSTT.Location = New System.Drawing.Point(7, 5)
        Me.lblSTT.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblSTT.Name = "lblSTT"
        Me.lblSTT.Size = New System.Drawing.Size(35, 16)
        Me.lblSTT.TabIndex = 31
        Me.lblSTT.Text = "STT"
        '
        'txtSTT
        '
        Me.txtSTT.AccessibleName = "stt"
        Me.txtSTT.Location = New System.Drawing.Point(42, 2)
        Me.txtSTT.Margin = New System.Windows.Forms.Padding(0, 2, 3, 2)
        Me.txtSTT.Name = "txtSTT"
        Me.txtSTT.ReadOnly = True
        Me.txtSTT.Size = New System.Drawing.Size(46, 22)
        Me.txtSTT.TabIndex = 0
        Me.txtSTT.Text = "100"
        Me.txtSTT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.Silver
        Me.Label6.Location = New System.Drawing.Point(376, 6)
        Me.Label6.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(1, 16)
        Me.Label6.TabIndex = 38
        '
        'lblSperatorLock
        '
        Me.lblSperatorLock.BackColor = System.Drawing.Color.Silver
        Me.lblSperatorLock.Location = New System.Drawing.Point(457, 6)
        Me.lblSperatorLock.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblSperatorLock.Name = "lblSperatorLock"
        Me.lblSperatorLock.Size = New System.Drawing.Size(1, 16)
        Me.lblSperatorLock.TabIndex = 16
        '
        'btnLock
        '
        Me.btnLock.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLock.FlatAppearance.BorderSize = 0
        Me.btnLock.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnLock.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLock.Image = My.Resources.Resources.locklock
        Me.btnLock.Location = New System.Drawing.Point(461, 1)
        Me.btnLock.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnLock.Name = "btnLock"
        Me.btnLock.Size = New System.Drawing.Size(22, 22)
        Me.btnLock.TabIndex = 6
        Me.btnLock.UseVisualStyleBackColor = True
        Me.btnLock.Visible = False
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
        Me.fpnLine3Cp.Size = New System.Drawing.Size(517, 26)
        Me.fpnLine3Cp.TabIndex = 3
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
        Me.txtPhong.Size = New System.Drawing.Size(174, 22)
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
        Me.fpnLine4Cp.Size = New System.Drawing.Size(517, 26)
        Me.fpnLine4Cp.TabIndex = 4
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
        Me.txtDangTC.Size = New System.Drawing.Size(173, 22)
        Me.txtDangTC.TabIndex = 14
        Me.txtDangTC.ValueMember = "madangtc"
        '
        'txtHtThToan
        '
        Me.txtHtThToan.AccessibleName = "tenhinhthuctt"
        Me.txtHtThToan.AutoFitDropDownWidth = False
        Me.txtHtThToan.BackColor = System.Drawing.SystemColors.Window
        Me.txtHtThToan.CodeColumnWidth = 30
        Me.txtHtThToan.CodeMember = "mahinhthuctt"
        Me.txtHtThToan.DisplayMember = "tenhinhthuctt"
        Me.txtHtThToan.DropDownWidth = 250
        Me.txtHtThToan.ExCodeColumnWidth = 30
        Me.txtHtThToan.Image = CType(resources.GetObject("txtHtThToan.Image"), System.Drawing.Image)
        Me.txtHtThToan.Location = New System.Drawing.Point(339, 2)
        Me.txtHtThToan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtHtThToan.Name = "txtHtThToan"
        Me.txtHtThToan.ShowDropDownButtonVisible = False
        Me.txtHtThToan.Size = New System.Drawing.Size(174, 22)
        Me.txtHtThToan.TabIndex = 16
        Me.txtHtThToan.ValueMember = "mahinhthuctt"
        '
        'fpnTkNoTkCo
        '
        Me.fpnTkNoTkCo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnTkNoTkCo.Controls.Add(Me.lblTkNo)
        Me.fpnTkNoTkCo.Controls.Add(Me.txtTkNo)
        Me.fpnTkNoTkCo.Controls.Add(Me.lblTkCo)
        Me.fpnTkNoTkCo.Controls.Add(Me.txtTkCo)
        Me.fpnTkNoTkCo.Location = New System.Drawing.Point(3, 119)
        Me.fpnTkNoTkCo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnTkNoTkCo.Name = "fpnTkNoTkCo"
        Me.fpnTkNoTkCo.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnTkNoTkCo.Size = New System.Drawing.Size(517, 26)
        Me.fpnTkNoTkCo.TabIndex = 5
        Me.fpnTkNoTkCo.Visible = False
        Me.fpnTkNoTkCo.WrapContents = False
        '
        'txtTkNo
        '
        Me.txtTkNo.AccessibleName = "tkno"
        Me.txtTkNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTkNo.Location = New System.Drawing.Point(74, 2)
        Me.txtTkNo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtTkNo.Name = "txtTkNo"
        Me.txtTkNo.Size = New System.Drawing.Size(173, 22)
        Me.txtTkNo.TabIndex = 14
        Me.txtTkNo.Tag = resources.GetObject("txtTkNo.Tag")
        '
        'txtTkCo
        '
        Me.txtTkCo.AccessibleName = "tkco"
        Me.txtTkCo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTkCo.Location = New System.Drawing.Point(339, 2)
        Me.txtTkCo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtTkCo.Name = "txtTkCo"
        Me.txtTkCo.Size = New System.Drawing.Size(174, 22)
        Me.txtTkCo.TabIndex = 16
        Me.txtTkCo.Tag = resources.GetObject("txtTkCo.Tag")
        '
        'fpnTenDV
        '
        Me.fpnTenDV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnTenDV.Controls.Add(Me.lblTenDV)
        Me.fpnTenDV.Controls.Add(Me.txtTenDV)
        Me.fpnTenDV.Controls.Add(Me.lblMaSoThue)
        Me.fpnTenDV.Controls.Add(Me.txtMaSoThue)
        Me.fpnTenDV.Controls.Add(Me.lblSoTaiKhoan)
        Me.fpnTenDV.Controls.Add(Me.txtSoTaiKhoan)
        Me.fpnTenDV.Location = New System.Drawing.Point(3, 148)
        Me.fpnTenDV.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnTenDV.Name = "fpnTenDV"
        Me.fpnTenDV.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnTenDV.Size = New System.Drawing.Size(517, 26)
        Me.fpnTenDV.TabIndex = 6
        Me.fpnTenDV.Visible = False
        Me.fpnTenDV.WrapContents = False
        '
        'txtTenDV
        '
        Me.txtTenDV.AccessibleName = "tendonvi"
        Me.txtTenDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenDV.Location = New System.Drawing.Point(74, 2)
        Me.txtTenDV.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtTenDV.MaxLength = 250
        Me.txtTenDV.Name = "txtTenDV"
        Me.txtTenDV.Size = New System.Drawing.Size(93, 22)
        Me.txtTenDV.TabIndex = 14
        Me.txtTenDV.Tag = resources.GetObject("txtTenDV.Tag")
        '
        'txtMaSoThue
        '
        Me.txtMaSoThue.AccessibleName = "masothue"
        Me.txtMaSoThue.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaSoThue.Location = New System.Drawing.Point(246, 2)
        Me.txtMaSoThue.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtMaSoThue.MaxLength = 250
        Me.txtMaSoThue.Name = "txtMaSoThue"
        Me.txtMaSoThue.Size = New System.Drawing.Size(94, 22)
        Me.txtMaSoThue.TabIndex = 16
        Me.txtMaSoThue.Tag = resources.GetObject("txtMaSoThue.Tag")
        '
        'txtSoTaiKhoan
        '
        Me.txtSoTaiKhoan.AccessibleName = "sotaikhoan"
        Me.txtSoTaiKhoan.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoTaiKhoan.Location = New System.Drawing.Point(420, 2)
        Me.txtSoTaiKhoan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtSoTaiKhoan.MaxLength = 250
        Me.txtSoTaiKhoan.Name = "txtSoTaiKhoan"
        Me.txtSoTaiKhoan.Size = New System.Drawing.Size(93, 22)
        Me.txtSoTaiKhoan.TabIndex = 16
        Me.txtSoTaiKhoan.Tag = resources.GetObject("txtSoTaiKhoan.Tag")
        '
        'fpnChuTK
        '
        Me.fpnChuTK.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnChuTK.Controls.Add(Me.Label9)
        Me.fpnChuTK.Controls.Add(Me.txtChuTaiKhoan)
        Me.fpnChuTK.Controls.Add(Me.Label18)
        Me.fpnChuTK.Controls.Add(Me.txtChiNhanh)
        Me.fpnChuTK.Controls.Add(Me.Label23)
        Me.fpnChuTK.Controls.Add(Me.txtNganHang)
        Me.fpnChuTK.Location = New System.Drawing.Point(3, 177)
        Me.fpnChuTK.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnChuTK.Name = "fpnChuTK"
        Me.fpnChuTK.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnChuTK.Size = New System.Drawing.Size(517, 26)
        Me.fpnChuTK.TabIndex = 7
        Me.fpnChuTK.Visible = False
        Me.fpnChuTK.WrapContents = False
        '
        'txtChuTaiKhoan
        '
        Me.txtChuTaiKhoan.AccessibleName = "chutaikhoan"
        Me.txtChuTaiKhoan.BackColor = System.Drawing.SystemColors.Window
        Me.txtChuTaiKhoan.Location = New System.Drawing.Point(74, 2)
        Me.txtChuTaiKhoan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtChuTaiKhoan.MaxLength = 250
        Me.txtChuTaiKhoan.Name = "txtChuTaiKhoan"
        Me.txtChuTaiKhoan.Size = New System.Drawing.Size(93, 22)
        Me.txtChuTaiKhoan.TabIndex = 14
        Me.txtChuTaiKhoan.Tag = resources.GetObject("txtChuTaiKhoan.Tag")
        '
        'txtChiNhanh
        '
        Me.txtChiNhanh.AccessibleName = "chinhanh"
        Me.txtChiNhanh.BackColor = System.Drawing.SystemColors.Window
        Me.txtChiNhanh.Location = New System.Drawing.Point(246, 2)
        Me.txtChiNhanh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtChiNhanh.MaxLength = 250
        Me.txtChiNhanh.Name = "txtChiNhanh"
        Me.txtChiNhanh.Size = New System.Drawing.Size(94, 22)
        Me.txtChiNhanh.TabIndex = 16
        Me.txtChiNhanh.Tag = resources.GetObject("txtChiNhanh.Tag")
        '
        'txtNganHang
        '
        Me.txtNganHang.AccessibleName = "nganhang"
        Me.txtNganHang.AutoFitDropDownWidth = False
        Me.txtNganHang.BackColor = System.Drawing.SystemColors.Window
        Me.txtNganHang.CodeMember = "manganhang"
        Me.txtNganHang.DescriptionColumnWidth = 175
        Me.txtNganHang.DescriptionMember = "tennganhang"
        Me.txtNganHang.DisplayMember = "tenhienthi"
        Me.txtNganHang.DropDownWidth = 350
        Me.txtNganHang.Image = CType(resources.GetObject("txtNganHang.Image"), System.Drawing.Image)
        Me.txtNganHang.Location = New System.Drawing.Point(420, 2)
        Me.txtNganHang.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtNganHang.MaxLength = 250
        Me.txtNganHang.Name = "txtNganHang"
        Me.txtNganHang.ShowDropDownButtonVisible = False
        Me.txtNganHang.Size = New System.Drawing.Size(93, 22)
        Me.txtNganHang.TabIndex = 16
        Me.txtNganHang.Tag = resources.GetObject("txtNganHang.Tag")
        Me.txtNganHang.ValueMember = "manganhang"
        '
        'fpnDiaChiDV
        '
        Me.fpnDiaChiDV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnDiaChiDV.Controls.Add(Me.lblDiaChiDV)
        Me.fpnDiaChiDV.Controls.Add(Me.txtDiaChiDV)
        Me.fpnDiaChiDV.Location = New System.Drawing.Point(3, 206)
        Me.fpnDiaChiDV.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnDiaChiDV.Name = "fpnDiaChiDV"
        Me.fpnDiaChiDV.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnDiaChiDV.Size = New System.Drawing.Size(517, 26)
        Me.fpnDiaChiDV.TabIndex = 8
        Me.fpnDiaChiDV.WrapContents = False
        '
        'txtDiaChiDV
        '
        Me.txtDiaChiDV.AccessibleName = "diachidonvi"
        Me.txtDiaChiDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiaChiDV.CodeColumnWidth = 30
        Me.txtDiaChiDV.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.Simple
        Me.txtDiaChiDV.ExCodeColumnWidth = 30
        Me.txtDiaChiDV.Image = CType(resources.GetObject("txtDiaChiDV.Image"), System.Drawing.Image)
        Me.txtDiaChiDV.Location = New System.Drawing.Point(74, 2)
        Me.txtDiaChiDV.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtDiaChiDV.Name = "txtDiaChiDV"
        Me.txtDiaChiDV.ShowDropDownButtonVisible = False
        Me.txtDiaChiDV.Size = New System.Drawing.Size(439, 22)
        Me.txtDiaChiDV.TabIndex = 18
        '
        'fpnLyDoTK
        '
        Me.fpnLyDoTK.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLyDoTK.Controls.Add(Me.Label20)
        Me.fpnLyDoTK.Controls.Add(Me.txtLyDoTK)
        Me.fpnLyDoTK.Controls.Add(Me.Label21)
        Me.fpnLyDoTK.Controls.Add(Me.txtNoiDung)
        Me.fpnLyDoTK.Location = New System.Drawing.Point(3, 235)
        Me.fpnLyDoTK.Name = "fpnLyDoTK"
        Me.fpnLyDoTK.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLyDoTK.Size = New System.Drawing.Size(517, 26)
        Me.fpnLyDoTK.TabIndex = 9
        Me.fpnLyDoTK.WrapContents = False
        '
        'txtLyDoTK
        '
        Me.txtLyDoTK.AccessibleName = "tenlydotc"
        Me.txtLyDoTK.AutoFitDropDownWidth = False
        Me.txtLyDoTK.BackColor = System.Drawing.SystemColors.Window
        Me.txtLyDoTK.CodeMember = "malydotc"
        Me.txtLyDoTK.DisplayMember = "tenlydotc"
        Me.txtLyDoTK.DropDownWidth = 300
        Me.txtLyDoTK.Image = CType(resources.GetObject("txtLyDoTK.Image"), System.Drawing.Image)
        Me.txtLyDoTK.Location = New System.Drawing.Point(74, 2)
        Me.txtLyDoTK.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtLyDoTK.Name = "txtLyDoTK"
        Me.txtLyDoTK.ShowDropDownButtonVisible = False
        Me.txtLyDoTK.Size = New System.Drawing.Size(173, 22)
        Me.txtLyDoTK.Sort = "thutu"
        Me.txtLyDoTK.TabIndex = 1
        Me.txtLyDoTK.ValueMember = "malydotc"
        '
        'txtNoiDung
        '
        Me.txtNoiDung.AccessibleName = "noidungtc"
        Me.txtNoiDung.AutoFitDropDownWidth = False
        Me.txtNoiDung.CodeMember = "manoidungtc"
        Me.txtNoiDung.DisplayMember = "noidungtc"
        Me.txtNoiDung.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.DropDown
        Me.txtNoiDung.DropDownWidth = 350
        Me.txtNoiDung.Image = CType(resources.GetObject("txtNoiDung.Image"), System.Drawing.Image)
        Me.txtNoiDung.Location = New System.Drawing.Point(339, 2)
        Me.txtNoiDung.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtNoiDung.Multiline = True
        Me.txtNoiDung.Name = "txtNoiDung"
        Me.txtNoiDung.ShowDropDownButtonVisible = False
        Me.txtNoiDung.Size = New System.Drawing.Size(174, 22)
        Me.txtNoiDung.SplitWordSearchEnabled = False
        Me.txtNoiDung.TabIndex = 3
        Me.txtNoiDung.ValueMember = "manoidungtc"
        '
        'mtpChiPhi
        '
        Me.mtpChiPhi.Controls.Add(Me.dtgCpChuaThu)
        Me.mtpChiPhi.Controls.Add(Me.pnlChuaThu)
        Me.mtpChiPhi.Name = "mtpChiPhi"
        Me.mtpChiPhi.Size = New System.Drawing.Size(1584, 643)
        Me.mtpChiPhi.TabIndex = 1
        '
        'dtgCpChuaThu
        '
        Me.dtgCpChuaThu.AllowUserToAddRows = False
        Me.dtgCpChuaThu.AllowUserToResizeRows = False
        Me.dtgCpChuaThu.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle41.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle41.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle41.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle41.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle41.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle41.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgCpChuaThu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle41
        Me.dtgCpChuaThu.ColumnHeadersHeight = 28
        Me.dtgCpChuaThu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgCpChuaThu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcThuBNCTh, Me.dtcTienBnCTh, Me.dtcThuChCTh, Me.dtcTienChCTh, Me.dtcThuDcCTh, Me.dtcTienDcCTh, Me.dtcCongTienCTh, Me.dtcTenChiPhiCTh, Me.dtcSoPhieuCTh, Me.dtcNgayLapCTh, Me.dtcMaViewCTh, Me.dtcKhoanCTh, Me.dtcDonViTinhCTh, Me.dtcSoLuongCTh, Me.dtcDonGiaCTh, Me.dtcTyLeCTh, Me.dtcThanhTienCTh, Me.dtcTienBHCTh, Me.dtcDaThuCTh})
        Me.dtgCpChuaThu.ContextMenuStrip = Me.cmsCpChuaThu
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle42.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle42.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle42.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle42.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle42.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle42.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgCpChuaThu.DefaultCellStyle = DataGridViewCellStyle42
        Me.dtgCpChuaThu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgCpChuaThu.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgCpChuaThu.EnableHeadersVisualStyles = False
        Me.dtgCpChuaThu.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgCpChuaThu.Location = New System.Drawing.Point(0, 30)
        Me.dtgCpChuaThu.Name = "dtgCpChuaThu"
        Me.dtgCpChuaThu.ReadOnly = True
        Me.dtgCpChuaThu.RowHeadersWidth = 24
        Me.dtgCpChuaThu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgCpChuaThu.Size = New System.Drawing.Size(1584, 613)
        Me.dtgCpChuaThu.TabIndex = 24
        '
        'dtcThuBNCTh
        '
        Me.dtcThuBNCTh.DataPropertyName = "thubn"
        Me.dtcThuBNCTh.FillWeight = 30.0!
        Me.dtcThuBNCTh.HeaderText = "Thu"
        Me.dtcThuBNCTh.Name = "dtcThuBNCTh"
        Me.dtcThuBNCTh.ReadOnly = True
        Me.dtcThuBNCTh.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcThuBNCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcThuBNCTh.ToolTipText = "Đánh dấu thu tiền BN"
        Me.dtcThuBNCTh.Width = 30
        '
        'dtcTienBnCTh
        '
        Me.dtcTienBnCTh.DataPropertyName = "tienbn"
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle43.Format = "N1"
        Me.dtcTienBnCTh.DefaultCellStyle = DataGridViewCellStyle43
        Me.dtcTienBnCTh.FillWeight = 75.0!
        Me.dtcTienBnCTh.HeaderText = "Tiền B.N"
        Me.dtcTienBnCTh.Name = "dtcTienBnCTh"
        Me.dtcTienBnCTh.ReadOnly = True
        Me.dtcTienBnCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienBnCTh.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.dtcTienBnCTh.Width = 75
        '
        'dtcThuChCTh
        '
        Me.dtcThuChCTh.DataPropertyName = "thuch"
        Me.dtcThuChCTh.FillWeight = 30.0!
        Me.dtcThuChCTh.HeaderText = "Thu"
        Me.dtcThuChCTh.Name = "dtcThuChCTh"
        Me.dtcThuChCTh.ReadOnly = True
        Me.dtcThuChCTh.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcThuChCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcThuChCTh.ToolTipText = "Đánh dấu thu tiền chênh"
        Me.dtcThuChCTh.Width = 30
        '
        'dtcTienChCTh
        '
        Me.dtcTienChCTh.DataPropertyName = "tiench"
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle44.Format = "N1"
        Me.dtcTienChCTh.DefaultCellStyle = DataGridViewCellStyle44
        Me.dtcTienChCTh.FillWeight = 75.0!
        Me.dtcTienChCTh.HeaderText = "T. chênh"
        Me.dtcTienChCTh.Name = "dtcTienChCTh"
        Me.dtcTienChCTh.ReadOnly = True
        Me.dtcTienChCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienChCTh.ToolTipText = "Tiền chênh"
        Me.dtcTienChCTh.Width = 75
        '
        'dtcThuDcCTh
        '
        Me.dtcThuDcCTh.DataPropertyName = "thudc"
        Me.dtcThuDcCTh.FillWeight = 30.0!
        Me.dtcThuDcCTh.HeaderText = "Thu"
        Me.dtcThuDcCTh.Name = "dtcThuDcCTh"
        Me.dtcThuDcCTh.ReadOnly = True
        Me.dtcThuDcCTh.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcThuDcCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcThuDcCTh.ToolTipText = "Đánh dấu thu tiền điều chỉnh"
        Me.dtcThuDcCTh.Width = 30
        '
        'dtcTienDcCTh
        '
        Me.dtcTienDcCTh.DataPropertyName = "tiendc"
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle45.Format = "N1"
        Me.dtcTienDcCTh.DefaultCellStyle = DataGridViewCellStyle45
        Me.dtcTienDcCTh.FillWeight = 75.0!
        Me.dtcTienDcCTh.HeaderText = "Đ. chỉnh"
        Me.dtcTienDcCTh.Name = "dtcTienDcCTh"
        Me.dtcTienDcCTh.ReadOnly = True
        Me.dtcTienDcCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienDcCTh.Width = 75
        '
        'dtcCongTienCTh
        '
        Me.dtcCongTienCTh.DataPropertyName = "congtien"
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcCongTienCTh.DefaultCellStyle = DataGridViewCellStyle46
        Me.dtcCongTienCTh.FillWeight = 75.0!
        Me.dtcCongTienCTh.HeaderText = "Cộng tiền"
        Me.dtcCongTienCTh.Name = "dtcCongTienCTh"
        Me.dtcCongTienCTh.ReadOnly = True
        Me.dtcCongTienCTh.ToolTipText = "Tiền B.N + Tiền chênh + Điều chỉnh"
        Me.dtcCongTienCTh.Width = 75
        '
        'dtcTenChiPhiCTh
        '
        Me.dtcTenChiPhiCTh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenChiPhiCTh.DataPropertyName = "tenhh"
        Me.dtcTenChiPhiCTh.FillWeight = 285.0!
        Me.dtcTenChiPhiCTh.HeaderText = "Tên chi phí"
        Me.dtcTenChiPhiCTh.MinimumWidth = 250
        Me.dtcTenChiPhiCTh.Name = "dtcTenChiPhiCTh"
        Me.dtcTenChiPhiCTh.ReadOnly = True
        Me.dtcTenChiPhiCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTenChiPhiCTh.ToolTipText = "Tên chi phí"
        '
        'dtcSoPhieuCTh
        '
        Me.dtcSoPhieuCTh.DataPropertyName = "sophieu"
        Me.dtcSoPhieuCTh.FillWeight = 85.0!
        Me.dtcSoPhieuCTh.HeaderText = "Số phiếu"
        Me.dtcSoPhieuCTh.Name = "dtcSoPhieuCTh"
        Me.dtcSoPhieuCTh.ReadOnly = True
        Me.dtcSoPhieuCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoPhieuCTh.ToolTipText = "Số phiếu"
        Me.dtcSoPhieuCTh.Width = 85
        '
        'dtcNgayLapCTh
        '
        Me.dtcNgayLapCTh.DataPropertyName = "ngay"
        DataGridViewCellStyle47.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLapCTh.DefaultCellStyle = DataGridViewCellStyle47
        Me.dtcNgayLapCTh.FillWeight = 55.0!
        Me.dtcNgayLapCTh.HeaderText = "Ng.Lập"
        Me.dtcNgayLapCTh.Name = "dtcNgayLapCTh"
        Me.dtcNgayLapCTh.ReadOnly = True
        Me.dtcNgayLapCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayLapCTh.ToolTipText = "Ngày lập phiếu"
        Me.dtcNgayLapCTh.Width = 55
        '
        'dtcMaViewCTh
        '
        Me.dtcMaViewCTh.DataPropertyName = "maview"
        Me.dtcMaViewCTh.FillWeight = 55.0!
        Me.dtcMaViewCTh.HeaderText = "Mã"
        Me.dtcMaViewCTh.Name = "dtcMaViewCTh"
        Me.dtcMaViewCTh.ReadOnly = True
        Me.dtcMaViewCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcMaViewCTh.ToolTipText = "Mã khoản"
        Me.dtcMaViewCTh.Width = 55
        '
        'dtcKhoanCTh
        '
        Me.dtcKhoanCTh.DataPropertyName = "tenkhoan"
        Me.dtcKhoanCTh.FillWeight = 65.0!
        Me.dtcKhoanCTh.HeaderText = "Khoản"
        Me.dtcKhoanCTh.Name = "dtcKhoanCTh"
        Me.dtcKhoanCTh.ReadOnly = True
        Me.dtcKhoanCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcKhoanCTh.ToolTipText = "Khoản thanh toán"
        Me.dtcKhoanCTh.Width = 65
        '
        'dtcDonViTinhCTh
        '
        Me.dtcDonViTinhCTh.DataPropertyName = "donvitinh"
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dtcDonViTinhCTh.DefaultCellStyle = DataGridViewCellStyle48
        Me.dtcDonViTinhCTh.FillWeight = 45.0!
        Me.dtcDonViTinhCTh.HeaderText = "Đ.V.T"
        Me.dtcDonViTinhCTh.Name = "dtcDonViTinhCTh"
        Me.dtcDonViTinhCTh.ReadOnly = True
        Me.dtcDonViTinhCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDonViTinhCTh.ToolTipText = "Đơn vị tính"
        Me.dtcDonViTinhCTh.Width = 45
        '
        'dtcSoLuongCTh
        '
        Me.dtcSoLuongCTh.DataPropertyName = "soluong"
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle49.Format = "N1"
        Me.dtcSoLuongCTh.DefaultCellStyle = DataGridViewCellStyle49
        Me.dtcSoLuongCTh.FillWeight = 35.0!
        Me.dtcSoLuongCTh.HeaderText = "S.L"
        Me.dtcSoLuongCTh.Name = "dtcSoLuongCTh"
        Me.dtcSoLuongCTh.ReadOnly = True
        Me.dtcSoLuongCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoLuongCTh.ToolTipText = "Số lượng"
    End Sub

End Class
