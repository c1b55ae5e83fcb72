Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToDieuTri))
        Me.btnNVToTrinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVToTrinh.Location = New System.Drawing.Point(175, 137)
        Me.btnNVToTrinh.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnNVToTrinh.Name = "btnNVToTrinh"
        Me.btnNVToTrinh.Size = New System.Drawing.Size(165, 30)
        Me.btnNVToTrinh.TabIndex = 12
        Me.btnNVToTrinh.Text = "Tờ trình PTTT"
        Me.btnNVToTrinh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVToTrinh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVToTrinh, "Tờ trình phẫu thuật, thủ thuật")
        Me.btnNVToTrinh.UseVisualStyleBackColor = True
        '
        'btnPhieuTheoDoiCNS
        '
        Me.btnPhieuTheoDoiCNS.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuTheoDoiCNS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuTheoDoiCNS.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuTheoDoiCNS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiCNS.Location = New System.Drawing.Point(345, 38)
        Me.btnPhieuTheoDoiCNS.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnPhieuTheoDoiCNS.Name = "btnPhieuTheoDoiCNS"
        Me.btnPhieuTheoDoiCNS.Size = New System.Drawing.Size(150, 30)
        Me.btnPhieuTheoDoiCNS.TabIndex = 15
        Me.btnPhieuTheoDoiCNS.Text = "Phiếu theo dõi CNS"
        Me.btnPhieuTheoDoiCNS.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiCNS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnPhieuTheoDoiCNS, "Phiếu theo dõi chức năng sống")
        Me.btnPhieuTheoDoiCNS.UseVisualStyleBackColor = True
        '
        'btnPhieuChamSoc
        '
        Me.btnPhieuChamSoc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuChamSoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuChamSoc.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuChamSoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuChamSoc.Location = New System.Drawing.Point(345, 5)
        Me.btnPhieuChamSoc.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnPhieuChamSoc.Name = "btnPhieuChamSoc"
        Me.btnPhieuChamSoc.Size = New System.Drawing.Size(150, 30)
        Me.btnPhieuChamSoc.TabIndex = 14
        Me.btnPhieuChamSoc.Text = "Phiếu chăm sóc"
        Me.btnPhieuChamSoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuChamSoc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPhieuChamSoc.UseVisualStyleBackColor = True
        '
        'btnXepLichVLTL
        '
        Me.btnXepLichVLTL.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXepLichVLTL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXepLichVLTL.Image = Global.LrSystemCore.My.Resources.Resources.List
        Me.btnXepLichVLTL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXepLichVLTL.Location = New System.Drawing.Point(175, 71)
        Me.btnXepLichVLTL.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnXepLichVLTL.Name = "btnXepLichVLTL"
        Me.btnXepLichVLTL.Size = New System.Drawing.Size(165, 30)
        Me.btnXepLichVLTL.TabIndex = 10
        Me.btnXepLichVLTL.Text = "Xếp lịch vật lý trị liệu"
        Me.btnXepLichVLTL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXepLichVLTL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXepLichVLTL.UseVisualStyleBackColor = True
        '
        'btnPhieuDieuTri
        '
        Me.btnPhieuDieuTri.Enabled = False
        Me.btnPhieuDieuTri.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuDieuTri.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuDieuTri.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuDieuTri.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuDieuTri.Location = New System.Drawing.Point(345, 170)
        Me.btnPhieuDieuTri.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnPhieuDieuTri.Name = "btnPhieuDieuTri"
        Me.btnPhieuDieuTri.Size = New System.Drawing.Size(150, 30)
        Me.btnPhieuDieuTri.TabIndex = 13
        Me.btnPhieuDieuTri.Text = "Phiếu điều trị"
        Me.btnPhieuDieuTri.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuDieuTri.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnPhieuDieuTri.UseVisualStyleBackColor = True
        Me.btnPhieuDieuTri.Visible = False
        '
        'btnXTQuariMexBenh
        '
        Me.btnXTQuariMexBenh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTQuariMexBenh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTQuariMexBenh.Image = Global.LrSystemCore.My.Resources.Resources.KHTH
        Me.btnXTQuariMexBenh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTQuariMexBenh.Location = New System.Drawing.Point(5, 137)
        Me.btnXTQuariMexBenh.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnXTQuariMexBenh.Name = "btnXTQuariMexBenh"
        Me.btnXTQuariMexBenh.Size = New System.Drawing.Size(165, 30)
        Me.btnXTQuariMexBenh.TabIndex = 6
        Me.btnXTQuariMexBenh.Text = "Diễn biến bệnh"
        Me.btnXTQuariMexBenh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXTQuariMexBenh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXTQuariMexBenh.UseVisualStyleBackColor = True
        '
        'btnXTTiepNhanVaoKhoa
        '
        Me.btnXTTiepNhanVaoKhoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTTiepNhanVaoKhoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTTiepNhanVaoKhoa.Image = Global.LrSystemCore.My.Resources.Resources.Patients
        Me.btnXTTiepNhanVaoKhoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTTiepNhanVaoKhoa.Location = New System.Drawing.Point(5, 5)
        Me.btnXTTiepNhanVaoKhoa.MinimumSize = New System.Drawing.Size(120, 30)
        Me.btnXTTiepNhanVaoKhoa.Name = "btnXTTiepNhanVaoKhoa"
        Me.btnXTTiepNhanVaoKhoa.Size = New System.Drawing.Size(120, 30)
        Me.btnXTTiepNhanVaoKhoa.TabIndex = 0
        Me.btnXTTiepNhanVaoKhoa.Text = "Tiếp nhận VK"
        Me.btnXTTiepNhanVaoKhoa.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTTiepNhanVaoKhoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXTTiepNhanVaoKhoa.UseVisualStyleBackColor = True
        '
        'btnXTRaVien
        '
        Me.btnXTRaVien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTRaVien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTRaVien.Image = Global.LrSystemCore.My.Resources.Resources.ravien
        Me.btnXTRaVien.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTRaVien.Location = New System.Drawing.Point(5, 104)
        Me.btnXTRaVien.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnXTRaVien.Name = "btnXTRaVien"
        Me.btnXTRaVien.Size = New System.Drawing.Size(165, 30)
        Me.btnXTRaVien.TabIndex = 5
        Me.btnXTRaVien.Text = "Đăng ký ra viện"
        Me.btnXTRaVien.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXTRaVien.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXTRaVien.UseVisualStyleBackColor = True
        '
        'btnXTChuyenVien
        '
        Me.btnXTChuyenVien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTChuyenVien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTChuyenVien.Image = Global.LrSystemCore.My.Resources.Resources.DieuTri
        Me.btnXTChuyenVien.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTChuyenVien.Location = New System.Drawing.Point(5, 71)
        Me.btnXTChuyenVien.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnXTChuyenVien.Name = "btnXTChuyenVien"
        Me.btnXTChuyenVien.Size = New System.Drawing.Size(165, 30)
        Me.btnXTChuyenVien.TabIndex = 4
        Me.btnXTChuyenVien.Text = "Đăng ký chuyển viện"
        Me.btnXTChuyenVien.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXTChuyenVien.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXTChuyenVien.UseVisualStyleBackColor = True
        '
        'btnXTChuyenKhoa
        '
        Me.btnXTChuyenKhoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTChuyenKhoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTChuyenKhoa.Image = Global.LrSystemCore.My.Resources.Resources.thongtinkhambenh
        Me.btnXTChuyenKhoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTChuyenKhoa.Location = New System.Drawing.Point(5, 38)
        Me.btnXTChuyenKhoa.MinimumSize = New System.Drawing.Size(120, 30)
        Me.btnXTChuyenKhoa.Name = "btnXTChuyenKhoa"
        Me.btnXTChuyenKhoa.Size = New System.Drawing.Size(120, 30)
        Me.btnXTChuyenKhoa.TabIndex = 2
        Me.btnXTChuyenKhoa.Text = "Chuyển khoa"
        Me.btnXTChuyenKhoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXTChuyenKhoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXTChuyenKhoa.UseVisualStyleBackColor = True
        '
        'btnXTNhoKham
        '
        Me.btnXTNhoKham.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTNhoKham.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTNhoKham.Image = Global.LrSystemCore.My.Resources.Resources.NhoKham
        Me.btnXTNhoKham.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTNhoKham.Location = New System.Drawing.Point(5, 170)
        Me.btnXTNhoKham.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnXTNhoKham.Name = "btnXTNhoKham"
        Me.btnXTNhoKham.Size = New System.Drawing.Size(165, 30)
        Me.btnXTNhoKham.TabIndex = 7
        Me.btnXTNhoKham.Text = "Nhờ khám"
        Me.btnXTNhoKham.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXTNhoKham.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXTNhoKham.UseVisualStyleBackColor = True
        '
        'btnPhieuThuPhanUngThuoc
        '
        Me.btnPhieuThuPhanUngThuoc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuThuPhanUngThuoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuThuPhanUngThuoc.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuThuPhanUngThuoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuThuPhanUngThuoc.Location = New System.Drawing.Point(175, 170)
        Me.btnPhieuThuPhanUngThuoc.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnPhieuThuPhanUngThuoc.Name = "btnPhieuThuPhanUngThuoc"
        Me.btnPhieuThuPhanUngThuoc.Size = New System.Drawing.Size(165, 30)
        Me.btnPhieuThuPhanUngThuoc.TabIndex = 19
        Me.btnPhieuThuPhanUngThuoc.Text = "Phiếu thử PƯ thuốc"
        Me.btnPhieuThuPhanUngThuoc.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuThuPhanUngThuoc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnPhieuThuPhanUngThuoc, "Phiếu thử phản ứng thuốc")
        Me.btnPhieuThuPhanUngThuoc.UseVisualStyleBackColor = True
        '
        'cboQuariMex
        '
        Me.cboQuariMex.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuariMex.FormattingEnabled = True
        Me.cboQuariMex.Location = New System.Drawing.Point(1069, 30)
        Me.cboQuariMex.LrDinhDangTieuDe = "sophieu|T=Số phiếu|W=105;ngay|T=Ngày lập phiếu|W=FILL|F=dd/MM/yyyy HH:mm|A=32;"
        Me.cboQuariMex.LrHienTimKiem = False
        Me.cboQuariMex.LrKichThuocLuoi = New System.Drawing.Size(215, 331)
        Me.cboQuariMex.LrSoDongHienThi = 15
        Me.cboQuariMex.LrSuDungF4 = False
        Me.cboQuariMex.Name = "cboQuariMex"
        Me.cboQuariMex.SelectedItem = Nothing
        Me.cboQuariMex.Size = New System.Drawing.Size(105, 24)
        Me.cboQuariMex.TabIndex = 16
        Me.oToolTip.SetToolTip(Me.cboQuariMex, "Diễn biến gắn với y lệnh này")
        Me.cboQuariMex.Visible = False
        '
        'chkIsCon
        '
        Me.chkIsCon.AutoSize = True
        Me.chkIsCon.CheckedNumber = CType(0, Byte)
        Me.chkIsCon.Location = New System.Drawing.Point(717, 36)
        Me.chkIsCon.Name = "chkIsCon"
        Me.chkIsCon.ReadOnly = True
        Me.chkIsCon.Size = New System.Drawing.Size(15, 14)
        Me.chkIsCon.TabIndex = 0
        Me.chkIsCon.TabStop = False
        Me.oToolTip.SetToolTip(Me.chkIsCon, "Y lệnh của con?")
        Me.chkIsCon.UseVisualStyleBackColor = True
        '
        'lblSoThang
        '
        Me.lblSoThang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoThang.Location = New System.Drawing.Point(1177, 34)
        Me.lblSoThang.LrHienDauNhac = False
        Me.lblSoThang.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSoThang.Name = "lblSoThang"
        Me.lblSoThang.Size = New System.Drawing.Size(63, 16)
        Me.lblSoThang.TabIndex = 17
        Me.lblSoThang.Text = "Số thang:"
        Me.oToolTip.SetToolTip(Me.lblSoThang, "Số thang đông y")
        '
        'lblSauDieuTriSoNgay
        '
        Me.lblSauDieuTriSoNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSauDieuTriSoNgay.Location = New System.Drawing.Point(1171, 8)
        Me.lblSauDieuTriSoNgay.LrHienDauNhac = False
        Me.lblSauDieuTriSoNgay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSauDieuTriSoNgay.Name = "lblSauDieuTriSoNgay"
        Me.lblSauDieuTriSoNgay.Size = New System.Drawing.Size(29, 16)
        Me.lblSauDieuTriSoNgay.TabIndex = 14
        Me.lblSauDieuTriSoNgay.Text = "SN:"
        Me.oToolTip.SetToolTip(Me.lblSauDieuTriSoNgay, "Số ngày dùng đơn")
        Me.lblSauDieuTriSoNgay.Visible = False
        '
        'lblMaDD
        '
        Me.lblMaDD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaDD.Location = New System.Drawing.Point(0, 3)
        Me.lblMaDD.LrHienDauNhac = False
        Me.lblMaDD.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaDD.Name = "lblMaDD"
        Me.lblMaDD.Size = New System.Drawing.Size(29, 16)
        Me.lblMaDD.TabIndex = 0
        Me.lblMaDD.Text = "ĐD:"
        Me.oToolTip.SetToolTip(Me.lblMaDD, "Điều dưỡng thực hiện, ctrl+click để thiết lập")
        '
        'chkKhongInQuariMex
        '
        Me.chkKhongInQuariMex.AutoSize = True
        Me.chkKhongInQuariMex.CheckedNumber = CType(0, Byte)
        Me.chkKhongInQuariMex.Location = New System.Drawing.Point(1069, 32)
        Me.chkKhongInQuariMex.Name = "chkKhongInQuariMex"
        Me.chkKhongInQuariMex.ReadOnly = True
        Me.chkKhongInQuariMex.Size = New System.Drawing.Size(99, 20)
        Me.chkKhongInQuariMex.TabIndex = 16
        Me.chkKhongInQuariMex.Text = "Không in DB"
        Me.oToolTip.SetToolTip(Me.chkKhongInQuariMex, "Không in diễn biến")
        Me.chkKhongInQuariMex.UseVisualStyleBackColor = True
        '
        'btnInTDT
        '
        Me.btnInTDT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInTDT.ExPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnInTDT.ExPanel.Controls.Add(Me.ucTDT)
        Me.btnInTDT.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInTDT.ExPanel.Location = New System.Drawing.Point(852, 70)
        Me.btnInTDT.ExPanel.Name = "ExPanel"
        Me.btnInTDT.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInTDT.ExPanel.Size = New System.Drawing.Size(410, 558)
        Me.btnInTDT.ExPanel.TabIndex = 4
        Me.btnInTDT.ExPanelSize = New System.Drawing.Size(410, 558)
        Me.btnInTDT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInTDT.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnInTDT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInTDT.Location = New System.Drawing.Point(852, 5)
        Me.btnInTDT.Name = "btnInTDT"
        Me.btnInTDT.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInTDT.PopupAutoClose = False
        Me.btnInTDT.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInTDT.Size = New System.Drawing.Size(85, 30)
        Me.btnInTDT.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnInTDT.TabIndex = 7
        Me.btnInTDT.Tag = "0"
        Me.btnInTDT.Text = "Tờ ĐT"
        Me.btnInTDT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnInTDT, "In tờ điều trị")
        '
        'ucTDT
        '
        Me.ucTDT.AutoScroll = True
        Me.ucTDT.BackColor = System.Drawing.Color.White
        Me.ucTDT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucTDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucTDT.Location = New System.Drawing.Point(1, 1)
        Me.ucTDT.Margin = New System.Windows.Forms.Padding(4)
        Me.ucTDT.Name = "ucTDT"
        Me.ucTDT.Size = New System.Drawing.Size(408, 556)
        Me.ucTDT.TabIndex = 0
        '
        'chkSaoChepAnhLuocDo
        '
        Me.chkSaoChepAnhLuocDo.AutoSize = True
        Me.chkSaoChepAnhLuocDo.CheckedNumber = CType(0, Byte)
        Me.chkSaoChepAnhLuocDo.Location = New System.Drawing.Point(175, 289)
        Me.chkSaoChepAnhLuocDo.Name = "chkSaoChepAnhLuocDo"
        Me.chkSaoChepAnhLuocDo.Size = New System.Drawing.Size(15, 14)
        Me.chkSaoChepAnhLuocDo.TabIndex = 13
        Me.oToolTip.SetToolTip(Me.chkSaoChepAnhLuocDo, "Sao chép ảnh lược đồ?")
        Me.chkSaoChepAnhLuocDo.UseVisualStyleBackColor = True
        '
        'chkSCCN
        '
        Me.chkSCCN.AutoSize = True
        Me.chkSCCN.Checked = True
        Me.chkSCCN.CheckedNumber = CType(1, Byte)
        Me.chkSCCN.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSCCN.Location = New System.Drawing.Point(193, 53)
        Me.chkSCCN.Name = "chkSCCN"
        Me.chkSCCN.Size = New System.Drawing.Size(15, 14)
        Me.chkSCCN.TabIndex = 0
        Me.chkSCCN.TabStop = False
        Me.oToolTip.SetToolTip(Me.chkSCCN, "Tích chọn chủ nhật")
        Me.chkSCCN.UseVisualStyleBackColor = True
        '
        'chkSCT7
        '
        Me.chkSCT7.AutoSize = True
        Me.chkSCT7.Checked = True
        Me.chkSCT7.CheckedNumber = CType(1, Byte)
        Me.chkSCT7.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSCT7.Location = New System.Drawing.Point(80, 53)
        Me.chkSCT7.Name = "chkSCT7"
        Me.chkSCT7.Size = New System.Drawing.Size(15, 14)
        Me.chkSCT7.TabIndex = 0
        Me.chkSCT7.TabStop = False
        Me.oToolTip.SetToolTip(Me.chkSCT7, "Tích chọn thứ 7")
        Me.chkSCT7.UseVisualStyleBackColor = True
        '
        'btnSCThuThuat
        '
        Me.btnSCThuThuat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSCThuThuat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSCThuThuat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSCThuThuat.Image = Global.LrSystemCore.My.Resources.Resources.PhauThuat
        Me.btnSCThuThuat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSCThuThuat.Location = New System.Drawing.Point(144, 323)
        Me.btnSCThuThuat.Name = "btnSCThuThuat"
        Me.btnSCThuThuat.Size = New System.Drawing.Size(30, 30)
        Me.btnSCThuThuat.TabIndex = 0
        Me.btnSCThuThuat.TabStop = False
        Me.oToolTip.SetToolTip(Me.btnSCThuThuat, "Sao chép thủ thuật")
        Me.btnSCThuThuat.UseVisualStyleBackColor = True
        '
        'btnSCThuPhong
        '
        Me.btnSCThuPhong.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSCThuPhong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSCThuPhong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSCThuPhong.Image = Global.LrSystemCore.My.Resources.Resources.r7
        Me.btnSCThuPhong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSCThuPhong.Location = New System.Drawing.Point(176, 323)
        Me.btnSCThuPhong.Name = "btnSCThuPhong"
        Me.btnSCThuPhong.Size = New System.Drawing.Size(30, 30)
        Me.btnSCThuPhong.TabIndex = 0
        Me.btnSCThuPhong.TabStop = False
        Me.btnSCThuPhong.Tag = "1"
        Me.btnSCThuPhong.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnSCThuPhong, "Đóng/Mở khung chọn danh sách")
        Me.btnSCThuPhong.UseVisualStyleBackColor = True
        '
        'chkSCToTrinh
        '
        Me.chkSCToTrinh.AutoSize = True
        Me.chkSCToTrinh.CheckedNumber = CType(0, Byte)
        Me.chkSCToTrinh.Location = New System.Drawing.Point(7, 286)
        Me.chkSCToTrinh.Name = "chkSCToTrinh"
        Me.chkSCToTrinh.Size = New System.Drawing.Size(171, 20)
        Me.chkSCToTrinh.TabIndex = 9
        Me.chkSCToTrinh.Text = "Sao chép tờ trình PTTT?"
        Me.oToolTip.SetToolTip(Me.chkSCToTrinh, "Sao chép cả thông tin phẫu thuật, thủ thuật?")
        Me.chkSCToTrinh.UseVisualStyleBackColor = True
        Me.chkSCToTrinh.Visible = False
        '
        'lblSCSoNgay
        '
        Me.lblSCSoNgay.AutoSize = True
        Me.lblSCSoNgay.Location = New System.Drawing.Point(19, 6)
        Me.lblSCSoNgay.Name = "lblSCSoNgay"
        Me.lblSCSoNgay.Size = New System.Drawing.Size(79, 16)
        Me.lblSCSoNgay.TabIndex = 0
        Me.lblSCSoNgay.Text = "Trong ngày:"
        Me.oToolTip.SetToolTip(Me.lblSCSoNgay, "Số ngày sao chép y lệnh")
        '
        'cboQuariMexSC
        '
        Me.cboQuariMexSC.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboQuariMexSC.Enabled = False
        Me.cboQuariMexSC.FormattingEnabled = True
        Me.cboQuariMexSC.Location = New System.Drawing.Point(6, 94)
        Me.cboQuariMexSC.LrDinhDangTieuDe = "sophieu|T=Số phiếu|W=85;ngay|T=Ngày lập phiếu|W=FILL|F=dd/MM/yyyy HH:mm|A=32;"
        Me.cboQuariMexSC.LrHienTimKiem = False
        Me.cboQuariMexSC.LrKichThuocLuoi = New System.Drawing.Size(199, 221)
        Me.cboQuariMexSC.LrSoDongHienThi = 10
        Me.cboQuariMexSC.LrSuDungF4 = False
        Me.cboQuariMexSC.Name = "cboQuariMexSC"
        Me.cboQuariMexSC.SelectedItem = Nothing
        Me.cboQuariMexSC.Size = New System.Drawing.Size(199, 24)
        Me.cboQuariMexSC.TabIndex = 18
        Me.oToolTip.SetToolTip(Me.cboQuariMexSC, "Diễn biến gắn với y lệnh này")
        '
        'btnNVXuatGoiDieuChinh
        '
        Me.btnNVXuatGoiDieuChinh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVXuatGoiDieuChinh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVXuatGoiDieuChinh.Image = Global.LrSystemCore.My.Resources.Resources.TamUng
        Me.btnNVXuatGoiDieuChinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVXuatGoiDieuChinh.Location = New System.Drawing.Point(450, 71)
        Me.btnNVXuatGoiDieuChinh.MinimumSize = New System.Drawing.Size(159, 30)
        Me.btnNVXuatGoiDieuChinh.Name = "btnNVXuatGoiDieuChinh"
        Me.btnNVXuatGoiDieuChinh.Size = New System.Drawing.Size(159, 30)
        Me.btnNVXuatGoiDieuChinh.TabIndex = 18
        Me.btnNVXuatGoiDieuChinh.Text = "Xuất gói điều chỉnh"
        Me.btnNVXuatGoiDieuChinh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVXuatGoiDieuChinh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVXuatGoiDieuChinh, "Xuất gói điều chỉnh thu chọn gói theo giá gói")
        Me.btnNVXuatGoiDieuChinh.UseVisualStyleBackColor = True
        '
        'ptbChonQuariMex
        '
        Me.ptbChonQuariMex.BackColor = System.Drawing.Color.White
        Me.ptbChonQuariMex.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.List
        Me.ptbChonQuariMex.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChonQuariMex.Location = New System.Drawing.Point(355, 56)
        Me.ptbChonQuariMex.Name = "ptbChonQuariMex"
        Me.ptbChonQuariMex.Size = New System.Drawing.Size(20, 20)
        Me.ptbChonQuariMex.TabIndex = 44
        Me.ptbChonQuariMex.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChonQuariMex, "Chọn diễn biến")
        '
        'btnPhieuLinh
        '
        Me.btnPhieuLinh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuLinh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuLinh.Image = Global.LrSystemCore.My.Resources.Resources.Duyet
        Me.btnPhieuLinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuLinh.Location = New System.Drawing.Point(450, 137)
        Me.btnPhieuLinh.MinimumSize = New System.Drawing.Size(159, 30)
        Me.btnPhieuLinh.Name = "btnPhieuLinh"
        Me.btnPhieuLinh.Size = New System.Drawing.Size(159, 30)
        Me.btnPhieuLinh.TabIndex = 19
        Me.btnPhieuLinh.Text = "Tạo phiếu lĩnh"
        Me.btnPhieuLinh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPhieuLinh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnPhieuLinh, "Tạo phiếu lĩnh gửi dược duyệt")
        Me.btnPhieuLinh.UseVisualStyleBackColor = True
        '
        'txtsongay
        '
        Me.txtsongay.BackColor = System.Drawing.SystemColors.Window
        Me.txtsongay.Location = New System.Drawing.Point(449, 2)
        Me.txtsongay.LrDinhDangNhap = "##"
        Me.txtsongay.LrGiaTri = 1
        Me.txtsongay.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtsongay.LrNhapSoAm = False
        Me.txtsongay.LrPhanCachNhom = " "
        Me.txtsongay.Name = "txtsongay"
        Me.txtsongay.Size = New System.Drawing.Size(28, 22)
        Me.txtsongay.TabIndex = 5
        Me.txtsongay.Text = "1"
        Me.txtsongay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.oToolTip.SetToolTip(Me.txtsongay, "Số ngày dùng đơn")
        '
        'lblMaNV
        '
        Me.lblMaNV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaNV.Location = New System.Drawing.Point(461, 8)
        Me.lblMaNV.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaNV.Name = "lblMaNV"
        Me.lblMaNV.Size = New System.Drawing.Size(58, 16)
        Me.lblMaNV.TabIndex = 5
        Me.lblMaNV.Text = "BS ĐT:"
        Me.oToolTip.SetToolTip(Me.lblMaNV, "Bác sỹ điều trị:")
        '
        'cboidcon
        '
        Me.cboidcon.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboidcon.FormattingEnabled = True
        Me.cboidcon.Location = New System.Drawing.Point(732, 30)
        Me.cboidcon.LrDinhDangTieuDe = "ma|T=Mã|W=50;ten|T=Tên|W=FILL;"
        Me.cboidcon.Name = "cboidcon"
        Me.cboidcon.SelectedItem = Nothing
        Me.cboidcon.Size = New System.Drawing.Size(89, 24)
        Me.cboidcon.TabIndex = 34
        Me.oToolTip.SetToolTip(Me.cboidcon, "Xác định đang kê y lệnh cho con thứ mấy trong cùng lần sinh")
        '
        'lblNgayTHYL
        '
        Me.lblNgayTHYL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayTHYL.Location = New System.Drawing.Point(872, 8)
        Me.lblNgayTHYL.LrHienDauNhac = False
        Me.lblNgayTHYL.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgayTHYL.Name = "lblNgayTHYL"
        Me.lblNgayTHYL.Size = New System.Drawing.Size(83, 16)
        Me.lblNgayTHYL.TabIndex = 6
        Me.lblNgayTHYL.Text = "Ngày CĐTH:"
        Me.oToolTip.SetToolTip(Me.lblNgayTHYL, "Ngày chỉ định thực hiện")
        '
        'lblNgay
        '
        Me.lblNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgay.Location = New System.Drawing.Point(246, 8)
        Me.lblNgay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgay.Name = "lblNgay"
        Me.lblNgay.Size = New System.Drawing.Size(71, 16)
        Me.lblNgay.TabIndex = 3
        Me.lblNgay.Text = "Ngày YL:"
        Me.oToolTip.SetToolTip(Me.lblNgay, "Ngày y lệnh")
        '
        'chktheongayyl
        '
        Me.chktheongayyl.AutoSize = True
        Me.chktheongayyl.CheckedNumber = CType(0, Byte)
        Me.chktheongayyl.Location = New System.Drawing.Point(187, 271)
        Me.chktheongayyl.Name = "chktheongayyl"
        Me.chktheongayyl.Size = New System.Drawing.Size(15, 14)
        Me.chktheongayyl.TabIndex = 20
        Me.oToolTip.SetToolTip(Me.chktheongayyl, "Dữ nguyên ngày y lệnh theo phiếu đứng sao chép?")
        Me.chktheongayyl.UseVisualStyleBackColor = True
        '
        'btnPhieuKhamChuyenKhoa
        '
        Me.btnPhieuKhamChuyenKhoa.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnPhieuKhamChuyenKhoa.ExPanel.Controls.Add(Me.panButton)
        Me.btnPhieuKhamChuyenKhoa.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPhieuKhamChuyenKhoa.ExPanel.Location = New System.Drawing.Point(699, 456)
        Me.btnPhieuKhamChuyenKhoa.ExPanel.Name = "ExPanel"
        Me.btnPhieuKhamChuyenKhoa.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnPhieuKhamChuyenKhoa.ExPanel.Size = New System.Drawing.Size(200, 188)
        Me.btnPhieuKhamChuyenKhoa.ExPanel.TabIndex = 0
        Me.btnPhieuKhamChuyenKhoa.ExPanelSize = New System.Drawing.Size(200, 188)
        Me.btnPhieuKhamChuyenKhoa.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuKhamChuyenKhoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuKhamChuyenKhoa.Location = New System.Drawing.Point(614, 38)
        Me.btnPhieuKhamChuyenKhoa.MinimumSize = New System.Drawing.Size(167, 30)
        Me.btnPhieuKhamChuyenKhoa.Name = "btnPhieuKhamChuyenKhoa"
        Me.btnPhieuKhamChuyenKhoa.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPhieuKhamChuyenKhoa.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPhieuKhamChuyenKhoa.Size = New System.Drawing.Size(167, 30)
        Me.btnPhieuKhamChuyenKhoa.SplitImage = CType(resources.GetObject("btnPhieuKhamChuyenKhoa.SplitImage"), System.Drawing.Image)
        Me.btnPhieuKhamChuyenKhoa.TabIndex = 28
        Me.btnPhieuKhamChuyenKhoa.Text = "Phiếu khám CK"
        Me.btnPhieuKhamChuyenKhoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnPhieuKhamChuyenKhoa, "Phiếu khám chuyên khoa")
        '
        'panButton
        '
        Me.panButton.AutoScroll = True
        Me.panButton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panButton.Location = New System.Drawing.Point(1, 1)
        Me.panButton.Name = "panButton"
        Me.panButton.Padding = New System.Windows.Forms.Padding(2)
        Me.panButton.Size = New System.Drawing.Size(198, 186)
        Me.panButton.TabIndex = 16
        '
        'ptbHuyChuyenMo
        '
        Me.ptbHuyChuyenMo.BackColor = System.Drawing.Color.White
        Me.ptbHuyChuyenMo.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.DeleteBlock
        Me.ptbHuyChuyenMo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbHuyChuyenMo.Location = New System.Drawing.Point(655, 56)
        Me.ptbHuyChuyenMo.Name = "ptbHuyChuyenMo"
        Me.ptbHuyChuyenMo.Size = New System.Drawing.Size(20, 20)
        Me.ptbHuyChuyenMo.TabIndex = 45
        Me.ptbHuyChuyenMo.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbHuyChuyenMo, "Click: Huỷ chuyển dịch vụ lên phòng thực hiện cho tất cả các dịch vụ pttt có trong" & _
        " phiếu")
        Me.ptbHuyChuyenMo.Visible = False
        '
        'btnNVInDonThuoc
        '
        Me.btnNVInDonThuoc.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNVInDonThuoc.CheckInLuon.AutoSize = True
        Me.btnNVInDonThuoc.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnNVInDonThuoc.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnNVInDonThuoc.CheckInLuon.Name = "ChkInLuon"
        Me.btnNVInDonThuoc.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnNVInDonThuoc.CheckInLuon.TabIndex = 0
        Me.btnNVInDonThuoc.CheckInLuon.Text = "In &luôn"
        Me.btnNVInDonThuoc.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnNVInDonThuoc.CheckMacDinh
        '
        Me.btnNVInDonThuoc.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNVInDonThuoc.CheckMacDinh.AutoSize = True
        Me.btnNVInDonThuoc.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnNVInDonThuoc.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnNVInDonThuoc.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnNVInDonThuoc.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnNVInDonThuoc.CheckMacDinh.TabIndex = 0
        Me.btnNVInDonThuoc.CheckMacDinh.Text = "&Mặc định"
        Me.btnNVInDonThuoc.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnNVInDonThuoc.chkInLuon = Me.btnNVInDonThuoc.CheckInLuon
        '
        'btnNVInDonThuoc.ExPanel
        '
        Me.btnNVInDonThuoc.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnNVInDonThuoc.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNVInDonThuoc.ExPanel.Location = New System.Drawing.Point(320, 341)
        Me.btnNVInDonThuoc.ExPanel.Name = "ExPanel"
        Me.btnNVInDonThuoc.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnNVInDonThuoc.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnNVInDonThuoc.ExPanel.TabIndex = 0
        Me.btnNVInDonThuoc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnNVInDonThuoc.FlowPanelCheck
        '
        Me.btnNVInDonThuoc.FlowPanelCheck.AutoSize = True
        Me.btnNVInDonThuoc.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNVInDonThuoc.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnNVInDonThuoc.FlowPanelCheck.Location = New System.Drawing.Point(150, 0)
        Me.btnNVInDonThuoc.FlowPanelCheck.Name = "FpnCheck"
        Me.btnNVInDonThuoc.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
        Me.btnNVInDonThuoc.FlowPanelCheck.TabIndex = 0
        Me.btnNVInDonThuoc.FlowPanelCheck.WrapContents = False
        '
        'btnNVInDonThuoc.FlowPanelSettings
        '
        Me.btnNVInDonThuoc.FlowPanelSettings.AutoSize = True
        Me.btnNVInDonThuoc.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNVInDonThuoc.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnNVInDonThuoc.FlowPanelSettings.Name = "FpnSettings"
        Me.btnNVInDonThuoc.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnNVInDonThuoc.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnNVInDonThuoc.FlowPanelSettings.TabIndex = 0
        Me.btnNVInDonThuoc.FlowPanelSettings.WrapContents = False
        Me.btnNVInDonThuoc.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnNVInDonThuoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVInDonThuoc.KeyMauIn = "InDonNoiTru"
        Me.btnNVInDonThuoc.KeyMIni = ""
        Me.btnNVInDonThuoc.LenhNapKySo = "Select daky From thanhtoan Where mathanhtoan={mathanhtoan}"
        '
        'btnNVInDonThuoc.LinkLeGiay
        '
        Me.btnNVInDonThuoc.LinkLeGiay.AutoSize = True
        Me.btnNVInDonThuoc.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnNVInDonThuoc.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnNVInDonThuoc.LinkLeGiay.Name = "LblLeGiay"
        Me.btnNVInDonThuoc.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnNVInDonThuoc.LinkLeGiay.TabIndex = 0
        Me.btnNVInDonThuoc.LinkLeGiay.TabStop = True
        Me.btnNVInDonThuoc.LinkLeGiay.Text = "LG"
        '
        'btnNVInDonThuoc.LinkLichSu
        '
        Me.btnNVInDonThuoc.LinkLichSu.AutoSize = True
        Me.btnNVInDonThuoc.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnNVInDonThuoc.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnNVInDonThuoc.LinkLichSu.Name = "LblLichSu"
        Me.btnNVInDonThuoc.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnNVInDonThuoc.LinkLichSu.TabIndex = 0
        Me.btnNVInDonThuoc.LinkLichSu.TabStop = True
        Me.btnNVInDonThuoc.LinkLichSu.Text = "LS"
        '
        'btnNVInDonThuoc.LinkThietLap
        '
        Me.btnNVInDonThuoc.LinkThietLap.AutoSize = True
        Me.btnNVInDonThuoc.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnNVInDonThuoc.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnNVInDonThuoc.LinkThietLap.Name = "LblThietLap"
        Me.btnNVInDonThuoc.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnNVInDonThuoc.LinkThietLap.TabIndex = 0
        Me.btnNVInDonThuoc.LinkThietLap.TabStop = True
        Me.btnNVInDonThuoc.LinkThietLap.Text = "TL"
        Me.btnNVInDonThuoc.Location = New System.Drawing.Point(440, 3)
        Me.btnNVInDonThuoc.Name = "btnNVInDonThuoc"
        '
        'btnNVInDonThuoc.PanelFooter
        '
        Me.btnNVInDonThuoc.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnNVInDonThuoc.PanelFooter.Name = "PnlFooter"
        Me.btnNVInDonThuoc.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnNVInDonThuoc.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnNVInDonThuoc.PanelFooter.TabIndex = 0
        '
        'btnNVInDonThuoc.PanelHeader
        '
        Me.btnNVInDonThuoc.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnNVInDonThuoc.PanelHeader.Name = "PnlHeader"
        Me.btnNVInDonThuoc.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnNVInDonThuoc.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnNVInDonThuoc.PanelHeader.TabIndex = 0
        '
        'btnNVInDonThuoc.PanelLeft
        '
        Me.btnNVInDonThuoc.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnNVInDonThuoc.PanelLeft.Name = "PnlLeft"
        Me.btnNVInDonThuoc.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnNVInDonThuoc.PanelLeft.TabIndex = 0
        '
        'btnNVInDonThuoc.PanelOptions
        '
        Me.btnNVInDonThuoc.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNVInDonThuoc.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnNVInDonThuoc.PanelOptions.Name = "PnlOptions"
        Me.btnNVInDonThuoc.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnNVInDonThuoc.PanelOptions.TabIndex = 0
        '
        'btnNVInDonThuoc.PanelRight
        '
        Me.btnNVInDonThuoc.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnNVInDonThuoc.PanelRight.Name = "PnlRight"
        Me.btnNVInDonThuoc.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnNVInDonThuoc.PanelRight.TabIndex = 1
        Me.btnNVInDonThuoc.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNVInDonThuoc.PopupAutoHide = LrSystemCore.PopupAutoHides.Auto
        Me.btnNVInDonThuoc.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNVInDonThuoc.ShowPopupDirection = LrSystemCore.ShowPopupDirections.None
        Me.btnNVInDonThuoc.Size = New System.Drawing.Size(110, 30)
        Me.btnNVInDonThuoc.SplitImage = CType(resources.GetObject("btnNVInDonThuoc.SplitImage"), System.Drawing.Image)
        Me.btnNVInDonThuoc.TabIndex = 0
        Me.btnNVInDonThuoc.Text = "In đơn (F9)"
        Me.btnNVInDonThuoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVInDonThuoc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVInDonThuoc, "In chỉ định cận lâm sàng")
        Me.btnNVInDonThuoc.UseVisualStyleBackColor = True
        '
        'btnInTongHop
        '
        Me.btnInTongHop.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInTongHop.CheckInLuon.AutoSize = True
        Me.btnInTongHop.CheckInLuon.Location = New System.Drawing.Point(173, 5)
        Me.btnInTongHop.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.btnInTongHop.CheckInLuon.Name = "ChkInLuon"
        Me.btnInTongHop.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInTongHop.CheckInLuon.TabIndex = 0
        Me.btnInTongHop.CheckInLuon.Text = "In &luôn"
        Me.btnInTongHop.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInTongHop.CheckMacDinh
        '
        Me.btnInTongHop.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInTongHop.CheckMacDinh.AutoSize = True
        Me.btnInTongHop.CheckMacDinh.Location = New System.Drawing.Point(240, 5)
        Me.btnInTongHop.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.btnInTongHop.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInTongHop.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInTongHop.CheckMacDinh.TabIndex = 0
        Me.btnInTongHop.CheckMacDinh.Text = "&Mặc định"
        Me.btnInTongHop.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInTongHop.chkInLuon = Me.btnInTongHop.CheckInLuon
        Me.btnInTongHop.ChoPhepInMauCung = True
        '
        'btnInTongHop.ExPanel
        '
        Me.btnInTongHop.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInTongHop.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInTongHop.ExPanel.Location = New System.Drawing.Point(723, 139)
        Me.btnInTongHop.ExPanel.Name = "ExPanel"
        Me.btnInTongHop.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInTongHop.ExPanel.Size = New System.Drawing.Size(382, 497)
        Me.btnInTongHop.ExPanel.TabIndex = 4
        Me.btnInTongHop.ExPanelSize = New System.Drawing.Size(382, 497)
        Me.btnInTongHop.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInTongHop.FlowPanelCheck
        '
        Me.btnInTongHop.FlowPanelCheck.AutoSize = True
        Me.btnInTongHop.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInTongHop.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInTongHop.FlowPanelCheck.Location = New System.Drawing.Point(60, 0)
        Me.btnInTongHop.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInTongHop.FlowPanelCheck.Size = New System.Drawing.Size(320, 28)
        Me.btnInTongHop.FlowPanelCheck.TabIndex = 0
        Me.btnInTongHop.FlowPanelCheck.WrapContents = False
        '
        'btnInTongHop.FlowPanelSettings
        '
        Me.btnInTongHop.FlowPanelSettings.AutoSize = True
        Me.btnInTongHop.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInTongHop.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInTongHop.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInTongHop.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInTongHop.FlowPanelSettings.Size = New System.Drawing.Size(54, 28)
        Me.btnInTongHop.FlowPanelSettings.TabIndex = 0
        Me.btnInTongHop.FlowPanelSettings.WrapContents = False
        Me.btnInTongHop.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnInTongHop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInTongHop.KeyMauIn = "InTongHopPhieuLinh"
        Me.btnInTongHop.KeyMIni = ""
        Me.btnInTongHop.LenhNapKySo = "Select daky From phieulinh Where maphieulinh In({maphieulinh})"
        '
        'btnInTongHop.LinkLeGiay
        '
        Me.btnInTongHop.LinkLeGiay.AutoSize = True
        Me.btnInTongHop.LinkLeGiay.Location = New System.Drawing.Point(3, 7)
        Me.btnInTongHop.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.btnInTongHop.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInTongHop.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInTongHop.LinkLeGiay.TabIndex = 0
        Me.btnInTongHop.LinkLeGiay.TabStop = True
        Me.btnInTongHop.LinkLeGiay.Text = "LG"
        '
        'btnInTongHop.LinkLichSu
        '
        Me.btnInTongHop.LinkLichSu.AutoSize = True
        Me.btnInTongHop.LinkLichSu.Location = New System.Drawing.Point(50, 8)
        Me.btnInTongHop.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.btnInTongHop.LinkLichSu.Name = "LblLichSu"
        Me.btnInTongHop.LinkLichSu.Size = New System.Drawing.Size(20, 13)
        Me.btnInTongHop.LinkLichSu.TabIndex = 0
        Me.btnInTongHop.LinkLichSu.TabStop = True
        Me.btnInTongHop.LinkLichSu.Text = "LS"
        '
        'btnInTongHop.LinkThietLap
        '
        Me.btnInTongHop.LinkThietLap.AutoSize = True
        Me.btnInTongHop.LinkThietLap.Location = New System.Drawing.Point(30, 7)
        Me.btnInTongHop.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.btnInTongHop.LinkThietLap.Name = "LblThietLap"
        Me.btnInTongHop.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInTongHop.LinkThietLap.TabIndex = 0
        Me.btnInTongHop.LinkThietLap.TabStop = True
        Me.btnInTongHop.LinkThietLap.Text = "TL"
        Me.btnInTongHop.Location = New System.Drawing.Point(160, 170)
        Me.btnInTongHop.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnInTongHop.Name = "btnInTongHop"
        '
        'btnInTongHop.PanelFooter
        '
        Me.btnInTongHop.PanelFooter.Controls.Add(Me.ucSTH)
        Me.btnInTongHop.PanelFooter.Location = New System.Drawing.Point(1, 305)
        Me.btnInTongHop.PanelFooter.Name = "PnlFooter"
        Me.btnInTongHop.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInTongHop.PanelFooter.Size = New System.Drawing.Size(380, 191)
        Me.btnInTongHop.PanelFooter.TabIndex = 0
        '
        'btnInTongHop.PanelHeader
        '
        Me.btnInTongHop.PanelHeader.Controls.Add(Me.dgvInTH)
        Me.btnInTongHop.PanelHeader.Location = New System.Drawing.Point(1, 1)
        Me.btnInTongHop.PanelHeader.Name = "PnlHeader"
        Me.btnInTongHop.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInTongHop.PanelHeader.Size = New System.Drawing.Size(380, 184)
        Me.btnInTongHop.PanelHeader.TabIndex = 0
        Me.btnInTongHop.PanelHeaderVisible = True
        '
        'btnInTongHop.PanelLeft
        '
        Me.btnInTongHop.PanelLeft.Location = New System.Drawing.Point(1, 288)
        Me.btnInTongHop.PanelLeft.Name = "PnlLeft"
        Me.btnInTongHop.PanelLeft.Size = New System.Drawing.Size(295, 176)
        Me.btnInTongHop.PanelLeft.TabIndex = 0
        '
        'btnInTongHop.PanelOptions
        '
        Me.btnInTongHop.PanelOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnInTongHop.PanelOptions.Location = New System.Drawing.Point(0, 162)
        Me.btnInTongHop.PanelOptions.Name = "PnlOptions"
        Me.btnInTongHop.PanelOptions.Size = New System.Drawing.Size(380, 28)
        Me.btnInTongHop.PanelOptions.TabIndex = 0
        '
        'btnInTongHop.PanelRight
        '
        Me.btnInTongHop.PanelRight.Location = New System.Drawing.Point(392, 150)
        Me.btnInTongHop.PanelRight.Name = "PnlRight"
        Me.btnInTongHop.PanelRight.Size = New System.Drawing.Size(295, 190)
        Me.btnInTongHop.PanelRight.TabIndex = 1
        Me.btnInTongHop.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInTongHop.PopupAutoHide = LrSystemCore.PopupAutoHides.Auto
        Me.btnInTongHop.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInTongHop.ShowPopupDirection = LrSystemCore.ShowPopupDirections.None
    End Sub

End Class
