Partial Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart3()
        Me.Label12.Text = "Tiêu đề can"
        Me.txtTLTenThucHienCD.Location = New System.Drawing.Point(101, 203)
        Me.txtTLTenThucHienCD.Name = "txtTLTenThucHienCD"
        Me.txtTLTenThucHienCD.Size = New System.Drawing.Size(241, 22)
        Me.txtTLTenThucHienCD.TabIndex = 53
        Me.txtTLTenThucHienCD.Text = "Thực hiện thuốc theo chỉ định (T)"
        '
        'chkTLInDamCS1
        '
        Me.chkTLInDamCS1.AutoSize = True
        Me.chkTLInDamCS1.CheckedNumber = 0
        Me.chkTLInDamCS1.Location = New System.Drawing.Point(396, 132)
        Me.chkTLInDamCS1.Name = "chkTLInDamCS1"
        Me.chkTLInDamCS1.Size = New System.Drawing.Size(148, 20)
        Me.chkTLInDamCS1.TabIndex = 52
        Me.chkTLInDamCS1.Text = "In đậm nội dung CS1"
        Me.oToolTip.SetToolTip(Me.chkTLInDamCS1, "In đậm nội dung chăm sóc cấp 1")
        Me.chkTLInDamCS1.UseVisualStyleBackColor = True
        '
        'chkTLHienNgayHTMT
        '
        Me.chkTLHienNgayHTMT.AutoSize = True
        Me.chkTLHienNgayHTMT.CheckedNumber = 0
        Me.chkTLHienNgayHTMT.Location = New System.Drawing.Point(396, 113)
        Me.chkTLHienNgayHTMT.Name = "chkTLHienNgayHTMT"
        Me.chkTLHienNgayHTMT.Size = New System.Drawing.Size(132, 20)
        Me.chkTLHienNgayHTMT.TabIndex = 51
        Me.chkTLHienNgayHTMT.Text = "Hiện ngày HT MT"
        Me.oToolTip.SetToolTip(Me.chkTLHienNgayHTMT, "Hiển thị ngày hoàn thành mục tiêu")
        Me.chkTLHienNgayHTMT.UseVisualStyleBackColor = True
        '
        'chkTLLocDung
        '
        Me.chkTLLocDung.AutoSize = True
        Me.chkTLLocDung.CheckedNumber = 0
        Me.chkTLLocDung.Location = New System.Drawing.Point(572, 113)
        Me.chkTLLocDung.Name = "chkTLLocDung"
        Me.chkTLLocDung.Size = New System.Drawing.Size(84, 20)
        Me.chkTLLocDung.TabIndex = 50
        Me.chkTLLocDung.Text = "Lọc đúng "
        Me.oToolTip.SetToolTip(Me.chkTLLocDung, "Lấy danh sách chăm sóc đúng theo thiết lập")
        Me.chkTLLocDung.UseVisualStyleBackColor = True
        '
        'chkTLInTheoMauIn
        '
        Me.chkTLInTheoMauIn.AutoSize = True
        Me.chkTLInTheoMauIn.CheckedNumber = 0
        Me.chkTLInTheoMauIn.Location = New System.Drawing.Point(572, 93)
        Me.chkTLInTheoMauIn.Name = "chkTLInTheoMauIn"
        Me.chkTLInTheoMauIn.Size = New System.Drawing.Size(125, 20)
        Me.chkTLInTheoMauIn.TabIndex = 49
        Me.chkTLInTheoMauIn.Text = "Hiện theo mẫu in"
        Me.oToolTip.SetToolTip(Me.chkTLInTheoMauIn, "Hiện thông tin theo mẫu in đã lưu")
        Me.chkTLInTheoMauIn.UseVisualStyleBackColor = True
        '
        'chkTLSDDMPhanCap
        '
        Me.chkTLSDDMPhanCap.AutoSize = True
        Me.chkTLSDDMPhanCap.CheckedNumber = 0
        Me.chkTLSDDMPhanCap.Location = New System.Drawing.Point(396, 95)
        Me.chkTLSDDMPhanCap.Name = "chkTLSDDMPhanCap"
        Me.chkTLSDDMPhanCap.Size = New System.Drawing.Size(128, 20)
        Me.chkTLSDDMPhanCap.TabIndex = 48
        Me.chkTLSDDMPhanCap.Text = "SD DM phân cấp"
        Me.oToolTip.SetToolTip(Me.chkTLSDDMPhanCap, "Sử dụng danh mục phân cấp")
        Me.chkTLSDDMPhanCap.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(213, 59)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(90, 15)
        Me.Label10.TabIndex = 46
        Me.Label10.Text = "Rộng CĐ CS23"
        Me.oToolTip.SetToolTip(Me.Label10, "Rộng cột chẩn đoán ĐD mẫu CS23")
        '
        'txtTLRongCDDDCS23
        '
        Me.txtTLRongCDDDCS23.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLRongCDDDCS23.Location = New System.Drawing.Point(306, 56)
        Me.txtTLRongCDDDCS23.LrDinhDangNhap = "###"
        Me.txtTLRongCDDDCS23.LrGiaTri = 195
        Me.txtTLRongCDDDCS23.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLRongCDDDCS23.LrPhanCachNhom = " "
        Me.txtTLRongCDDDCS23.Name = "txtTLRongCDDDCS23"
        Me.txtTLRongCDDDCS23.Size = New System.Drawing.Size(36, 22)
        Me.txtTLRongCDDDCS23.TabIndex = 47
        Me.txtTLRongCDDDCS23.Text = "195"
        Me.txtTLRongCDDDCS23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(2, 58)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(90, 15)
        Me.Label9.TabIndex = 44
        Me.Label9.Text = "Rộng GC CS23"
        Me.oToolTip.SetToolTip(Me.Label9, "Rộng cột nội dung ghi chú mẫu CS23")
        '
        'txtTLRongGCCS23
        '
        Me.txtTLRongGCCS23.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLRongGCCS23.Location = New System.Drawing.Point(93, 55)
        Me.txtTLRongGCCS23.LrDinhDangNhap = "###"
        Me.txtTLRongGCCS23.LrGiaTri = 165
        Me.txtTLRongGCCS23.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLRongGCCS23.LrPhanCachNhom = " "
        Me.txtTLRongGCCS23.Name = "txtTLRongGCCS23"
        Me.txtTLRongGCCS23.Size = New System.Drawing.Size(30, 22)
        Me.txtTLRongGCCS23.TabIndex = 45
        Me.txtTLRongGCCS23.Text = "165"
        Me.txtTLRongGCCS23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTLAn3in1
        '
        Me.chkTLAn3in1.AutoSize = True
        Me.chkTLAn3in1.Checked = True
        Me.chkTLAn3in1.CheckedNumber = 1
        Me.chkTLAn3in1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTLAn3in1.Location = New System.Drawing.Point(572, 75)
        Me.chkTLAn3in1.Name = "chkTLAn3in1"
        Me.chkTLAn3in1.Size = New System.Drawing.Size(91, 20)
        Me.chkTLAn3in1.TabIndex = 43
        Me.chkTLAn3in1.Text = "Ẩn tab 3in1"
        Me.oToolTip.SetToolTip(Me.chkTLAn3in1, "Ẩn tab 3in1")
        Me.chkTLAn3in1.UseVisualStyleBackColor = True
        '
        'chkTLAnTabHanhDong
        '
        Me.chkTLAnTabHanhDong.AutoSize = True
        Me.chkTLAnTabHanhDong.Checked = True
        Me.chkTLAnTabHanhDong.CheckedNumber = 1
        Me.chkTLAnTabHanhDong.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTLAnTabHanhDong.Location = New System.Drawing.Point(396, 75)
        Me.chkTLAnTabHanhDong.Name = "chkTLAnTabHanhDong"
        Me.chkTLAnTabHanhDong.Size = New System.Drawing.Size(130, 20)
        Me.chkTLAnTabHanhDong.TabIndex = 42
        Me.chkTLAnTabHanhDong.Text = "Ẩn tab hành động"
        Me.oToolTip.SetToolTip(Me.chkTLAnTabHanhDong, "Ẩn tab hành động")
        Me.chkTLAnTabHanhDong.UseVisualStyleBackColor = True
        '
        'chkTLHienNgayCDDD
        '
        Me.chkTLHienNgayCDDD.AutoSize = True
        Me.chkTLHienNgayCDDD.CheckedNumber = 0
        Me.chkTLHienNgayCDDD.Location = New System.Drawing.Point(396, 56)
        Me.chkTLHienNgayCDDD.Name = "chkTLHienNgayCDDD"
        Me.chkTLHienNgayCDDD.Size = New System.Drawing.Size(130, 20)
        Me.chkTLHienNgayCDDD.TabIndex = 41
        Me.chkTLHienNgayCDDD.Text = "Hiện ngày CĐ ĐD"
        Me.oToolTip.SetToolTip(Me.chkTLHienNgayCDDD, "Hiển thị ngày chẩn đoán điều dưỡng")
        Me.chkTLHienNgayCDDD.UseVisualStyleBackColor = True
        '
        'chkTLBoInGC
        '
        Me.chkTLBoInGC.AutoSize = True
        Me.chkTLBoInGC.CheckedNumber = 0
        Me.chkTLBoInGC.Location = New System.Drawing.Point(572, 56)
        Me.chkTLBoInGC.Name = "chkTLBoInGC"
        Me.chkTLBoInGC.Size = New System.Drawing.Size(101, 20)
        Me.chkTLBoInGC.TabIndex = 40
        Me.chkTLBoInGC.Text = "Bỏ in ghi chú"
        Me.oToolTip.SetToolTip(Me.chkTLBoInGC, "Bỏ in ghi chú lên mẫu CS")
        Me.chkTLBoInGC.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(485, 225)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(160, 13)
        Me.Label7.TabIndex = 39
        Me.Label7.Text = "(Cách nhau dấu phẩy. VD: 1,2  )"
        '
        'txtTLAnMau
        '
        Me.txtTLAnMau.Location = New System.Drawing.Point(420, 219)
        Me.txtTLAnMau.Name = "txtTLAnMau"
        Me.txtTLAnMau.Size = New System.Drawing.Size(63, 22)
        Me.txtTLAnMau.TabIndex = 38
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(350, 222)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 16)
        Me.Label6.TabIndex = 37
        Me.Label6.Text = "Ẩn mẫu"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(240, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 16)
        Me.Label5.TabIndex = 35
        Me.Label5.Text = "SC CS2-3"
        Me.oToolTip.SetToolTip(Me.Label5, "Số cột mẫu cs2-3")
        '
        'txtTLSoCotMau23
        '
        Me.txtTLSoCotMau23.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLSoCotMau23.Location = New System.Drawing.Point(306, 2)
        Me.txtTLSoCotMau23.LrDinhDangNhap = "##"
        Me.txtTLSoCotMau23.LrGiaTri = 8
        Me.txtTLSoCotMau23.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLSoCotMau23.LrPhanCachNhom = " "
        Me.txtTLSoCotMau23.Name = "txtTLSoCotMau23"
        Me.txtTLSoCotMau23.Size = New System.Drawing.Size(36, 22)
        Me.txtTLSoCotMau23.TabIndex = 36
        Me.txtTLSoCotMau23.Text = "8"
        Me.txtTLSoCotMau23.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(236, 30)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 16)
        Me.Label2.TabIndex = 33
        Me.Label2.Text = "Số cột A3:"
        '
        'txtTLSoCotA3
        '
        Me.txtTLSoCotA3.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLSoCotA3.Location = New System.Drawing.Point(306, 28)
        Me.txtTLSoCotA3.LrDinhDangNhap = "##"
        Me.txtTLSoCotA3.LrGiaTri = 16
        Me.txtTLSoCotA3.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLSoCotA3.LrPhanCachNhom = " "
        Me.txtTLSoCotA3.Name = "txtTLSoCotA3"
        Me.txtTLSoCotA3.Size = New System.Drawing.Size(36, 22)
        Me.txtTLSoCotA3.TabIndex = 34
        Me.txtTLSoCotA3.Text = "16"
        Me.txtTLSoCotA3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTLNhietDoTD
        '
        Me.lblTLNhietDoTD.AutoSize = True
        Me.lblTLNhietDoTD.Location = New System.Drawing.Point(345, 85)
        Me.lblTLNhietDoTD.Name = "lblTLNhietDoTD"
        Me.lblTLNhietDoTD.Size = New System.Drawing.Size(14, 16)
        Me.lblTLNhietDoTD.TabIndex = 32
        Me.lblTLNhietDoTD.Text = "t°"
        '
        'lblTLMachTD
        '
        Me.lblTLMachTD.AutoSize = True
        Me.lblTLMachTD.Location = New System.Drawing.Point(344, 60)
        Me.lblTLMachTD.Name = "lblTLMachTD"
        Me.lblTLMachTD.Size = New System.Drawing.Size(18, 16)
        Me.lblTLMachTD.TabIndex = 31
        Me.lblTLMachTD.Text = "M"
        '
        'lblTLSPO2TD
        '
        Me.lblTLSPO2TD.AutoSize = True
        Me.lblTLSPO2TD.Location = New System.Drawing.Point(56, 182)
        Me.lblTLSPO2TD.Name = "lblTLSPO2TD"
        Me.lblTLSPO2TD.Size = New System.Drawing.Size(42, 16)
        Me.lblTLSPO2TD.TabIndex = 29
        Me.lblTLSPO2TD.Text = "SPO2"
        '
        'lblTLHuyetApTD
        '
        Me.lblTLHuyetApTD.AutoSize = True
        Me.lblTLHuyetApTD.Location = New System.Drawing.Point(634, 205)
        Me.lblTLHuyetApTD.Name = "lblTLHuyetApTD"
        Me.lblTLHuyetApTD.Size = New System.Drawing.Size(29, 16)
        Me.lblTLHuyetApTD.TabIndex = 26
        Me.lblTLHuyetApTD.Text = "H.A"
        '
        'lblTLSPO2
        '
        Me.lblTLSPO2.AutoSize = True
        Me.lblTLSPO2.Location = New System.Drawing.Point(2, 182)
        Me.lblTLSPO2.Name = "lblTLSPO2"
        Me.lblTLSPO2.Size = New System.Drawing.Size(42, 16)
        Me.lblTLSPO2.TabIndex = 28
        Me.lblTLSPO2.Text = "SPO2"
        '
        'lblTLHuyetAp
        '
        Me.lblTLHuyetAp.AutoSize = True
        Me.lblTLHuyetAp.Location = New System.Drawing.Point(569, 206)
        Me.lblTLHuyetAp.Name = "lblTLHuyetAp"
        Me.lblTLHuyetAp.Size = New System.Drawing.Size(61, 16)
        Me.lblTLHuyetAp.TabIndex = 25
        Me.lblTLHuyetAp.Text = "Huyết áp"
        '
        'chkTLInDamDuoi37
        '
        Me.chkTLInDamDuoi37.AutoSize = True
        Me.chkTLInDamDuoi37.CheckedNumber = 0
        Me.chkTLInDamDuoi37.Location = New System.Drawing.Point(572, 37)
        Me.chkTLInDamDuoi37.Name = "chkTLInDamDuoi37"
        Me.chkTLInDamDuoi37.Size = New System.Drawing.Size(90, 20)
        Me.chkTLInDamDuoi37.TabIndex = 24
        Me.chkTLInDamDuoi37.Text = "In đậm <37"
        Me.chkTLInDamDuoi37.UseVisualStyleBackColor = True
        '
        'lblTLGiaSo
        '
        Me.lblTLGiaSo.AutoSize = True
        Me.lblTLGiaSo.Location = New System.Drawing.Point(121, 30)
        Me.lblTLGiaSo.Name = "lblTLGiaSo"
        Me.lblTLGiaSo.Size = New System.Drawing.Size(49, 16)
        Me.lblTLGiaSo.TabIndex = 22
        Me.lblTLGiaSo.Text = "Gia số:"
        '
        'txtTLGiaSo
        '
        Me.txtTLGiaSo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLGiaSo.Location = New System.Drawing.Point(186, 27)
        Me.txtTLGiaSo.LrDinhDangNhap = "##"
        Me.txtTLGiaSo.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLGiaSo.LrPhanCachNhom = " "
        Me.txtTLGiaSo.Name = "txtTLGiaSo"
        Me.txtTLGiaSo.Size = New System.Drawing.Size(28, 22)
        Me.txtTLGiaSo.TabIndex = 23
        Me.txtTLGiaSo.Text = "0"
        Me.txtTLGiaSo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTLBatBuocNhapChiSo
        '
        Me.chkTLBatBuocNhapChiSo.AutoSize = True
        Me.chkTLBatBuocNhapChiSo.Checked = True
        Me.chkTLBatBuocNhapChiSo.CheckedNumber = 1
        Me.chkTLBatBuocNhapChiSo.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTLBatBuocNhapChiSo.Location = New System.Drawing.Point(396, 3)
        Me.chkTLBatBuocNhapChiSo.Name = "chkTLBatBuocNhapChiSo"
        Me.chkTLBatBuocNhapChiSo.Size = New System.Drawing.Size(150, 20)
        Me.chkTLBatBuocNhapChiSo.TabIndex = 0
        Me.chkTLBatBuocNhapChiSo.TabStop = False
        Me.chkTLBatBuocNhapChiSo.Text = "Bắt buộc nhập chỉ số"
        Me.chkTLBatBuocNhapChiSo.UseVisualStyleBackColor = True
        '
        'lblTLSoDongThem
        '
        Me.lblTLSoDongThem.AutoSize = True
        Me.lblTLSoDongThem.Location = New System.Drawing.Point(2, 30)
        Me.lblTLSoDongThem.Name = "lblTLSoDongThem"
        Me.lblTLSoDongThem.Size = New System.Drawing.Size(75, 16)
        Me.lblTLSoDongThem.TabIndex = 16
        Me.lblTLSoDongThem.Text = "Dòng thêm:"
        Me.oToolTip.SetToolTip(Me.lblTLSoDongThem, "Số dòng thêm")
        '
        'txtTLSoDongThem
        '
        Me.txtTLSoDongThem.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLSoDongThem.Location = New System.Drawing.Point(79, 27)
        Me.txtTLSoDongThem.LrDinhDangNhap = "##"
        Me.txtTLSoDongThem.LrGiaTri = 2
        Me.txtTLSoDongThem.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLSoDongThem.LrPhanCachNhom = " "
        Me.txtTLSoDongThem.Name = "txtTLSoDongThem"
        Me.txtTLSoDongThem.Size = New System.Drawing.Size(31, 22)
        Me.txtTLSoDongThem.TabIndex = 17
        Me.txtTLSoDongThem.Text = "2"
        Me.txtTLSoDongThem.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTLSoCot
        '
        Me.lblTLSoCot.AutoSize = True
        Me.lblTLSoCot.Location = New System.Drawing.Point(2, 5)
        Me.lblTLSoCot.Name = "lblTLSoCot"
        Me.lblTLSoCot.Size = New System.Drawing.Size(48, 16)
        Me.lblTLSoCot.TabIndex = 0
        Me.lblTLSoCot.Text = "Số cột:"
        '
        'lblTLCaoDong
        '
        Me.lblTLCaoDong.AutoSize = True
        Me.lblTLCaoDong.Location = New System.Drawing.Point(2, 132)
        Me.lblTLCaoDong.Name = "lblTLCaoDong"
        Me.lblTLCaoDong.Size = New System.Drawing.Size(69, 16)
        Me.lblTLCaoDong.TabIndex = 10
        Me.lblTLCaoDong.Text = "Cao dòng:"
        '
        'chkTLDinhDangSo
        '
        Me.chkTLDinhDangSo.AutoSize = True
        Me.chkTLDinhDangSo.CheckedNumber = 0
        Me.chkTLDinhDangSo.Location = New System.Drawing.Point(396, 37)
        Me.chkTLDinhDangSo.Name = "chkTLDinhDangSo"
        Me.chkTLDinhDangSo.Size = New System.Drawing.Size(104, 20)
        Me.chkTLDinhDangSo.TabIndex = 20
        Me.chkTLDinhDangSo.Text = "Định dạng số"
        Me.oToolTip.SetToolTip(Me.chkTLDinhDangSo, "Bỏ số không thừa khi in?")
        Me.chkTLDinhDangSo.UseVisualStyleBackColor = True
        '
        'txtTLCaoDong
        '
        Me.txtTLCaoDong.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLCaoDong.Location = New System.Drawing.Point(101, 129)
        Me.txtTLCaoDong.LrDinhDangNhap = "##"
        Me.txtTLCaoDong.LrGiaTri = 40
        Me.txtTLCaoDong.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLCaoDong.LrPhanCachNhom = " "
        Me.txtTLCaoDong.Name = "txtTLCaoDong"
        Me.txtTLCaoDong.Size = New System.Drawing.Size(50, 22)
        Me.txtTLCaoDong.TabIndex = 11
        Me.txtTLCaoDong.Text = "40"
        Me.txtTLCaoDong.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLCoChu
        '
        Me.txtTLCoChu.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLCoChu.Location = New System.Drawing.Point(292, 129)
        Me.txtTLCoChu.LrDinhDangNhap = "##"
        Me.txtTLCoChu.LrGiaTri = 10
        Me.txtTLCoChu.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLCoChu.LrPhanCachNhom = " "
        Me.txtTLCoChu.Name = "txtTLCoChu"
        Me.txtTLCoChu.Size = New System.Drawing.Size(50, 22)
        Me.txtTLCoChu.TabIndex = 13
        Me.txtTLCoChu.Text = "10"
        Me.txtTLCoChu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTLNhietDoDV
        '
        Me.lblTLNhietDoDV.AutoSize = True
        Me.lblTLNhietDoDV.Location = New System.Drawing.Point(73, 108)
        Me.lblTLNhietDoDV.Name = "lblTLNhietDoDV"
        Me.lblTLNhietDoDV.Size = New System.Drawing.Size(20, 16)
        Me.lblTLNhietDoDV.TabIndex = 8
        Me.lblTLNhietDoDV.Text = "°C"
        '
        'lblTLCoChu
        '
        Me.lblTLCoChu.AutoSize = True
        Me.lblTLCoChu.Location = New System.Drawing.Point(204, 132)
        Me.lblTLCoChu.Name = "lblTLCoChu"
        Me.lblTLCoChu.Size = New System.Drawing.Size(51, 16)
        Me.lblTLCoChu.TabIndex = 12
        Me.lblTLCoChu.Text = "Cỡ chữ:"
        '
        'lblTLMachDV
        '
        Me.lblTLMachDV.AutoSize = True
        Me.lblTLMachDV.Location = New System.Drawing.Point(58, 84)
        Me.lblTLMachDV.Name = "lblTLMachDV"
        Me.lblTLMachDV.Size = New System.Drawing.Size(33, 16)
        Me.lblTLMachDV.TabIndex = 5
        Me.lblTLMachDV.Text = "L/ph"
        '
        'txtTLCachTren
        '
        Me.txtTLCachTren.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLCachTren.Location = New System.Drawing.Point(186, 2)
        Me.txtTLCachTren.LrDinhDangNhap = "##"
        Me.txtTLCachTren.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLCachTren.LrPhanCachNhom = " "
        Me.txtTLCachTren.Name = "txtTLCachTren"
        Me.txtTLCachTren.Size = New System.Drawing.Size(28, 22)
        Me.txtTLCachTren.TabIndex = 3
        Me.txtTLCachTren.Text = "0"
        Me.txtTLCachTren.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTLNhietDo
        '
        Me.txtTLNhietDo.Location = New System.Drawing.Point(101, 105)
        Me.txtTLNhietDo.Name = "txtTLNhietDo"
        Me.txtTLNhietDo.Size = New System.Drawing.Size(241, 22)
        Me.txtTLNhietDo.TabIndex = 9
        Me.txtTLNhietDo.Text = "35 36 37 38 39 40 41"
        '
        'lblTLCachTren
        '
        Me.lblTLCachTren.AutoSize = True
        Me.lblTLCachTren.Location = New System.Drawing.Point(120, 5)
        Me.lblTLCachTren.Name = "lblTLCachTren"
        Me.lblTLCachTren.Size = New System.Drawing.Size(66, 16)
        Me.lblTLCachTren.TabIndex = 2
        Me.lblTLCachTren.Text = "Cách trên:"
        '
        'txtTLMach
        '
        Me.txtTLMach.Location = New System.Drawing.Point(101, 81)
        Me.txtTLMach.Name = "txtTLMach"
        Me.txtTLMach.Size = New System.Drawing.Size(241, 22)
        Me.txtTLMach.TabIndex = 6
        Me.txtTLMach.Text = "40 60 80 100 120 140 160"
        '
        'lblTLNhietDo
        '
        Me.lblTLNhietDo.AutoSize = True
        Me.lblTLNhietDo.Location = New System.Drawing.Point(2, 108)
        Me.lblTLNhietDo.Name = "lblTLNhietDo"
        Me.lblTLNhietDo.Size = New System.Drawing.Size(57, 16)
        Me.lblTLNhietDo.TabIndex = 7
        Me.lblTLNhietDo.Text = "Nhiệt độ"
        '
        'lblTLMauMach
        '
        Me.lblTLMauMach.AutoSize = True
        Me.lblTLMauMach.Location = New System.Drawing.Point(2, 157)
        Me.lblTLMauMach.Name = "lblTLMauMach"
        Me.lblTLMauMach.Size = New System.Drawing.Size(72, 16)
        Me.lblTLMauMach.TabIndex = 14
        Me.lblTLMauMach.Text = "Màu mạch:"
        '
        'lblTLMach
        '
        Me.lblTLMach.AutoSize = True
        Me.lblTLMach.Location = New System.Drawing.Point(2, 84)
        Me.lblTLMach.Name = "lblTLMach"
        Me.lblTLMach.Size = New System.Drawing.Size(40, 16)
        Me.lblTLMach.TabIndex = 4
        Me.lblTLMach.Text = "Mạch"
        '
        'cboTLMauMach
        '
        Me.cboTLMauMach.DropDownWidth = 160
        Me.cboTLMauMach.FormattingEnabled = True
        Me.cboTLMauMach.Location = New System.Drawing.Point(101, 153)
        Me.cboTLMauMach.Name = "cboTLMauMach"
        Me.cboTLMauMach.Size = New System.Drawing.Size(80, 24)
        Me.cboTLMauMach.TabIndex = 15
        '
        'txtTLSoCot
        '
        Me.txtTLSoCot.BackColor = System.Drawing.Color.White
        Me.txtTLSoCot.Location = New System.Drawing.Point(60, 2)
        Me.txtTLSoCot.LrDinhDangNhap = "##"
        Me.txtTLSoCot.LrGiaTri = 16
        Me.txtTLSoCot.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtTLSoCot.LrPhanCachNhom = " "
        Me.txtTLSoCot.Name = "txtTLSoCot"
        Me.txtTLSoCot.Size = New System.Drawing.Size(50, 22)
        Me.txtTLSoCot.TabIndex = 1
        Me.txtTLSoCot.Text = "16"
        Me.txtTLSoCot.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkTLCanDuoi
        '
        Me.chkTLCanDuoi.AutoSize = True
        Me.chkTLCanDuoi.CheckedNumber = 0
        Me.chkTLCanDuoi.Location = New System.Drawing.Point(572, 3)
        Me.chkTLCanDuoi.Name = "chkTLCanDuoi"
        Me.chkTLCanDuoi.Size = New System.Drawing.Size(79, 20)
        Me.chkTLCanDuoi.TabIndex = 21
        Me.chkTLCanDuoi.Text = "Căn dưới"
        Me.chkTLCanDuoi.UseVisualStyleBackColor = True
        '
        'chkTLInTenDieuDuong
        '
        Me.chkTLInTenDieuDuong.AutoSize = True
        Me.chkTLInTenDieuDuong.CheckedNumber = 0
        Me.chkTLInTenDieuDuong.Location = New System.Drawing.Point(396, 20)
        Me.chkTLInTenDieuDuong.Name = "chkTLInTenDieuDuong"
        Me.chkTLInTenDieuDuong.Size = New System.Drawing.Size(127, 20)
        Me.chkTLInTenDieuDuong.TabIndex = 18
        Me.chkTLInTenDieuDuong.Text = "In tên điều dưỡng"
        Me.chkTLInTenDieuDuong.UseVisualStyleBackColor = True
        '
        'chkTLNgatMach
        '
        Me.chkTLNgatMach.AutoSize = True
        Me.chkTLNgatMach.CheckedNumber = 0
        Me.chkTLNgatMach.Location = New System.Drawing.Point(572, 20)
        Me.chkTLNgatMach.Name = "chkTLNgatMach"
        Me.chkTLNgatMach.Size = New System.Drawing.Size(91, 20)
        Me.chkTLNgatMach.TabIndex = 19
        Me.chkTLNgatMach.Text = "Ngắt mạch"
        Me.chkTLNgatMach.UseVisualStyleBackColor = True
        '
        'btnTLLuu
        '
        Me.btnTLLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTLLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTLLuu.Image = My.Resources.Luu
        Me.btnTLLuu.Location = New System.Drawing.Point(360, 19)
        Me.btnTLLuu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTLLuu.Name = "btnTLLuu"
        Me.btnTLLuu.Size = New System.Drawing.Size(28, 28)
        Me.btnTLLuu.TabIndex = 0
        Me.btnTLLuu.TabStop = False
        Me.btnTLLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTLLuu.UseVisualStyleBackColor = True
        '
        'chkTLLayGiaTriCu
        '
        Me.chkTLLayGiaTriCu.AutoSize = True
        Me.chkTLLayGiaTriCu.CheckedNumber = 0
        Me.chkTLLayGiaTriCu.Location = New System.Drawing.Point(6, 515)
        Me.chkTLLayGiaTriCu.Name = "chkTLLayGiaTriCu"
        Me.chkTLLayGiaTriCu.Size = New System.Drawing.Size(173, 20)
        Me.chkTLLayGiaTriCu.TabIndex = 29
        Me.chkTLLayGiaTriCu.Text = "Lấy giá trị theo dõi trước?"
        Me.chkTLLayGiaTriCu.UseVisualStyleBackColor = True
        '
        'lblTLTenC5DV
        '
        Me.lblTLTenC5DV.AutoSize = True
        Me.lblTLTenC5DV.Location = New System.Drawing.Point(225, 334)
        Me.lblTLTenC5DV.Name = "lblTLTenC5DV"
        Me.lblTLTenC5DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC5DV.TabIndex = 7
        Me.lblTLTenC5DV.Text = "Đơn vị"
        '
        'txtTLTenC5DV
        '
        Me.txtTLTenC5DV.Enabled = False
        Me.txtTLTenC5DV.Location = New System.Drawing.Point(288, 331)
        Me.txtTLTenC5DV.Name = "txtTLTenC5DV"
        Me.txtTLTenC5DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC5DV.TabIndex = 8
        '
        'lblTLTenC4DV
        '
        Me.lblTLTenC4DV.AutoSize = True
        Me.lblTLTenC4DV.Location = New System.Drawing.Point(225, 311)
        Me.lblTLTenC4DV.Name = "lblTLTenC4DV"
        Me.lblTLTenC4DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC4DV.TabIndex = 3
        Me.lblTLTenC4DV.Text = "Đơn vị"
        '
        'txtTLTenC4DV
        '
        Me.txtTLTenC4DV.Enabled = False
        Me.txtTLTenC4DV.Location = New System.Drawing.Point(288, 308)
        Me.txtTLTenC4DV.Name = "txtTLTenC4DV"
        Me.txtTLTenC4DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC4DV.TabIndex = 4
        '
        'lblTLTheoDoiChamSoc
        '
        Me.lblTLTheoDoiChamSoc.AutoSize = True
        Me.lblTLTheoDoiChamSoc.Location = New System.Drawing.Point(479, 134)
        Me.lblTLTheoDoiChamSoc.Name = "lblTLTheoDoiChamSoc"
        Me.lblTLTheoDoiChamSoc.Size = New System.Drawing.Size(131, 16)
        Me.lblTLTheoDoiChamSoc.TabIndex = 0
        Me.lblTLTheoDoiChamSoc.Text = "Theo dõi - Chăm sóc"
        Me.lblTLTheoDoiChamSoc.Visible = False
        '
        'lblTLDieuDuong2
        '
        Me.lblTLDieuDuong2.AutoSize = True
        Me.lblTLDieuDuong2.Location = New System.Drawing.Point(635, 34)
        Me.lblTLDieuDuong2.Name = "lblTLDieuDuong2"
        Me.lblTLDieuDuong2.Size = New System.Drawing.Size(101, 16)
        Me.lblTLDieuDuong2.TabIndex = 0
        Me.lblTLDieuDuong2.Text = "Tên điều dưỡng"
        Me.lblTLDieuDuong2.Visible = False
        '
        'lblTLThucHienYLenh2
        '
        Me.lblTLThucHienYLenh2.AutoSize = True
        Me.lblTLThucHienYLenh2.Location = New System.Drawing.Point(553, 109)
        Me.lblTLThucHienYLenh2.Name = "lblTLThucHienYLenh2"
        Me.lblTLThucHienYLenh2.Size = New System.Drawing.Size(42, 16)
        Me.lblTLThucHienYLenh2.TabIndex = 0
        Me.lblTLThucHienYLenh2.Text = "y lệnh"
        Me.lblTLThucHienYLenh2.Visible = False
        '
        'lblTLThucHienYLenh1
        '
        Me.lblTLThucHienYLenh1.AutoSize = True
        Me.lblTLThucHienYLenh1.Location = New System.Drawing.Point(479, 109)
        Me.lblTLThucHienYLenh1.Name = "lblTLThucHienYLenh1"
        Me.lblTLThucHienYLenh1.Size = New System.Drawing.Size(65, 16)
        Me.lblTLThucHienYLenh1.TabIndex = 0
        Me.lblTLThucHienYLenh1.Text = "Thực hiện"
        Me.lblTLThucHienYLenh1.Visible = False
        '
        'lblTLYThuc
        '
        Me.lblTLYThuc.AutoSize = True
        Me.lblTLYThuc.Location = New System.Drawing.Point(479, 84)
        Me.lblTLYThuc.Name = "lblTLYThuc"
        Me.lblTLYThuc.Size = New System.Drawing.Size(100, 16)
        Me.lblTLYThuc.TabIndex = 0
        Me.lblTLYThuc.Text = "Ý thức/Glasgow"
        Me.lblTLYThuc.Visible = False
        '
        'lblTLKyTen
        '
        Me.lblTLKyTen.AutoSize = True
        Me.lblTLKyTen.Location = New System.Drawing.Point(479, 59)
        Me.lblTLKyTen.Name = "lblTLKyTen"
        Me.lblTLKyTen.Size = New System.Drawing.Size(82, 16)
        Me.lblTLKyTen.TabIndex = 0
        Me.lblTLKyTen.Text = "Ký và ghi tên"
        Me.lblTLKyTen.Visible = False
        '
        'txtTLTenC5
        '
        Me.txtTLTenC5.Enabled = False
        Me.txtTLTenC5.Location = New System.Drawing.Point(114, 331)
        Me.txtTLTenC5.Name = "txtTLTenC5"
        Me.txtTLTenC5.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC5.TabIndex = 6
        '
        'lblTLDieuDuong
        '
        Me.lblTLDieuDuong.AutoSize = True
        Me.lblTLDieuDuong.Location = New System.Drawing.Point(479, 34)
        Me.lblTLDieuDuong.Name = "lblTLDieuDuong"
        Me.lblTLDieuDuong.Size = New System.Drawing.Size(75, 16)
        Me.lblTLDieuDuong.TabIndex = 0
        Me.lblTLDieuDuong.Text = "Điều dưỡng"
        Me.lblTLDieuDuong.Visible = False
        '
        'txtTLTenC4
        '
        Me.txtTLTenC4.Enabled = False
        Me.txtTLTenC4.Location = New System.Drawing.Point(114, 308)
        Me.txtTLTenC4.Name = "txtTLTenC4"
        Me.txtTLTenC4.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC4.TabIndex = 2
        '
        'lblTLNgayThang
        '
        Me.lblTLNgayThang.AutoSize = True
        Me.lblTLNgayThang.Location = New System.Drawing.Point(479, 9)
        Me.lblTLNgayThang.Name = "lblTLNgayThang"
        Me.lblTLNgayThang.Size = New System.Drawing.Size(79, 16)
        Me.lblTLNgayThang.TabIndex = 0
        Me.lblTLNgayThang.Text = "Ngày, tháng"
        Me.lblTLNgayThang.Visible = False
        '
        'chkTLTenC5
        '
        Me.chkTLTenC5.AutoSize = True
        Me.chkTLTenC5.CheckedNumber = 0
        Me.chkTLTenC5.Location = New System.Drawing.Point(7, 332)
        Me.chkTLTenC5.Name = "chkTLTenC5"
        Me.chkTLTenC5.Size = New System.Drawing.Size(84, 20)
        Me.chkTLTenC5.TabIndex = 5
        Me.chkTLTenC5.Text = "Tên cột 5:"
        Me.chkTLTenC5.UseVisualStyleBackColor = True
        '
        'chkTLTenC4
        '
        Me.chkTLTenC4.AutoSize = True
        Me.chkTLTenC4.CheckedNumber = 0
        Me.chkTLTenC4.Location = New System.Drawing.Point(7, 309)
        Me.chkTLTenC4.Name = "chkTLTenC4"
        Me.chkTLTenC4.Size = New System.Drawing.Size(84, 20)
        Me.chkTLTenC4.TabIndex = 1
        Me.chkTLTenC4.Text = "Tên cột 4:"
        Me.chkTLTenC4.UseVisualStyleBackColor = True
        '
        'lblTLDauHieuSinhTon2
        '
        Me.lblTLDauHieuSinhTon2.AutoSize = True
        Me.lblTLDauHieuSinhTon2.Location = New System.Drawing.Point(709, 109)
        Me.lblTLDauHieuSinhTon2.Name = "lblTLDauHieuSinhTon2"
        Me.lblTLDauHieuSinhTon2.Size = New System.Drawing.Size(52, 16)
        Me.lblTLDauHieuSinhTon2.TabIndex = 31
        Me.lblTLDauHieuSinhTon2.Text = "sinh tồn"
        Me.lblTLDauHieuSinhTon2.Visible = False
        '
        'lblTLDauHieuSinhTon1
        '
        Me.lblTLDauHieuSinhTon1.AutoSize = True
        Me.lblTLDauHieuSinhTon1.Location = New System.Drawing.Point(635, 109)
        Me.lblTLDauHieuSinhTon1.Name = "lblTLDauHieuSinhTon1"
        Me.lblTLDauHieuSinhTon1.Size = New System.Drawing.Size(60, 16)
        Me.lblTLDauHieuSinhTon1.TabIndex = 32
        Me.lblTLDauHieuSinhTon1.Text = "Dấu hiệu"
        Me.lblTLDauHieuSinhTon1.Visible = False
        '
        'lblTLGio
        '
        Me.lblTLGio.AutoSize = True
        Me.lblTLGio.Location = New System.Drawing.Point(635, 9)
        Me.lblTLGio.Name = "lblTLGio"
        Me.lblTLGio.Size = New System.Drawing.Size(28, 16)
        Me.lblTLGio.TabIndex = 30
        Me.lblTLGio.Text = "Giờ"
        Me.lblTLGio.Visible = False
        '
        'lblKeNgang2
        '
        Me.lblKeNgang2.BackColor = System.Drawing.Color.Silver
        Me.lblKeNgang2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang2.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKeNgang2.Name = "lblKeNgang2"
        Me.lblKeNgang2.Size = New System.Drawing.Size(1254, 1)
        Me.lblKeNgang2.TabIndex = 0
        '
        'btnThem
        '
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = My.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(683, 5)
        Me.btnThem.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(95, 30)
        Me.btnThem.TabIndex = 8
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = My.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(863, 5)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(80, 30)
        Me.btnLuu.TabIndex = 10
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = My.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1144, 5)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 13
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = My.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(943, 5)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(4)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(85, 30)
        Me.btnXoa.TabIndex = 11
        Me.btnXoa.Text = "Xoá (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = My.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(778, 5)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(85, 30)
        Me.btnSua.TabIndex = 9
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'cboTLMauIn
        '
        Me.cboTLMauIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTLMauIn.FormattingEnabled = True
        Me.cboTLMauIn.Location = New System.Drawing.Point(95, 27)
        Me.cboTLMauIn.Name = "cboTLMauIn"
        Me.cboTLMauIn.Size = New System.Drawing.Size(191, 24)
        Me.cboTLMauIn.TabIndex = 28
        '
        'lblTLMauIn
        '
        Me.lblTLMauIn.AutoSize = True
        Me.lblTLMauIn.Location = New System.Drawing.Point(3, 31)
        Me.lblTLMauIn.Name = "lblTLMauIn"
        Me.lblTLMauIn.Size = New System.Drawing.Size(49, 16)
        Me.lblTLMauIn.TabIndex = 27
        Me.lblTLMauIn.Text = "Mẫu in:"
        '
        'lblTrangThai
        '
        Me.lblTrangThai.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrangThai.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrangThai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrangThai.Location = New System.Drawing.Point(648, 508)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(100, 20)
        Me.lblTrangThai.TabIndex = 0
        Me.lblTrangThai.Visible = False
        '
        'pnNhapLieu
        '
        Me.pnNhapLieu.Controls.Add(Me.ptbThuongQuy)
        Me.pnNhapLieu.Controls.Add(Me.cboThuongQuy)
        Me.pnNhapLieu.Controls.Add(Me.tabNhapLieu)
        Me.pnNhapLieu.Controls.Add(Me.btnLayChiSo)
        Me.pnNhapLieu.Controls.Add(Me.txtMaNV)
        Me.pnNhapLieu.Controls.Add(Me.lblMaNV)
        Me.pnNhapLieu.Controls.Add(Me.lblKeNgang1)
        Me.pnNhapLieu.Controls.Add(Me.txtNgay)
        Me.pnNhapLieu.Controls.Add(Me.ptbKySo)
        Me.pnNhapLieu.Controls.Add(Me.lblNgay)
        Me.pnNhapLieu.Controls.Add(Me.cboTLMauIn)
        Me.pnNhapLieu.Controls.Add(Me.lblTLMauIn)
        Me.pnNhapLieu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNhapLieu.Location = New System.Drawing.Point(1, 262)
        Me.pnNhapLieu.Name = "pnNhapLieu"
        Me.pnNhapLieu.Size = New System.Drawing.Size(499, 273)
        Me.pnNhapLieu.TabIndex = 1
        '
        'ptbThuongQuy
        '
        Me.ptbThuongQuy.BackgroundImage = My.Resources.Execute
        Me.ptbThuongQuy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbThuongQuy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbThuongQuy.Location = New System.Drawing.Point(472, 27)
        Me.ptbThuongQuy.Name = "ptbThuongQuy"
        Me.ptbThuongQuy.Size = New System.Drawing.Size(24, 24)
        Me.ptbThuongQuy.TabIndex = 33
        Me.ptbThuongQuy.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbThuongQuy, "Khai báo mẫu hội chẩn")
        '
        'cboThuongQuy
        '
        Me.cboThuongQuy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThuongQuy.FormattingEnabled = True
        Me.cboThuongQuy.Location = New System.Drawing.Point(290, 27)
        Me.cboThuongQuy.LrCotTimKiem = "macns,tenviettat,tencns"
        Me.cboThuongQuy.LrCotTimKiemEn = "tenviettat,tencns"
        Me.cboThuongQuy.LrDinhDangTieuDe = "macns|H=Mã|W=50|A=32;tenviettat|H=Viết tắt|W=100;tencns|H=Tên thường quy|W=FILL;tennv|H=Nội dung|W=200;"
        Me.cboThuongQuy.LrKichThuocLuoi = New System.Drawing.Size(700, 133)
        Me.cboThuongQuy.LrTimKhongDau = True
        Me.cboThuongQuy.Name = "cboThuongQuy"
        Me.cboThuongQuy.ReadOnly = True
        Me.cboThuongQuy.SelectedItem = Nothing
        Me.cboThuongQuy.Size = New System.Drawing.Size(180, 24)
        Me.cboThuongQuy.TabIndex = 34
        '
        'tabNhapLieu
        '
        Me.tabNhapLieu.Alignment = System.Windows.Forms.TabAlignment.Bottom
        Me.tabNhapLieu.Controls.Add(Me.tpChiSo)
        Me.tabNhapLieu.Controls.Add(Me.tp3in1)
        Me.tabNhapLieu.Controls.Add(Me.tpTheoDoi)
        Me.tabNhapLieu.Controls.Add(Me.tpChamSoc)
        Me.tabNhapLieu.Controls.Add(Me.tpGhiChu)
        Me.tabNhapLieu.Controls.Add(Me.tpHanhDong)
        Me.tabNhapLieu.Controls.Add(Me.tpKhaiBaoHD)
        Me.tabNhapLieu.Controls.Add(Me.tpQuyUoc)
        Me.tabNhapLieu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.tabNhapLieu.Location = New System.Drawing.Point(0, 54)
        Me.tabNhapLieu.Margin = New System.Windows.Forms.Padding(0)
        Me.tabNhapLieu.Multiline = True
        Me.tabNhapLieu.Name = "tabNhapLieu"
        Me.tabNhapLieu.Padding = New System.Drawing.Point(0, 0)
        Me.tabNhapLieu.SelectedIndex = 0
        Me.tabNhapLieu.Size = New System.Drawing.Size(499, 219)
        Me.tabNhapLieu.TabIndex = 4
        '
        'tpChiSo
        '
        Me.tpChiSo.Controls.Add(Me.txtBMI)
        Me.tpChiSo.Controls.Add(Me.Label4)
        Me.tpChiSo.Controls.Add(Me.lblbmi)
        Me.tpChiSo.Controls.Add(Me.lblchieucao)
        Me.tpChiSo.Controls.Add(Me.txtChieuCao)
        Me.tpChiSo.Controls.Add(Me.Label1)
        Me.tpChiSo.Controls.Add(Me.lblSPO2)
        Me.tpChiSo.Controls.Add(Me.txtSPO2)
        Me.tpChiSo.Controls.Add(Me.txtMach)
        Me.tpChiSo.Controls.Add(Me.lblNhipTho)
        Me.tpChiSo.Controls.Add(Me.txtBoHuyetAp)
        Me.tpChiSo.Controls.Add(Me.txtNhipTho)
        Me.tpChiSo.Controls.Add(Me.lblBoHuyetAp)
        Me.tpChiSo.Controls.Add(Me.lblNhietDoDV)
        Me.tpChiSo.Controls.Add(Me.lblC4)
        Me.tpChiSo.Controls.Add(Me.lblCanNang)
        Me.tpChiSo.Controls.Add(Me.lblHuyetAp)
        Me.tpChiSo.Controls.Add(Me.lblC5)
        Me.tpChiSo.Controls.Add(Me.txtHuyetAp)
        Me.tpChiSo.Controls.Add(Me.lblHuyetApDV)
        Me.tpChiSo.Controls.Add(Me.lblMachDV)
        Me.tpChiSo.Controls.Add(Me.lblNhipThoDV)
        Me.tpChiSo.Controls.Add(Me.txtCanNang)
        Me.tpChiSo.Controls.Add(Me.lblNhietDo)
        Me.tpChiSo.Controls.Add(Me.txtC5)
        Me.tpChiSo.Controls.Add(Me.txtNhietDo)
        Me.tpChiSo.Controls.Add(Me.txtC4)
        Me.tpChiSo.Controls.Add(Me.lblCanNangDV)
        Me.tpChiSo.Controls.Add(Me.lblMach)
        Me.tpChiSo.Location = New System.Drawing.Point(4, 4)
        Me.tpChiSo.Margin = New System.Windows.Forms.Padding(0)
        Me.tpChiSo.Name = "tpChiSo"
        Me.tpChiSo.Size = New System.Drawing.Size(491, 190)
        Me.tpChiSo.TabIndex = 0
        Me.tpChiSo.Text = "Chỉ số"
        Me.tpChiSo.UseVisualStyleBackColor = True
        '
        'txtBMI
        '
        Me.txtBMI.BackColor = System.Drawing.SystemColors.Window
        Me.txtBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBMI.Location = New System.Drawing.Point(92, 105)
        Me.txtBMI.Name = "txtBMI"
        Me.txtBMI.ReadOnly = True
        Me.txtBMI.Size = New System.Drawing.Size(75, 22)
        Me.txtBMI.TabIndex = 18
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label4.Location = New System.Drawing.Point(424, 83)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(26, 17)
        Me.Label4.TabIndex = 38
        Me.Label4.Text = "cm"
        '
        'lblbmi
        '
        Me.lblbmi.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblbmi.Location = New System.Drawing.Point(-1, 109)
        Me.lblbmi.LrHienDauNhac = False
        Me.lblbmi.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblbmi.Name = "lblbmi"
        Me.lblbmi.Size = New System.Drawing.Size(35, 17)
        Me.lblbmi.TabIndex = 37
        Me.lblbmi.Text = "BMI:"
        '
        'lblchieucao
        '
        Me.lblchieucao.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblchieucao.Location = New System.Drawing.Point(246, 83)
        Me.lblchieucao.LrHienDauNhac = False
        Me.lblchieucao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblchieucao.Name = "lblchieucao"
        Me.lblchieucao.Size = New System.Drawing.Size(75, 17)
        Me.lblchieucao.TabIndex = 35
        Me.lblchieucao.Text = "Chiều cao:"
        '
        'txtChieuCao
        '
        Me.txtChieuCao.BackColor = System.Drawing.SystemColors.Window
        Me.txtChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChieuCao.Location = New System.Drawing.Point(342, 80)
        Me.txtChieuCao.LrDinhDangNhap = "###,##"
        Me.txtChieuCao.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtChieuCao.LrGiaTriKhong = "0,0"
        Me.txtChieuCao.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoThuc
        Me.txtChieuCao.LrNhapSoAm = False
        Me.txtChieuCao.LrPhanCachNhom = " "
        Me.txtChieuCao.MaxLength = 5
        Me.txtChieuCao.Name = "txtChieuCao"
        Me.txtChieuCao.Size = New System.Drawing.Size(75, 22)
        Me.txtChieuCao.TabIndex = 17
        Me.txtChieuCao.Text = "0,0"
        Me.txtChieuCao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Label1.Location = New System.Drawing.Point(176, 83)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 17)
        Me.Label1.TabIndex = 34
        Me.Label1.Text = "%"
        '
        'lblSPO2
        '
        Me.lblSPO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblSPO2.Location = New System.Drawing.Point(-1, 83)
        Me.lblSPO2.LrHienDauNhac = False
        Me.lblSPO2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSPO2.Name = "lblSPO2"
        Me.lblSPO2.Size = New System.Drawing.Size(49, 17)
        Me.lblSPO2.TabIndex = 32
        Me.lblSPO2.Text = "SPO2:"
        '
        'txtSPO2
        '
        Me.txtSPO2.BackColor = System.Drawing.SystemColors.Window
        Me.txtSPO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSPO2.Location = New System.Drawing.Point(92, 80)
        Me.txtSPO2.LrDinhDangNhap = "###,#"
        Me.txtSPO2.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtSPO2.LrGiaTriKhong = ""
        Me.txtSPO2.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoThuc
        Me.txtSPO2.LrPhanCachNhom = " "
        Me.txtSPO2.Name = "txtSPO2"
        Me.txtSPO2.Size = New System.Drawing.Size(75, 22)
        Me.txtSPO2.TabIndex = 16
        Me.txtSPO2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMach
        '
        Me.txtMach.BackColor = System.Drawing.SystemColors.Window
        Me.txtMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMach.Location = New System.Drawing.Point(92, 30)
        Me.txtMach.Name = "txtMach"
        Me.txtMach.Size = New System.Drawing.Size(75, 22)
        Me.txtMach.TabIndex = 6
        '
        'lblNhipTho
        '
        Me.lblNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhipTho.Location = New System.Drawing.Point(246, 58)
        Me.lblNhipTho.LrHienDauNhac = False
        Me.lblNhipTho.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhipTho.Name = "lblNhipTho"
        Me.lblNhipTho.Size = New System.Drawing.Size(65, 17)
        Me.lblNhipTho.TabIndex = 14
        Me.lblNhipTho.Text = "Nhịp thở:"
        '
        'txtBoHuyetAp
        '
        Me.txtBoHuyetAp.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBoHuyetAp.Location = New System.Drawing.Point(342, 5)
        Me.txtBoHuyetAp.Name = "txtBoHuyetAp"
        Me.txtBoHuyetAp.Size = New System.Drawing.Size(124, 22)
        Me.txtBoHuyetAp.TabIndex = 4
        '
        'txtNhipTho
        '
        Me.txtNhipTho.BackColor = System.Drawing.SystemColors.Window
    End Sub
End Class
