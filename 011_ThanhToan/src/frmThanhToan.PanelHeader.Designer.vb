Partial Class frmThanhToan
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThanhToan))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        CType(Me.btnXuTriDieuDinh, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnXuTriDieuDinh.SplitImage"), System.Drawing.Image)
        Me.btnXuTriDieuDinh.TabIndex = 5
        Me.btnXuTriDieuDinh.Text = "Điều chỉnh chi phí"
        CType(Me.btnXuTriDieuDinh, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXuTriDieuDinh, "Điều chỉnh chi phí")
        Me.btnXuTriDieuDinh.UseVisualStyleBackColor = True
        CType(Me.btnXuTriMuaDichVu, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.DV
        CType(Me.btnXuTriMuaDichVu, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuTriMuaDichVu.Location = New System.Drawing.Point(3, 141)
        Me.btnXuTriMuaDichVu.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnXuTriMuaDichVu.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriMuaDichVu.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriMuaDichVu.Name = "btnXuTriMuaDichVu"
        Me.btnXuTriMuaDichVu.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnXuTriMuaDichVu, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnXuTriMuaDichVu, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnXuTriMuaDichVu.SplitImage"), System.Drawing.Image)
        Me.btnXuTriMuaDichVu.TabIndex = 4
        Me.btnXuTriMuaDichVu.Text = "Dịch vụ yêu cầu"
        CType(Me.btnXuTriMuaDichVu, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXuTriMuaDichVu, "Dịch vụ yêu cầu (F3 hoặc Control + D)")
        Me.btnXuTriMuaDichVu.UseVisualStyleBackColor = True
        CType(Me.btnXuTriCongNo, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.CN
        CType(Me.btnXuTriCongNo, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuTriCongNo.Location = New System.Drawing.Point(3, 108)
        Me.btnXuTriCongNo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnXuTriCongNo.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriCongNo.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriCongNo.Name = "btnXuTriCongNo"
        Me.btnXuTriCongNo.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnXuTriCongNo, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnXuTriCongNo, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnXuTriCongNo.SplitImage"), System.Drawing.Image)
        Me.btnXuTriCongNo.TabIndex = 3
        Me.btnXuTriCongNo.Text = "Đánh dấu công nợ"
        CType(Me.btnXuTriCongNo, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXuTriCongNo, "Đánh dấu các chi phí là công nợ")
        Me.btnXuTriCongNo.UseVisualStyleBackColor = True
        CType(Me.btnXuTriThuTien, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.ThuTien
        CType(Me.btnXuTriThuTien, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuTriThuTien.Location = New System.Drawing.Point(3, 69)
        Me.btnXuTriThuTien.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnXuTriThuTien.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriThuTien.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriThuTien.Name = "btnXuTriThuTien"
        Me.btnXuTriThuTien.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnXuTriThuTien, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnXuTriThuTien, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnXuTriThuTien.SplitImage"), System.Drawing.Image)
        Me.btnXuTriThuTien.TabIndex = 2
        Me.btnXuTriThuTien.Text = "Tự động lập phiếu thu"
        CType(Me.btnXuTriThuTien, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXuTriThuTien, "Tự động lập phiếu thu tiền cho bệnh nhân (Control + 1)")
        Me.btnXuTriThuTien.UseVisualStyleBackColor = True
        CType(Me.btnXuTriTamUng, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.TamUng
        CType(Me.btnXuTriTamUng, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuTriTamUng.Location = New System.Drawing.Point(3, 36)
        Me.btnXuTriTamUng.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnXuTriTamUng.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriTamUng.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriTamUng.Name = "btnXuTriTamUng"
        Me.btnXuTriTamUng.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnXuTriTamUng, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnXuTriTamUng, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnXuTriTamUng.SplitImage"), System.Drawing.Image)
        Me.btnXuTriTamUng.TabIndex = 1
        Me.btnXuTriTamUng.Text = "Lập phiếu tạm ứng"
        CType(Me.btnXuTriTamUng, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXuTriTamUng, "Lập phiếu tạm ứng cho bệnh nhân (Control + 2)")
        Me.btnXuTriTamUng.UseVisualStyleBackColor = True
        CType(Me.btnXuTriChiTien, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.ChiTien
        CType(Me.btnXuTriChiTien, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuTriChiTien.Location = New System.Drawing.Point(3, 3)
        Me.btnXuTriChiTien.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnXuTriChiTien.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriChiTien.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriChiTien.Name = "btnXuTriChiTien"
        Me.btnXuTriChiTien.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnXuTriChiTien, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnXuTriChiTien, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnXuTriChiTien.SplitImage"), System.Drawing.Image)
        Me.btnXuTriChiTien.TabIndex = 0
        Me.btnXuTriChiTien.Text = "Tự động lập phiếu chi"
        CType(Me.btnXuTriChiTien, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXuTriChiTien, "Lập phiếu chi cho bệnh nhân (Control + 3)")
        Me.btnXuTriChiTien.UseVisualStyleBackColor = True
        '
        'lblTienCom
        '
        Me.lblTienCom.Location = New System.Drawing.Point(4, 5)
        Me.lblTienCom.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTienCom.Name = "lblTienCom"
        Me.lblTienCom.Size = New System.Drawing.Size(70, 17)
        Me.lblTienCom.TabIndex = 0
        Me.lblTienCom.Text = "Tiền cơm"
        Me.ToolTip.SetToolTip(Me.lblTienCom, "Tiền cơm")
        '
        'btnChonTongCP
        '
        Me.btnChonTongCP.DropDownMenu = Me.cmsTongChiPhi
        Me.btnChonTongCP.FlatAppearance.BorderSize = 0
        CType(Me.btnChonTongCP, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChonTongCP.Location = New System.Drawing.Point(888, 537)
        Me.btnChonTongCP.Margin = New System.Windows.Forms.Padding(0)
        Me.btnChonTongCP.Name = "btnChonTongCP"
        Me.btnChonTongCP.Size = New System.Drawing.Size(20, 20)
        CType(Me.btnChonTongCP, LrSystemCore.SplitButtonBase).SplitButtonFill = True
        CType(Me.btnChonTongCP, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnChonTongCP.SplitImage"), System.Drawing.Image)
        Me.btnChonTongCP.TabIndex = 30
        CType(Me.btnChonTongCP, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnChonTongCP, "Chọn loại tiền để hiển thị")
        '
        'cmsTongChiPhi
        '
        Me.cmsTongChiPhi.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTongChiPhi, Me.mnuTongVienPhi, Me.mnuTongVpCoDc})
        Me.cmsTongChiPhi.Name = "cmsTongChiPhi"
        Me.cmsTongChiPhi.Size = New System.Drawing.Size(413, 70)
        '
        'mnuTongChiPhi
        '
        Me.mnuTongChiPhi.Checked = True
        Me.mnuTongChiPhi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTongChiPhi.Name = "mnuTongChiPhi"
        Me.mnuTongChiPhi.Size = New System.Drawing.Size(412, 22)
        Me.mnuTongChiPhi.Text = "Tổng chi phí"
        '
        'mnuTongVienPhi
        '
        Me.mnuTongVienPhi.Name = "mnuTongVienPhi"
        Me.mnuTongVienPhi.Size = New System.Drawing.Size(412, 22)
        Me.mnuTongVienPhi.Text = "Tổng viện phí (Tổng chi phí + Tiền chênh DV)"
        '
        'mnuTongVpCoDc
        '
        Me.mnuTongVpCoDc.Name = "mnuTongVpCoDc"
        Me.mnuTongVpCoDc.Size = New System.Drawing.Size(412, 22)
        Me.mnuTongVpCoDc.Text = "Tổng viện phí có ĐC (Tổn chi phí + Tiền chênh DV + Điều chỉnh)"
        '
        'btnSuaThangQT
        '
        Me.btnSuaThangQT.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnSuaThangQT.FlatAppearance.BorderSize = 0
        Me.btnSuaThangQT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaThangQT.Image = My.Resources.Resources.SuaThangQT
        Me.btnSuaThangQT.Location = New System.Drawing.Point(58, 5)
        Me.btnSuaThangQT.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnSuaThangQT.Name = "btnSuaThangQT"
        Me.btnSuaThangQT.Size = New System.Drawing.Size(25, 25)
        Me.btnSuaThangQT.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.btnSuaThangQT, "Sửa tháng/năm quyết toán để đẩy XML")
        Me.btnSuaThangQT.UseVisualStyleBackColor = True
        '
        'btnXacNhanTronVien
        '
        CType(Me.btnXacNhanTronVien, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.TronVien
        CType(Me.btnXacNhanTronVien, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXacNhanTronVien.Location = New System.Drawing.Point(3, 207)
        Me.btnXacNhanTronVien.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnXacNhanTronVien.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnXacNhanTronVien.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnXacNhanTronVien.Name = "btnXacNhanTronVien"
        Me.btnXacNhanTronVien.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnXacNhanTronVien, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnXacNhanTronVien, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnXacNhanTronVien.SplitImage"), System.Drawing.Image)
        Me.btnXacNhanTronVien.TabIndex = 6
        Me.btnXacNhanTronVien.Text = "Xác nhận trốn viện"
        CType(Me.btnXacNhanTronVien, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXacNhanTronVien, "Xác nhận bệnh nhân trốn viện")
        Me.btnXacNhanTronVien.UseVisualStyleBackColor = True
        '
        'lblExText1
        '
        Me.lblExText1.Location = New System.Drawing.Point(4, 6)
        Me.lblExText1.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblExText1.Name = "lblExText1"
        Me.lblExText1.Size = New System.Drawing.Size(88, 18)
        Me.lblExText1.TabIndex = 0
        Me.lblExText1.Text = "ExText1"
        Me.ToolTip.SetToolTip(Me.lblExText1, "Tổng tiền thu chi sau thanh toán")
        '
        'Button2
        '
        Me.Button2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button2.Enabled = False
        Me.Button2.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button2.FlatAppearance.BorderSize = 0
        Me.Button2.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button2.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button2.Location = New System.Drawing.Point(196, 2)
        Me.Button2.Margin = New System.Windows.Forms.Padding(0, 2, 2, 2)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(23, 23)
        Me.Button2.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.Button2, "Điều chỉnh tổng chi phí")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'lblExText2
        '
        Me.lblExText2.Location = New System.Drawing.Point(4, 6)
        Me.lblExText2.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblExText2.Name = "lblExText2"
        Me.lblExText2.Size = New System.Drawing.Size(101, 17)
        Me.lblExText2.TabIndex = 0
        Me.lblExText2.Text = "ExText2"
        Me.ToolTip.SetToolTip(Me.lblExText2, "tổng tiền bệnh nhân thanh toán cho các chi phí cùng chi trả")
        '
        'lblExText3
        '
        Me.lblExText3.Location = New System.Drawing.Point(4, 6)
        Me.lblExText3.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblExText3.Name = "lblExText3"
        Me.lblExText3.Size = New System.Drawing.Size(80, 17)
        Me.lblExText3.TabIndex = 0
        Me.lblExText3.Text = "ExText3"
        Me.ToolTip.SetToolTip(Me.lblExText3, "Tiền trừ + Tiền BN100% + Tiền BH100%")
        '
        'lblExText4
        '
        Me.lblExText4.Location = New System.Drawing.Point(4, 6)
        Me.lblExText4.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblExText4.Name = "lblExText4"
        Me.lblExText4.Size = New System.Drawing.Size(70, 17)
        Me.lblExText4.TabIndex = 0
        Me.lblExText4.Text = "ExText4"
        Me.ToolTip.SetToolTip(Me.lblExText4, "Tiền cơm")
        '
        'Button4
        '
        Me.Button4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.Button4.Enabled = False
        Me.Button4.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button4.FlatAppearance.BorderSize = 0
        Me.Button4.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button4.Location = New System.Drawing.Point(190, 2)
        Me.Button4.Margin = New System.Windows.Forms.Padding(0, 2, 2, 2)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(23, 23)
        Me.Button4.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.Button4, "Điều chỉnh tổng chi phí")
        Me.Button4.UseVisualStyleBackColor = True
        '
        'btnHoaDonDT
        '
        Me.btnHoaDonDT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnHoaDonDT.FlatAppearance.BorderSize = 0
        Me.btnHoaDonDT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnHoaDonDT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHoaDonDT.Image = My.Resources.Resources.HoaDonDT
        Me.btnHoaDonDT.Location = New System.Drawing.Point(1, 1)
        Me.btnHoaDonDT.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnHoaDonDT.Name = "btnHoaDonDT"
        Me.btnHoaDonDT.Size = New System.Drawing.Size(25, 25)
        Me.btnHoaDonDT.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnHoaDonDT, "Mở cửa sổ hóa đơn điện tử ")
        Me.btnHoaDonDT.UseVisualStyleBackColor = True
        '
        'btnNorrodorPay
        '
        Me.btnNorrodorPay.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNorrodorPay.FlatAppearance.BorderSize = 0
        Me.btnNorrodorPay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnNorrodorPay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNorrodorPay.Image = CType(resources.GetObject("btnNorrodorPay.Image"), System.Drawing.Image)
        Me.btnNorrodorPay.Location = New System.Drawing.Point(26, 1)
        Me.btnNorrodorPay.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnNorrodorPay.Name = "btnNorrodorPay"
        Me.btnNorrodorPay.Size = New System.Drawing.Size(25, 25)
        Me.btnNorrodorPay.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnNorrodorPay, "Mở cửa sổ thanh toán qua NorrodorPay")
        Me.btnNorrodorPay.UseVisualStyleBackColor = True
        '
        'btnMBBank
        '
        Me.btnMBBank.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMBBank.FlatAppearance.BorderSize = 0
        Me.btnMBBank.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnMBBank.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMBBank.Image = My.Resources.Resources.Banking
        Me.btnMBBank.Location = New System.Drawing.Point(51, 1)
        Me.btnMBBank.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnMBBank.Name = "btnMBBank"
        Me.btnMBBank.Size = New System.Drawing.Size(25, 25)
        Me.btnMBBank.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnMBBank, "Thanh toán qua ngân hàng")
        Me.btnMBBank.UseVisualStyleBackColor = True
        '
        'btnGiamDinh
        '
        Me.btnGiamDinh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGiamDinh.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnGiamDinh.FlatAppearance.BorderSize = 0
        Me.btnGiamDinh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGiamDinh.Image = My.Resources.Resources.GiamDinh
        Me.btnGiamDinh.Location = New System.Drawing.Point(58, 5)
        Me.btnGiamDinh.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnGiamDinh.Name = "btnGiamDinh"
        Me.btnGiamDinh.Size = New System.Drawing.Size(25, 25)
        Me.btnGiamDinh.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnGiamDinh, "Giám định BHYT")
        Me.btnGiamDinh.UseVisualStyleBackColor = True
        '
        'btnKyVanTayBN
        '
        Me.btnKyVanTayBN.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnKyVanTayBN.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnKyVanTayBN.FlatAppearance.BorderSize = 0
        Me.btnKyVanTayBN.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKyVanTayBN.Image = My.Resources.Resources.Fingerprint
        Me.btnKyVanTayBN.Location = New System.Drawing.Point(1, 3)
        Me.btnKyVanTayBN.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.btnKyVanTayBN.Name = "btnKyVanTayBN"
        Me.btnKyVanTayBN.Size = New System.Drawing.Size(25, 25)
        Me.btnKyVanTayBN.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnKyVanTayBN, "Kí vân tay của bệnh nhân lên bảng kê")
        Me.btnKyVanTayBN.UseVisualStyleBackColor = True
        '
        'btnKySoNV
        '
        Me.btnKySoNV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnKySoNV.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnKySoNV.FlatAppearance.BorderSize = 0
        Me.btnKySoNV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKySoNV.Image = My.Resources.Resources.DigitalSign
        Me.btnKySoNV.Location = New System.Drawing.Point(26, 3)
        Me.btnKySoNV.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnKySoNV.Name = "btnKySoNV"
        Me.btnKySoNV.Size = New System.Drawing.Size(25, 25)
        Me.btnKySoNV.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnKySoNV, "Kế toán kí bảng kê (F10)")
        Me.btnKySoNV.UseVisualStyleBackColor = True
        '
        'lblPhong
        '
        Me.lblPhong.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblPhong.AutoSize = True
        Me.lblPhong.Location = New System.Drawing.Point(201, 8)
        Me.lblPhong.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblPhong.Name = "lblPhong"
        Me.lblPhong.Size = New System.Drawing.Size(47, 16)
        Me.lblPhong.TabIndex = 7
        Me.lblPhong.Text = "&Phòng"
        Me.ToolTip.SetToolTip(Me.lblPhong, "Phòng phát sinh chi phí")
        '
        'btnGoiBenhNhan
        '
        Me.btnGoiBenhNhan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnGoiBenhNhan.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnGoiBenhNhan.FlatAppearance.BorderSize = 0
        Me.btnGoiBenhNhan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGoiBenhNhan.Image = My.Resources.Resources.Goibenhnhan
        Me.btnGoiBenhNhan.Location = New System.Drawing.Point(83, 5)
        Me.btnGoiBenhNhan.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnGoiBenhNhan.Name = "btnGoiBenhNhan"
        Me.btnGoiBenhNhan.Size = New System.Drawing.Size(25, 25)
        Me.btnGoiBenhNhan.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnGoiBenhNhan, "Gọi bệnh nhân")
        Me.btnGoiBenhNhan.UseVisualStyleBackColor = True
        '
        'btnCheckin130
        '
        Me.btnCheckin130.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnCheckin130.FlatAppearance.BorderSize = 0
        Me.btnCheckin130.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCheckin130.Image = My.Resources.Resources.Checkin
        Me.btnCheckin130.Location = New System.Drawing.Point(83, 5)
        Me.btnCheckin130.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnCheckin130.Name = "btnCheckin130"
        Me.btnCheckin130.Size = New System.Drawing.Size(25, 25)
        Me.btnCheckin130.TabIndex = 14
        Me.ToolTip.SetToolTip(Me.btnCheckin130, "Bệnh nhân chưa được Checkin XML 130" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bấm vào đây để Checkin cho bệnh nhân")
        Me.btnCheckin130.UseVisualStyleBackColor = True
        '
        'btnKhoaRaVien
        '
        CType(Me.btnKhoaRaVien, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.lock
        CType(Me.btnKhoaRaVien, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKhoaRaVien.Location = New System.Drawing.Point(3, 312)
        Me.btnKhoaRaVien.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnKhoaRaVien.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnKhoaRaVien.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnKhoaRaVien.Name = "btnKhoaRaVien"
        Me.btnKhoaRaVien.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnKhoaRaVien, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnKhoaRaVien, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnKhoaRaVien.SplitImage"), System.Drawing.Image)
        Me.btnKhoaRaVien.TabIndex = 9
        Me.btnKhoaRaVien.Text = "Khóa ra viện"
        CType(Me.btnKhoaRaVien, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnKhoaRaVien, "Khóa ra riện")
        Me.btnKhoaRaVien.UseVisualStyleBackColor = True
        '
        'btnKySoKhoaRV
        '
        Me.btnKySoKhoaRV.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnKySoKhoaRV.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnKySoKhoaRV.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnKySoKhoaRV.FlatAppearance.BorderSize = 0
        Me.btnKySoKhoaRV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKySoKhoaRV.Image = My.Resources.Resources.DigitalSign
        Me.btnKySoKhoaRV.Location = New System.Drawing.Point(163, 379)
        Me.btnKySoKhoaRV.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnKySoKhoaRV.Name = "btnKySoKhoaRV"
        Me.btnKySoKhoaRV.Size = New System.Drawing.Size(25, 25)
        Me.btnKySoKhoaRV.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnKySoKhoaRV, "Ký số khóa ra viện")
        Me.btnKySoKhoaRV.UseVisualStyleBackColor = True
        '
        'btnDangKyLai
        '
        CType(Me.btnDangKyLai, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.Clone
        CType(Me.btnDangKyLai, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDangKyLai.Location = New System.Drawing.Point(3, 345)
        Me.btnDangKyLai.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnDangKyLai.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnDangKyLai.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnDangKyLai.Name = "btnDangKyLai"
        Me.btnDangKyLai.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnDangKyLai, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnDangKyLai, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnDangKyLai.SplitImage"), System.Drawing.Image)
        Me.btnDangKyLai.TabIndex = 10
        Me.btnDangKyLai.Text = "Đăng ký lại + Tạm thu"
        CType(Me.btnDangKyLai, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnDangKyLai, "Đăng kí lại cho bệnh nhân và tạm thu cho lần đăng kí mới")
        Me.btnDangKyLai.UseVisualStyleBackColor = True
        '
        'btnDonThuoc
        '
        Me.btnDonThuoc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDonThuoc.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnDonThuoc.FlatAppearance.BorderSize = 0
        Me.btnDonThuoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDonThuoc.Image = CType(resources.GetObject("btnDonThuoc.Image"), System.Drawing.Image)
        Me.btnDonThuoc.Location = New System.Drawing.Point(1, 4)
        Me.btnDonThuoc.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnDonThuoc.Name = "btnDonThuoc"
        Me.btnDonThuoc.Size = New System.Drawing.Size(25, 25)
        Me.btnDonThuoc.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.btnDonThuoc, "Bệnh nhân không có đơn thuốc nào đã duyệt")
        Me.btnDonThuoc.UseVisualStyleBackColor = True
        '
        'fpnExButton
        '
        Me.fpnExButton.AutoSize = True
        Me.fpnExButton.Controls.Add(Me.btnXuTri)
        Me.fpnExButton.Controls.Add(Me.fpnButtonBlock0)
        Me.fpnExButton.Controls.Add(Me.fpnButtonBlock1)
        Me.fpnExButton.Controls.Add(Me.fpnButtonBlock2)
        Me.fpnExButton.Controls.Add(Me.fpnButtonBlock3)
        Me.fpnExButton.Controls.Add(Me.fpnButtonBlock4)
        Me.fpnExButton.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnExButton.Location = New System.Drawing.Point(0, 0)
        Me.fpnExButton.Name = "fpnExButton"
        Me.fpnExButton.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnExButton.Size = New System.Drawing.Size(582, 36)
        Me.fpnExButton.TabIndex = 1
        Me.fpnExButton.WrapContents = False
        '
        'btnXuTri
        '
        Me.btnXuTri.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnKySoKhoaRV)
        Me.btnXuTri.ExPanel.Controls.Add(Me.fpnXuTri)
        Me.btnXuTri.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnXuTri.ExPanel.Location = New System.Drawing.Point(6, 241)
        Me.btnXuTri.ExPanel.Name = "ExPanel"
        Me.btnXuTri.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnXuTri.ExPanel.Size = New System.Drawing.Size(193, 407)
        Me.btnXuTri.ExPanel.TabIndex = 0
        Me.btnXuTri.ExPanelSize = New System.Drawing.Size(193, 407)
        CType(Me.btnXuTri, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.XuTri
        CType(Me.btnXuTri, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuTri.Location = New System.Drawing.Point(6, 3)
        Me.btnXuTri.MaximumSize = New System.Drawing.Size(75, 30)
        Me.btnXuTri.MinimumSize = New System.Drawing.Size(75, 30)
        Me.btnXuTri.Name = "btnXuTri"
        Me.btnXuTri.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnXuTri.PopupAutoClose = False
        Me.btnXuTri.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnXuTri.PopupMovable = True
        Me.btnXuTri.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.btnXuTri.Size = New System.Drawing.Size(75, 30)
        CType(Me.btnXuTri, LrSystemCore.SplitButtonBase).SplitButtonMouseThrough = True
        CType(Me.btnXuTri, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnXuTri.SplitImage"), System.Drawing.Image)
        CType(Me.btnXuTri, LrSystemCore.SplitButtonBase).SplitLineVisible = False
        Me.btnXuTri.TabIndex = 0
        Me.btnXuTri.Text = "Xử trí"
        CType(Me.btnXuTri, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXuTri.Visible = False
        '
        'fpnXuTri
        '
        Me.fpnXuTri.AutoSize = True
        Me.fpnXuTri.Controls.Add(Me.btnDangKyLai)
        Me.fpnXuTri.Controls.Add(Me.btnKhoaRaVien)
        Me.fpnXuTri.Controls.Add(Me.btnKetThuKham)
        Me.fpnXuTri.Controls.Add(Me.btnXacNhanTtGoi)
        Me.fpnXuTri.Controls.Add(Me.LblXuTriSpacerFirst)
        Me.fpnXuTri.Controls.Add(Me.btnXacNhanTronVien)
        Me.fpnXuTri.Controls.Add(Me.btnXuTriDieuDinh)
        Me.fpnXuTri.Controls.Add(Me.btnXuTriMuaDichVu)
        Me.fpnXuTri.Controls.Add(Me.btnXuTriCongNo)
        Me.fpnXuTri.Controls.Add(Me.LblXuTriSpacerSecond)
        Me.fpnXuTri.Controls.Add(Me.btnXuTriThuTien)
        Me.fpnXuTri.Controls.Add(Me.btnXuTriTamUng)
        Me.fpnXuTri.Controls.Add(Me.btnXuTriChiTien)
        Me.fpnXuTri.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnXuTri.FlowDirection = System.Windows.Forms.FlowDirection.BottomUp
        Me.fpnXuTri.Location = New System.Drawing.Point(1, 1)
        Me.fpnXuTri.Name = "fpnXuTri"
        Me.fpnXuTri.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.fpnXuTri.Size = New System.Drawing.Size(191, 378)
        Me.fpnXuTri.TabIndex = 0
        Me.fpnXuTri.WrapContents = False
        '
        'btnKetThuKham
        '
        CType(Me.btnKetThuKham, LrSystemCore.SplitButtonBase).Image = My.Resources.Resources.Huyduyet
        CType(Me.btnKetThuKham, LrSystemCore.SplitButtonBase).ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKetThuKham.Location = New System.Drawing.Point(3, 279)
        Me.btnKetThuKham.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnKetThuKham.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnKetThuKham.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnKetThuKham.Name = "btnKetThuKham"
        Me.btnKetThuKham.Size = New System.Drawing.Size(185, 30)
        CType(Me.btnKetThuKham, LrSystemCore.SplitButtonBase).SplitButtonVisible = False
        CType(Me.btnKetThuKham, LrSystemCore.SplitButtonBase).SplitImage = CType(resources.GetObject("btnKetThuKham.SplitImage"), System.Drawing.Image)
        Me.btnKetThuKham.TabIndex = 8
        Me.btnKetThuKham.Text = "Kết thúc khám bệnh"
        CType(Me.btnKetThuKham, LrSystemCore.SplitButtonBase).TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnKetThuKham.UseVisualStyleBackColor = True
        '
        'LblXuTriSpacerFirst
        '
        Me.LblXuTriSpacerFirst.BackColor = System.Drawing.Color.Silver
        Me.LblXuTriSpacerFirst.Location = New System.Drawing.Point(3, 241)
        Me.LblXuTriSpacerFirst.Margin = New System.Windows.Forms.Padding(3, 4, 3, 1)
        Me.LblXuTriSpacerFirst.Name = "lblXuTriSp1"
        Me.LblXuTriSpacerFirst.Size = New System.Drawing.Size(185, 1)
        Me.LblXuTriSpacerFirst.TabIndex = 2
        '
        'LblXuTriSpacerSecond
        '
        Me.LblXuTriSpacerSecond.BackColor = System.Drawing.Color.Silver
        Me.LblXuTriSpacerSecond.Location = New System.Drawing.Point(3, 103)
        Me.LblXuTriSpacerSecond.Margin = New System.Windows.Forms.Padding(3, 4, 3, 1)
        Me.LblXuTriSpacerSecond.Name = "lblXuTriSp2"
        Me.LblXuTriSpacerSecond.Size = New System.Drawing.Size(185, 1)
        Me.LblXuTriSpacerSecond.TabIndex = 9
        '
        'fpnButtonBlock0
        '
        Me.fpnButtonBlock0.AutoSize = True
        Me.fpnButtonBlock0.Controls.Add(Me.lblSpXuTri)
        Me.fpnButtonBlock0.Controls.Add(Me.btnLoc)
        Me.fpnButtonBlock0.Controls.Add(Me.btnLocDsBenhNhan)
        Me.fpnButtonBlock0.Controls.Add(Me.btnKtHangNgay)
        Me.fpnButtonBlock0.Controls.Add(Me.btnKhoaSo)
        Me.fpnButtonBlock0.Location = New System.Drawing.Point(84, 0)
        Me.fpnButtonBlock0.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnButtonBlock0.MinimumSize = New System.Drawing.Size(0, 36)
        Me.fpnButtonBlock0.Name = "fpnButtonBlock0"
        Me.fpnButtonBlock0.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnButtonBlock0.Size = New System.Drawing.Size(109, 36)
        Me.fpnButtonBlock0.TabIndex = 1
        Me.fpnButtonBlock0.WrapContents = False
        '
        'lblSpXuTri
        '
        Me.lblSpXuTri.BackColor = System.Drawing.Color.Silver
        Me.lblSpXuTri.Location = New System.Drawing.Point(4, 11)
        Me.lblSpXuTri.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.lblSpXuTri.Name = "lblSpXuTri"
        Me.lblSpXuTri.Size = New System.Drawing.Size(1, 16)
        Me.lblSpXuTri.TabIndex = 4
        '
        'fpnButtonBlock1
        '
        Me.fpnButtonBlock1.AutoSize = True
        Me.fpnButtonBlock1.Controls.Add(Me.Label8)
        Me.fpnButtonBlock1.Controls.Add(Me.btnThuTien)
        Me.fpnButtonBlock1.Controls.Add(Me.btnTamUng)
        Me.fpnButtonBlock1.Controls.Add(Me.btnChiTien)
        Me.fpnButtonBlock1.Location = New System.Drawing.Point(193, 0)
        Me.fpnButtonBlock1.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnButtonBlock1.MinimumSize = New System.Drawing.Size(0, 36)
        Me.fpnButtonBlock1.Name = "fpnButtonBlock1"
        Me.fpnButtonBlock1.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnButtonBlock1.Size = New System.Drawing.Size(84, 36)
        Me.fpnButtonBlock1.TabIndex = 2
        Me.fpnButtonBlock1.WrapContents = False
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.Silver
        Me.Label8.Location = New System.Drawing.Point(4, 11)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(1, 16)
        Me.Label8.TabIndex = 4
        '
        'fpnButtonBlock2
        '
        Me.fpnButtonBlock2.AutoSize = True
        Me.fpnButtonBlock2.Controls.Add(Me.Label17)
        Me.fpnButtonBlock2.Controls.Add(Me.btnDieuChinh)
        Me.fpnButtonBlock2.Controls.Add(Me.btnMuaDichVu)
        Me.fpnButtonBlock2.Controls.Add(Me.btnCongNo)
        Me.fpnButtonBlock2.Location = New System.Drawing.Point(277, 0)
        Me.fpnButtonBlock2.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnButtonBlock2.MinimumSize = New System.Drawing.Size(0, 36)
        Me.fpnButtonBlock2.Name = "fpnButtonBlock2"
        Me.fpnButtonBlock2.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnButtonBlock2.Size = New System.Drawing.Size(84, 36)
        Me.fpnButtonBlock2.TabIndex = 3
        Me.fpnButtonBlock2.WrapContents = False
        '
        'Label17
        '
        Me.Label17.BackColor = System.Drawing.Color.Silver
        Me.Label17.Location = New System.Drawing.Point(4, 11)
        Me.Label17.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(1, 16)
        Me.Label17.TabIndex = 7
        '
        'fpnButtonBlock3
        '
        Me.fpnButtonBlock3.AutoSize = True
        Me.fpnButtonBlock3.Controls.Add(Me.Label9)
        Me.fpnButtonBlock3.Controls.Add(Me.btnXml)
        Me.fpnButtonBlock3.Controls.Add(Me.btnChonXuatXml)
        Me.fpnButtonBlock3.Controls.Add(Me.btnSuaThangQT)
        Me.fpnButtonBlock3.Controls.Add(Me.btnCheckin130)
        Me.fpnButtonBlock3.Location = New System.Drawing.Point(361, 0)
        Me.fpnButtonBlock3.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnButtonBlock3.MinimumSize = New System.Drawing.Size(0, 36)
        Me.fpnButtonBlock3.Name = "fpnButtonBlock3"
        Me.fpnButtonBlock3.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnButtonBlock3.Size = New System.Drawing.Size(109, 36)
        Me.fpnButtonBlock3.TabIndex = 4
        Me.fpnButtonBlock3.WrapContents = False
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Silver
        Me.Label9.Location = New System.Drawing.Point(4, 11)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(1, 16)
        Me.Label9.TabIndex = 10
        '
        'fpnButtonBlock4
        '
        Me.fpnButtonBlock4.AutoSize = True
        Me.fpnButtonBlock4.Controls.Add(Me.Label10)
        Me.fpnButtonBlock4.Controls.Add(Me.btnChupAnhLuu)
        Me.fpnButtonBlock4.Controls.Add(Me.btnCheckCongBH)
        Me.fpnButtonBlock4.Controls.Add(Me.btnGiamDinh)
        Me.fpnButtonBlock4.Controls.Add(Me.btnGoiBenhNhan)
        Me.fpnButtonBlock4.Location = New System.Drawing.Point(470, 0)
        Me.fpnButtonBlock4.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnButtonBlock4.MinimumSize = New System.Drawing.Size(0, 36)
        Me.fpnButtonBlock4.Name = "fpnButtonBlock4"
        Me.fpnButtonBlock4.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.fpnButtonBlock4.Size = New System.Drawing.Size(109, 36)
        Me.fpnButtonBlock4.TabIndex = 5
        Me.fpnButtonBlock4.WrapContents = False
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(4, 11)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(1, 16)
        Me.Label10.TabIndex = 0
        '
        'lblExText0
        '
        Me.lblExText0.Location = New System.Drawing.Point(4, 6)
        Me.lblExText0.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblExText0.Name = "lblExText0"
        Me.lblExText0.Size = New System.Drawing.Size(82, 18)
        Me.lblExText0.TabIndex = 0
        Me.lblExText0.Text = "ExText0"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.uctHanhChinh)
        Me.pnlHeader.Controls.Add(Me.fpnExButtons)
        Me.pnlHeader.Controls.Add(Me.fpnThanhToan)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(1484, 30)
        Me.pnlHeader.TabIndex = 0
        '
        'uctHanhChinh
        '
        Me.uctHanhChinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctHanhChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctHanhChinh.HienMaBN = True
        Me.uctHanhChinh.Location = New System.Drawing.Point(0, 0)
        Me.uctHanhChinh.Name = "uctHanhChinh"
        Me.uctHanhChinh.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.uctHanhChinh.Size = New System.Drawing.Size(808, 30)
        Me.uctHanhChinh.TabIndex = 0
        '
        'fpnExButtons
        '
        Me.fpnExButtons.AutoSize = True
        Me.fpnExButtons.Controls.Add(Me.Label16)
        Me.fpnExButtons.Controls.Add(Me.btnThanhToanLai)
        Me.fpnExButtons.Controls.Add(Me.btnDuyetLamCLS)
        Me.fpnExButtons.Controls.Add(Me.btnTinhLaiChenh)
        Me.fpnExButtons.Controls.Add(Me.Label12)
        Me.fpnExButtons.Controls.Add(Me.btnBenhNhanXa)
        Me.fpnExButtons.Controls.Add(Me.btnBH100)
        Me.fpnExButtons.Controls.Add(Me.btnPhuNu)
        Me.fpnExButtons.Controls.Add(Me.btnDanToc)
        Me.fpnExButtons.Controls.Add(Me.btnNgheo)
        Me.fpnExButtons.Controls.Add(Me.btnSuaThe)
        Me.fpnExButtons.Controls.Add(Me.lblSperator)
        Me.fpnExButtons.Controls.Add(Me.btnShowMore)
        Me.fpnExButtons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnExButtons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnExButtons.Location = New System.Drawing.Point(808, 0)
        Me.fpnExButtons.Name = "fpnExButtons"
        Me.fpnExButtons.Size = New System.Drawing.Size(268, 30)
        Me.fpnExButtons.TabIndex = 1
        Me.fpnExButtons.WrapContents = False
        '
        'Label16
        '
        Me.Label16.BackColor = System.Drawing.Color.Silver
        Me.Label16.Location = New System.Drawing.Point(267, 7)
        Me.Label16.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(1, 16)
        Me.Label16.TabIndex = 14
        '
        'Label12
        '
        Me.Label12.BackColor = System.Drawing.Color.Silver
        Me.Label12.Location = New System.Drawing.Point(185, 7)
        Me.Label12.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(1, 16)
        Me.Label12.TabIndex = 13
        '
        'lblSperator
        '
        Me.lblSperator.BackColor = System.Drawing.Color.Silver
        Me.lblSperator.Location = New System.Drawing.Point(28, 7)
        Me.lblSperator.Margin = New System.Windows.Forms.Padding(0, 7, 3, 0)
        Me.lblSperator.Name = "lblSperator"
        Me.lblSperator.Size = New System.Drawing.Size(1, 16)
        Me.lblSperator.TabIndex = 7
        '
        'fpnThanhToan
        '
        Me.fpnThanhToan.AutoSize = True
        Me.fpnThanhToan.Controls.Add(Me.btnXemLuuVet)
        Me.fpnThanhToan.Controls.Add(Me.lblAiThanhToan)
        Me.fpnThanhToan.Controls.Add(Me.Label4)
        Me.fpnThanhToan.Controls.Add(Me.txtSTT)
        Me.fpnThanhToan.Controls.Add(Me.lblSTT)
        Me.fpnThanhToan.Controls.Add(Me.btnSuaNgayTT)
        Me.fpnThanhToan.Controls.Add(Me.uctNgayTt)
        Me.fpnThanhToan.Controls.Add(Me.Label1)
        Me.fpnThanhToan.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnThanhToan.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnThanhToan.Location = New System.Drawing.Point(1076, 0)
        Me.fpnThanhToan.Name = "fpnThanhToan"
        Me.fpnThanhToan.Size = New System.Drawing.Size(408, 30)
        Me.fpnThanhToan.TabIndex = 2
        Me.fpnThanhToan.WrapContents = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.Silver
        Me.Label4.Location = New System.Drawing.Point(325, 6)
        Me.Label4.Margin = New System.Windows.Forms.Padding(2, 6, 2, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(1, 18)
        Me.Label4.TabIndex = 5
        '
        'uctNgayTt
        '
        Me.uctNgayTt.BackColor = System.Drawing.SystemColors.Window
        Me.uctNgayTt.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctNgayTt.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayTt.Location = New System.Drawing.Point(73, 4)
        Me.uctNgayTt.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.uctNgayTt.Name = "uctNgayTt"
        Me.uctNgayTt.Size = New System.Drawing.Size(124, 22)
        Me.uctNgayTt.TabIndex = 1
        Me.uctNgayTt.Value = New Date(CType(0, Long))
        '
        'dtgChiPhi
        '
        Me.dtgChiPhi.AllowUserToAddRows = False
        Me.dtgChiPhi.AllowUserToOrderColumns = True
        Me.dtgChiPhi.AllowUserToResizeRows = False
        Me.dtgChiPhi.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiPhi.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgChiPhi.ColumnHeadersHeight = 28
        Me.dtgChiPhi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiPhi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcMaHH, Me.dtcMaBHYT, Me.dtcTenHH, Me.dtcSoPhieu, Me.dtcNgayLap, Me.dtcKhoan, Me.dtcSoLuong, Me.dtcDonGia, Me.dtcDonGiaBHYT, Me.dtcTyLe, Me.dtnTren100pt, Me.dtcThanhTienBH, Me.dtcSoLuongxDonGia, Me.dtcThanhTienVP, Me.dtcTienBH, Me.dtcTienBN, Me.dtcTienNK, Me.dtcTienCh, Me.dtcTienDC, Me.dtcTienPT, Me.dtcTienKM, Me.dtcKhoa, Me.dtcBacSy, Me.dtcDonViTinh, Me.dtcDaThu, Me.dtcCongNo})
        Me.dtgChiPhi.ContextMenuStrip = Me.cmsAction
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiPhi.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgChiPhi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiPhi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiPhi.EnableHeadersVisualStyles = False
        Me.dtgChiPhi.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiPhi.Location = New System.Drawing.Point(0, 142)
        Me.dtgChiPhi.Name = "dtgChiPhi"
        Me.dtgChiPhi.ReadOnly = True
        Me.dtgChiPhi.RowHeadersWidth = 24
        Me.dtgChiPhi.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiPhi.Size = New System.Drawing.Size(1484, 363)
        Me.dtgChiPhi.TabIndex = 3
        '
        'cmsAction
        '
        Me.cmsAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChuyenKhoanSang, Me.ToolStripSeparator1, Me.mnuAiLapPhieu, Me.mnuAiKeChiPhi, Me.mnuKhoXuat, Me.ToolStripSeparator3, Me.mnuXemGiaDV, Me.mnuDoiGiaDichVu, Me.ToolStripSeparator4, Me.mnuTlCoPhuThu, Me.ToolStripSeparator2, Me.mnuXoaThuocBN100, Me.mnuSuaThuocBN100, Me.ToolStripSeparator6, Me.mnuGopNhom, Me.ToolStripSeparator5, Me.mnuResetDoRongCot})
        Me.cmsAction.Name = "cmsAction"
        Me.cmsAction.Size = New System.Drawing.Size(233, 282)
        '
        'mnuChuyenKhoanSang
        '
        Me.mnuChuyenKhoanSang.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhoanDeChuyen})
        Me.mnuChuyenKhoanSang.Name = "mnuChuyenKhoanSang"
        Me.mnuChuyenKhoanSang.Size = New System.Drawing.Size(232, 22)
        Me.mnuChuyenKhoanSang.Text = "Chuyển khoản sang"
        '
        'mnuKhoanDeChuyen
        '
        Me.mnuKhoanDeChuyen.Name = "mnuKhoanDeChuyen"
        Me.mnuKhoanDeChuyen.Size = New System.Drawing.Size(194, 22)
        Me.mnuKhoanDeChuyen.Text = "Khoản để chuyển sang"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(229, 6)
        '
        'mnuAiLapPhieu
        '
        Me.mnuAiLapPhieu.Name = "mnuAiLapPhieu"
        Me.mnuAiLapPhieu.Size = New System.Drawing.Size(232, 22)
        Me.mnuAiLapPhieu.Text = "Xem ai lập phiếu"
        '
        'mnuAiKeChiPhi
        '
        Me.mnuAiKeChiPhi.Name = "mnuAiKeChiPhi"
        Me.mnuAiKeChiPhi.Size = New System.Drawing.Size(232, 22)
        Me.mnuAiKeChiPhi.Text = "Xem ai kê chi phí"
        '
        'mnuKhoXuat
        '
        Me.mnuKhoXuat.Name = "mnuKhoXuat"
        Me.mnuKhoXuat.Size = New System.Drawing.Size(232, 22)
        Me.mnuKhoXuat.Text = "Xem kho nào xuất"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(229, 6)
        '
        'mnuXemGiaDV
        '
        Me.mnuXemGiaDV.Name = "mnuXemGiaDV"
        Me.mnuXemGiaDV.Size = New System.Drawing.Size(232, 22)
        Me.mnuXemGiaDV.Text = "Xem giá dịch vụ"
        '
        'mnuDoiGiaDichVu
        '
        Me.mnuDoiGiaDichVu.Name = "mnuDoiGiaDichVu"
        Me.mnuDoiGiaDichVu.Size = New System.Drawing.Size(232, 22)
        Me.mnuDoiGiaDichVu.Text = "Đổi giá dịch vụ"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(229, 6)
        '
        'mnuTlCoPhuThu
        '
        Me.mnuTlCoPhuThu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCoPhuThu, Me.mnuKhongCoPhuThu, Me.mnuPhuThuTheoDM})
        Me.mnuTlCoPhuThu.Name = "mnuTlCoPhuThu"
        Me.mnuTlCoPhuThu.Size = New System.Drawing.Size(232, 22)
        Me.mnuTlCoPhuThu.Text = "Thiết lập có phụ thu"
        '
        'mnuCoPhuThu
        '
        Me.mnuCoPhuThu.Name = "mnuCoPhuThu"
        Me.mnuCoPhuThu.Size = New System.Drawing.Size(157, 22)
        Me.mnuCoPhuThu.Text = "Có"
        '
        'mnuKhongCoPhuThu
        '
        Me.mnuKhongCoPhuThu.Name = "mnuKhongCoPhuThu"
        Me.mnuKhongCoPhuThu.Size = New System.Drawing.Size(157, 22)
        Me.mnuKhongCoPhuThu.Text = "Không"
        '
        'mnuPhuThuTheoDM
        '
        Me.mnuPhuThuTheoDM.Checked = True
        Me.mnuPhuThuTheoDM.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuPhuThuTheoDM.Name = "mnuPhuThuTheoDM"
        Me.mnuPhuThuTheoDM.Size = New System.Drawing.Size(157, 22)
        Me.mnuPhuThuTheoDM.Text = "Theo danh mục"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(229, 6)
        '
        'mnuXoaThuocBN100
        '
        Me.mnuXoaThuocBN100.Name = "mnuXoaThuocBN100"
        Me.mnuXoaThuocBN100.Size = New System.Drawing.Size(232, 22)
        Me.mnuXoaThuocBN100.Text = "Xóa thuốc BN100%"
        '
        'mnuSuaThuocBN100
        '
        Me.mnuSuaThuocBN100.Name = "mnuSuaThuocBN100"
        Me.mnuSuaThuocBN100.Size = New System.Drawing.Size(232, 22)
        Me.mnuSuaThuocBN100.Text = "Sửa số lượng thuốc BN100%..."
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(229, 6)
        '
        'mnuGopNhom
        '
        Me.mnuGopNhom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhongNhom, Me.mnuNhomSoPhieu, Me.mnuNhomKhoan, Me.mnuNhomNgayLap, Me.mnuNhomSoPhieuKhoan, Me.mnuNhomLoaiDichVu})
        Me.mnuGopNhom.Name = "mnuGopNhom"
        Me.mnuGopNhom.Size = New System.Drawing.Size(232, 22)
        Me.mnuGopNhom.Text = "&Gộp nhóm theo"
        '
        'mnuKhongNhom
        '
        Me.mnuKhongNhom.Name = "mnuKhongNhom"
        Me.mnuKhongNhom.Size = New System.Drawing.Size(187, 22)
        Me.mnuKhongNhom.Text = "&Không gộp nhóm"
        '
        'mnuNhomSoPhieu
        '
        Me.mnuNhomSoPhieu.AccessibleName = "sophieu"
        Me.mnuNhomSoPhieu.Name = "mnuNhomSoPhieu"
        Me.mnuNhomSoPhieu.Size = New System.Drawing.Size(187, 22)
        Me.mnuNhomSoPhieu.Text = "Theo số &phiếu"
        '
        'mnuNhomKhoan
        '
        Me.mnuNhomKhoan.AccessibleName = "makhoan"
        Me.mnuNhomKhoan.Checked = True
        Me.mnuNhomKhoan.CheckState = System.Windows.Forms.CheckState.Checked
    End Sub

End Class
