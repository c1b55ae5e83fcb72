Partial Public Class frmThanhToan
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThanhToan))
        Me.btnInPhoi.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInPhoi.FlowPanelCheck.TabIndex = 0
        Me.btnInPhoi.FlowPanelCheck.WrapContents = False
        Me.btnInPhoi.FlowPanelSettings.AutoSize = True
        Me.btnInPhoi.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhoi.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhoi.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhoi.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhoi.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInPhoi.FlowPanelSettings.TabIndex = 0
        Me.btnInPhoi.FlowPanelSettings.WrapContents = False
        Me.btnInPhoi.Image = CType(resources.GetObject("btnInPhoi.Image"), System.Drawing.Image)
        Me.btnInPhoi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhoi.LinkLeGiay.AutoSize = True
        Me.btnInPhoi.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhoi.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoi.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhoi.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInPhoi.LinkLeGiay.TabIndex = 0
        Me.btnInPhoi.LinkLeGiay.TabStop = True
        Me.btnInPhoi.LinkLeGiay.Text = "LG"
        Me.btnInPhoi.LinkLeGiay.Visible = False
        Me.btnInPhoi.LinkLichSu.AutoSize = True
        Me.btnInPhoi.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInPhoi.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoi.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhoi.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhoi.LinkLichSu.TabIndex = 0
        Me.btnInPhoi.LinkLichSu.TabStop = True
        Me.btnInPhoi.LinkLichSu.Text = "LS"
        Me.btnInPhoi.LinkLichSu.Visible = False
        Me.btnInPhoi.LinkThietLap.AutoSize = True
        Me.btnInPhoi.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInPhoi.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoi.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhoi.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhoi.LinkThietLap.TabIndex = 0
        Me.btnInPhoi.LinkThietLap.TabStop = True
        Me.btnInPhoi.LinkThietLap.Text = "TL"
        Me.btnInPhoi.LinkThietLap.Visible = False
        Me.btnInPhoi.Location = New System.Drawing.Point(336, 3)
        Me.btnInPhoi.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInPhoi.MaximumSize = New System.Drawing.Size(110, 30)
        Me.btnInPhoi.MinimumSize = New System.Drawing.Size(110, 30)
        Me.btnInPhoi.Name = "btnInPhoi"
        Me.btnInPhoi.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.btnInPhoi.PanelFooter.Location = New System.Drawing.Point(1, 384)
        Me.btnInPhoi.PanelFooter.Name = "PnlFooter"
        Me.btnInPhoi.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhoi.PanelFooter.Size = New System.Drawing.Size(413, 28)
        Me.btnInPhoi.PanelFooter.TabIndex = 0
        Me.btnInPhoi.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhoi.PanelHeader.Name = "PnlHeader"
        Me.btnInPhoi.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhoi.PanelHeader.Size = New System.Drawing.Size(375, 28)
        Me.btnInPhoi.PanelHeader.TabIndex = 0
        Me.btnInPhoi.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhoi.PanelLeft.Name = "PnlLeft"
        Me.btnInPhoi.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhoi.PanelLeft.TabIndex = 0
        Me.btnInPhoi.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhoi.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhoi.PanelOptions.Name = "PnlOptions"
        Me.btnInPhoi.PanelOptions.Size = New System.Drawing.Size(413, 26)
        Me.btnInPhoi.PanelOptions.TabIndex = 0
        Me.btnInPhoi.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhoi.PanelRight.Name = "PnlRight"
        Me.btnInPhoi.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhoi.PanelRight.TabIndex = 1
        Me.btnInPhoi.PopupActiveBorderColor = Global.System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhoi.PopupDeActiveBorderColor = Global.System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhoi.ShowPopupDirection = LrSystemCore.ShowPopupDirections.AutoSize
        Me.btnInPhoi.Size = New System.Drawing.Size(110, 30)
        Me.btnInPhoi.SplitImage = CType(resources.GetObject("btnInPhoi.SplitImage"), System.Drawing.Image)
        Me.btnInPhoi.TabIndex = 3
        Me.btnInPhoi.Text = "&In bảng kê"
        Me.btnInPhoi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInPhoi, "In bảng kê thanh toán (F9 hoặc Control + P)")
        Me.btnQuyetToan.Image = My.Resources.Resources.Done
        Me.btnQuyetToan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnQuyetToan.Location = New System.Drawing.Point(225, 3)
        Me.btnQuyetToan.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnQuyetToan.MaximumSize = New System.Drawing.Size(108, 30)
        Me.btnQuyetToan.MinimumSize = New System.Drawing.Size(108, 30)
        Me.btnQuyetToan.Name = "btnQuyetToan"
        Me.btnQuyetToan.Size = New System.Drawing.Size(108, 30)
        Me.btnQuyetToan.SplitButtonVisible = False
        Me.btnQuyetToan.SplitImage = CType(resources.GetObject("btnQuyetToan.SplitImage"), System.Drawing.Image)
        Me.btnQuyetToan.TabIndex = 2
        Me.btnQuyetToan.Text = "Quyết toán"
        Me.btnQuyetToan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnQuyetToan, "Đánh dấu quyết toán cho bệnh nhân")
        Me.btnNgoaiDS.Image = My.Resources.Resources.Add
        Me.btnNgoaiDS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNgoaiDS.Location = New System.Drawing.Point(114, 3)
        Me.btnNgoaiDS.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnNgoaiDS.MaximumSize = New System.Drawing.Size(108, 30)
        Me.btnNgoaiDS.MinimumSize = New System.Drawing.Size(108, 30)
        Me.btnNgoaiDS.Name = "btnNgoaiDS"
        Me.btnNgoaiDS.Size = New System.Drawing.Size(108, 30)
        Me.btnNgoaiDS.SplitButtonVisible = False
        Me.btnNgoaiDS.SplitImage = CType(resources.GetObject("btnNgoaiDS.SplitImage"), System.Drawing.Image)
        Me.btnNgoaiDS.TabIndex = 1
        Me.btnNgoaiDS.Text = "Ngoài ĐS"
        Me.btnNgoaiDS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnNgoaiDS, "Xác nhận ngoài định suất cho bệnh nhân")
        Me.btnThanhToan.BtnInPhoi = Me.btnInPhoi
        Me.btnThanhToan.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnThanhToan.ExPanel.Controls.Add(Me.chkDuyetCapDon)
        Me.btnThanhToan.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThanhToan.ExPanel.Location = New System.Drawing.Point(606, 423)
        Me.btnThanhToan.ExPanel.Name = "ExPanel"
        Me.btnThanhToan.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThanhToan.ExPanel.Size = New System.Drawing.Size(350, 225)
        Me.btnThanhToan.ExPanel.TabIndex = 0
        Me.btnThanhToan.ExPanelSize = New System.Drawing.Size(350, 225)
        Me.btnThanhToan.Image = CType(resources.GetObject("btnThanhToan.Image"), System.Drawing.Image)
        Me.btnThanhToan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThanhToan.Location = New System.Drawing.Point(3, 3)
        Me.btnThanhToan.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnThanhToan.MaximumSize = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.MinimumSize = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.Name = "btnThanhToan"
        Me.btnThanhToan.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.btnThanhToan.PopupActiveBorderColor = Global.System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThanhToan.PopupAutoClose = False
        Me.btnThanhToan.PopupDeActiveBorderColor = Global.System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThanhToan.PopupOwnerToolTip = Me.ToolTip
        Me.btnThanhToan.ShowPopupDirection = LrSystemCore.ShowPopupDirections.AutoSize
        Me.btnThanhToan.Size = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.SplitImage = CType(resources.GetObject("btnThanhToan.SplitImage"), System.Drawing.Image)
        Me.btnThanhToan.TabIndex = 0
        Me.btnThanhToan.Text = "Thanh toán"
        Me.btnThanhToan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThanhToan, "Thanh toán ra viện")
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        Me.btnLoc.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLoc.FlatAppearance.BorderSize = 0
        Me.btnLoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoc.Image = My.Resources.Resources.Patients
        Me.btnLoc.Location = New System.Drawing.Point(8, 5)
        Me.btnLoc.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnLoc.Name = "btnLoc"
        Me.btnLoc.Size = New System.Drawing.Size(25, 25)
        Me.btnLoc.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnLoc, "Xem các danh sách bệnh nhân (Control + F).")
        Me.btnLoc.UseVisualStyleBackColor = True
        Me.btnKhoaSo.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnKhoaSo.FlatAppearance.BorderSize = 0
        Me.btnKhoaSo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKhoaSo.Image = My.Resources.Resources.KhoaSo
        Me.btnKhoaSo.Location = New System.Drawing.Point(83, 5)
        Me.btnKhoaSo.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnKhoaSo.Name = "btnKhoaSo"
        Me.btnKhoaSo.Size = New System.Drawing.Size(25, 25)
        Me.btnKhoaSo.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnKhoaSo, "Khóa sổ thanh toán")
        Me.btnKhoaSo.UseVisualStyleBackColor = True
        Me.btnKtHangNgay.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnKtHangNgay.FlatAppearance.BorderSize = 0
        Me.btnKtHangNgay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKtHangNgay.Image = My.Resources.Resources.KtHangNgay
        Me.btnKtHangNgay.Location = New System.Drawing.Point(58, 5)
        Me.btnKtHangNgay.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnKtHangNgay.Name = "btnKtHangNgay"
        Me.btnKtHangNgay.Size = New System.Drawing.Size(25, 25)
        Me.btnKtHangNgay.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnKtHangNgay, "Kiểm tra hàng ngày")
        Me.btnKtHangNgay.UseVisualStyleBackColor = True
        Me.btnLocDsBenhNhan.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLocDsBenhNhan.FlatAppearance.BorderSize = 0
        Me.btnLocDsBenhNhan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLocDsBenhNhan.Image = My.Resources.Resources.Loc
        Me.btnLocDsBenhNhan.Location = New System.Drawing.Point(33, 5)
        Me.btnLocDsBenhNhan.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnLocDsBenhNhan.Name = "btnLocDsBenhNhan"
        Me.btnLocDsBenhNhan.Size = New System.Drawing.Size(25, 25)
        Me.btnLocDsBenhNhan.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnLocDsBenhNhan, "Lọc danh sách bệnh nhân (Control + Shift + F)")
        Me.btnLocDsBenhNhan.UseVisualStyleBackColor = True
        Me.btnThuTien.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThuTien.FlatAppearance.BorderSize = 0
        Me.btnThuTien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThuTien.Image = My.Resources.Resources.ThuTien
        Me.btnThuTien.Location = New System.Drawing.Point(8, 5)
        Me.btnThuTien.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnThuTien.Name = "btnThuTien"
        Me.btnThuTien.Size = New System.Drawing.Size(25, 25)
        Me.btnThuTien.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnThuTien, "Tự động lập phiếu thu tiền cho bệnh nhân (Control + 1)")
        Me.btnThuTien.UseVisualStyleBackColor = True
        Me.btnTamUng.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnTamUng.FlatAppearance.BorderSize = 0
        Me.btnTamUng.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTamUng.Image = My.Resources.Resources.TamUng
        Me.btnTamUng.Location = New System.Drawing.Point(33, 5)
        Me.btnTamUng.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnTamUng.Name = "btnTamUng"
        Me.btnTamUng.Size = New System.Drawing.Size(25, 25)
        Me.btnTamUng.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.btnTamUng, "Lập phiếu tạm ứng cho bệnh nhân (Control + 2)")
        Me.btnTamUng.UseVisualStyleBackColor = True
        Me.btnChiTien.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnChiTien.FlatAppearance.BorderSize = 0
        Me.btnChiTien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChiTien.Image = My.Resources.Resources.ChiTien
        Me.btnChiTien.Location = New System.Drawing.Point(58, 5)
        Me.btnChiTien.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnChiTien.Name = "btnChiTien"
        Me.btnChiTien.Size = New System.Drawing.Size(25, 25)
        Me.btnChiTien.TabIndex = 6
        Me.ToolTip.SetToolTip(Me.btnChiTien, "Lập phiếu chi cho bệnh nhân (Control + 3)")
        Me.btnChiTien.UseVisualStyleBackColor = True
        Me.btnDieuChinh.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnDieuChinh.FlatAppearance.BorderSize = 0
        Me.btnDieuChinh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDieuChinh.Image = CType(resources.GetObject("btnDieuChinh.Image"), System.Drawing.Image)
        Me.btnDieuChinh.Location = New System.Drawing.Point(8, 5)
        Me.btnDieuChinh.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnDieuChinh.Name = "btnDieuChinh"
        Me.btnDieuChinh.Size = New System.Drawing.Size(25, 25)
        Me.btnDieuChinh.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.btnDieuChinh, "Điều chỉnh chi phí của bệnh nhân (Control + G)")
        Me.btnDieuChinh.UseVisualStyleBackColor = True
        Me.btnMuaDichVu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnMuaDichVu.FlatAppearance.BorderSize = 0
        Me.btnMuaDichVu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMuaDichVu.Image = My.Resources.Resources.DV
        Me.btnMuaDichVu.Location = New System.Drawing.Point(33, 5)
        Me.btnMuaDichVu.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnMuaDichVu.Name = "btnMuaDichVu"
        Me.btnMuaDichVu.Size = New System.Drawing.Size(25, 25)
        Me.btnMuaDichVu.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.btnMuaDichVu, "Dịch vụ yêu cầu (F3 hoặc Control + D)")
        Me.btnMuaDichVu.UseVisualStyleBackColor = True
        Me.btnCongNo.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnCongNo.FlatAppearance.BorderSize = 0
        Me.btnCongNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCongNo.Image = My.Resources.Resources.CN
        Me.btnCongNo.Location = New System.Drawing.Point(58, 5)
        Me.btnCongNo.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnCongNo.Name = "btnCongNo"
        Me.btnCongNo.Size = New System.Drawing.Size(25, 25)
        Me.btnCongNo.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.btnCongNo, "Đánh dấu các chi phí là công nợ")
        Me.btnCongNo.UseVisualStyleBackColor = True
        Me.btnXml.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnXml.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnXml.FlatAppearance.BorderSize = 0
        Me.btnXml.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXml.Image = My.Resources.Resources.Xml
        Me.btnXml.Location = New System.Drawing.Point(8, 5)
        Me.btnXml.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnXml.Name = "btnXml"
        Me.btnXml.Size = New System.Drawing.Size(25, 25)
        Me.btnXml.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.btnXml, "Bệnh nhân đã được xuất XML vào ngày dd/MM/yyyy")
        Me.btnXml.UseVisualStyleBackColor = True
        Me.btnChonXuatXml.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnChonXuatXml.FlatAppearance.BorderSize = 0
        Me.btnChonXuatXml.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChonXuatXml.Image = My.Resources.Resources.ChonXuatXml
        Me.btnChonXuatXml.Location = New System.Drawing.Point(33, 5)
        Me.btnChonXuatXml.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnChonXuatXml.Name = "btnChonXuatXml"
        Me.btnChonXuatXml.Size = New System.Drawing.Size(25, 25)
        Me.btnChonXuatXml.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.btnChonXuatXml, "Đánh dấu xuất XML cho bệnh nhân")
        Me.btnChonXuatXml.UseVisualStyleBackColor = True
        Me.btnChupAnhLuu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnChupAnhLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnChupAnhLuu.FlatAppearance.BorderSize = 0
        Me.btnChupAnhLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChupAnhLuu.Image = My.Resources.Resources.image_capture
        Me.btnChupAnhLuu.Location = New System.Drawing.Point(8, 5)
        Me.btnChupAnhLuu.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnChupAnhLuu.Name = "btnChupAnhLuu"
        Me.btnChupAnhLuu.Size = New System.Drawing.Size(25, 25)
        Me.btnChupAnhLuu.TabIndex = 13
        Me.ToolTip.SetToolTip(Me.btnChupAnhLuu, "Chụp ảnh thẻ hoặc CMND")
        Me.btnChupAnhLuu.UseVisualStyleBackColor = True
        Me.btnCheckCongBH.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnCheckCongBH.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnCheckCongBH.FlatAppearance.BorderSize = 0
        Me.btnCheckCongBH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnCheckCongBH.Image = My.Resources.Resources.Duyet
        Me.btnCheckCongBH.Location = New System.Drawing.Point(33, 5)
        Me.btnCheckCongBH.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnCheckCongBH.Name = "btnCheckCongBH"
        Me.btnCheckCongBH.Size = New System.Drawing.Size(25, 25)
        Me.btnCheckCongBH.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnCheckCongBH, "Check thông tuyến cổng bảo hiểm")
        Me.btnCheckCongBH.UseVisualStyleBackColor = True
        Me.lblAiThanhToan.AutoSize = True
        Me.lblAiThanhToan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAiThanhToan.Location = New System.Drawing.Point(331, 6)
        Me.lblAiThanhToan.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblAiThanhToan.Name = "lblAiThanhToan"
        Me.lblAiThanhToan.Size = New System.Drawing.Size(52, 16)
        Me.lblAiThanhToan.TabIndex = 3
        Me.lblAiThanhToan.TabStop = True
        Me.lblAiThanhToan.Text = "&Ai làm?"
        Me.ToolTip.SetToolTip(Me.lblAiThanhToan, "Xem thông tin liên quan đến người thanh toán ra viện đầu tiên cho bệnh nhân.")
        Me.lblSoPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSoPhieu.AutoSize = True
        Me.lblSoPhieu.Location = New System.Drawing.Point(407, 8)
        Me.lblSoPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(61, 16)
        Me.lblSoPhieu.TabIndex = 2
        Me.lblSoPhieu.Text = "Số &phiếu"
        Me.ToolTip.SetToolTip(Me.lblSoPhieu, "Chọn số phiếu để xem chi phí." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Bấm đúp chuột vào đây để chuyển nh" & _
                "an về xem tất cả chi phí.")
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 4)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(66, 16)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Ngày &R.V"
        Me.ToolTip.SetToolTip(Me.Label2, "Ngày đăng ký ra viện (kết thúc khám bệnh của bệnh nhân.")
        Me.Label1.Location = New System.Drawing.Point(3, 7)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "N&gày T.T"
        Me.ToolTip.SetToolTip(Me.Label1, "Ngày thanh toán")
        Me.lblTongChiPhi.Location = New System.Drawing.Point(4, 4)
        Me.lblTongChiPhi.Margin = New System.Windows.Forms.Padding(3, 4, 0, 0)
        Me.lblTongChiPhi.Name = "lblTongChiPhi"
        Me.lblTongChiPhi.Size = New System.Drawing.Size(103, 20)
        Me.lblTongChiPhi.TabIndex = 0
        Me.lblTongChiPhi.Text = "Tổng C.Phí"
        Me.lblTongChiPhi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lblTongChiPhi, "Tổng chi phí")
        Me.lblTienGhiHD.ForeColor = System.Drawing.Color.Red
        Me.lblTienGhiHD.Location = New System.Drawing.Point(4, 6)
        Me.lblTienGhiHD.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTienGhiHD.Name = "lblTienGhiHD"
        Me.lblTienGhiHD.Size = New System.Drawing.Size(82, 17)
        Me.lblTienGhiHD.TabIndex = 0
        Me.lblTienGhiHD.Text = "Tiền ghi H.Đ"
        Me.ToolTip.SetToolTip(Me.lblTienGhiHD, "Tiền ghi hóa đơn")
        Me.lblPtGoc.AutoSize = True
        Me.lblPtGoc.Location = New System.Drawing.Point(5, 6)
        Me.lblPtGoc.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPtGoc.Name = "lblPtGoc"
        Me.lblPtGoc.Size = New System.Drawing.Size(45, 16)
        Me.lblPtGoc.TabIndex = 0
        Me.lblPtGoc.Text = "P.Gốc"
        Me.ToolTip.SetToolTip(Me.lblPtGoc, "Phần trăm hưởng theo thẻ đầu tiên của bệnh nhân trong trường hợp bệnh nhân đi đún" & _
                "g tuyến" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Không tính các trường hợp xác nhận BHYT 100%)")
        Me.lblPtHuong.AutoSize = True
        Me.lblPtHuong.Location = New System.Drawing.Point(86, 6)
        Me.lblPtHuong.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPtHuong.Name = "lblPtHuong"
        Me.lblPtHuong.Size = New System.Drawing.Size(60, 16)
        Me.lblPtHuong.TabIndex = 0
        Me.lblPtHuong.Text = "P.Hưởng"
        Me.ToolTip.SetToolTip(Me.lblPtHuong, "Phần trăm hưởng thực tế của bệnh nhân theo thẻ đầu tiên.")
        Me.chkTuDuLieu.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.chkTuDuLieu.AutoSize = True
        Me.chkTuDuLieu.Location = New System.Drawing.Point(201, 7)
        Me.chkTuDuLieu.Margin = New System.Windows.Forms.Padding(0, 3, 0, 3)
        Me.chkTuDuLieu.Name = "chkTuDuLieu"
        Me.chkTuDuLieu.Size = New System.Drawing.Size(15, 14)
        Me.chkTuDuLieu.TabIndex = 28
        Me.ToolTip.SetToolTip(Me.chkTuDuLieu, "Tích vào đây để xem các loại tiền của bệnh nhân từ dữ liệu chi phí.")
        Me.chkTuDuLieu.UseVisualStyleBackColor = True
        Me.Label3.Location = New System.Drawing.Point(4, 6)
        Me.Label3.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 18)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Điều chỉnh"
        Me.ToolTip.SetToolTip(Me.Label3, "Tổng tiền điều chỉnh (Bao gồm cả điều chỉnh trên chi phí và điều chỉnh tổng chi p" & _
                "hí)")
        Me.lblTienTru.Location = New System.Drawing.Point(4, 6)
        Me.lblTienTru.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTienTru.Name = "lblTienTru"
        Me.lblTienTru.Size = New System.Drawing.Size(80, 17)
        Me.lblTienTru.TabIndex = 0
        Me.lblTienTru.Text = "Tiền trừ"
        Me.ToolTip.SetToolTip(Me.lblTienTru, "Tổng tiền trừ")
        Me.lblTamThu.Location = New System.Drawing.Point(4, 6)
        Me.lblTamThu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTamThu.Name = "lblTamThu"
        Me.lblTamThu.Size = New System.Drawing.Size(70, 17)
        Me.lblTamThu.TabIndex = 0
        Me.lblTamThu.Text = "Tạm thu"
        Me.ToolTip.SetToolTip(Me.lblTamThu, "Tổng tiền tạm thu")
        Me.lblTienChenh.Location = New System.Drawing.Point(4, 6)
        Me.lblTienChenh.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTienChenh.Name = "lblTienChenh"
        Me.lblTienChenh.Size = New System.Drawing.Size(88, 18)
        Me.lblTienChenh.TabIndex = 0
        Me.lblTienChenh.Text = "Tiền chênh"
        Me.ToolTip.SetToolTip(Me.lblTienChenh, "Tổng tiền chênh lệch")
        Me.lblTienSauTru.Location = New System.Drawing.Point(4, 4)
        Me.lblTienSauTru.Margin = New System.Windows.Forms.Padding(3, 4, 0, 0)
        Me.lblTienSauTru.Name = "lblTienSauTru"
        Me.lblTienSauTru.Size = New System.Drawing.Size(103, 20)
        Me.lblTienSauTru.TabIndex = 0
        Me.lblTienSauTru.Text = "Sau trừ (5)-(4)"
        Me.lblTienSauTru.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lblTienSauTru, "Tổng chi phí - Tổng tiền trừ - BN100% - BH100%")
        Me.lblTienBN100.Location = New System.Drawing.Point(4, 4)
        Me.lblTienBN100.Margin = New System.Windows.Forms.Padding(3, 4, 0, 0)
        Me.lblTienBN100.Name = "lblTienBN100"
        Me.lblTienBN100.Size = New System.Drawing.Size(82, 20)
        Me.lblTienBN100.TabIndex = 0
        Me.lblTienBN100.Text = "BN100%"
        Me.lblTienBN100.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lblTienBN100, "Tổng tiền bệnh nhân thanh toán cho các chi phí BN100%")
        Me.Label14.Location = New System.Drawing.Point(4, 6)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(70, 17)
        Me.Label14.TabIndex = 0
        Me.Label14.Text = "Tiền thu"
        Me.ToolTip.SetToolTip(Me.Label14, "Tổng tiền thu trước thanh toán")
        Me.lblBnNopThem.ForeColor = System.Drawing.Color.Blue
        Me.lblBnNopThem.Location = New System.Drawing.Point(4, 6)
        Me.lblBnNopThem.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblBnNopThem.Name = "lblBnNopThem"
        Me.lblBnNopThem.Size = New System.Drawing.Size(88, 18)
        Me.lblBnNopThem.TabIndex = 0
        Me.lblBnNopThem.Text = "BN nộp thêm"
        Me.ToolTip.SetToolTip(Me.lblBnNopThem, "Tổng số tiền bệnh nhân phải nộp thêm")
        Me.Label18.Location = New System.Drawing.Point(4, 6)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(101, 17)
        Me.Label18.TabIndex = 0
        Me.Label18.Text = "BH TT% thẻ"
        Me.ToolTip.SetToolTip(Me.Label18, "Tổng tiền BHYT thanh toán cho các chi phí cùng chi trả")
        Me.Label20.Location = New System.Drawing.Point(4, 6)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(80, 17)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "BH100%"
        Me.ToolTip.SetToolTip(Me.Label20, "Tổng tiền BHYT thanh toán có các chi phí BH100%")
        Me.Label22.Location = New System.Drawing.Point(4, 6)
        Me.Label22.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(70, 17)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Tiền chi"
        Me.ToolTip.SetToolTip(Me.Label22, "Tổng tiền chi trước thanh toán (Không tính chi ngoại viện và chi hỗ trợ nghèo)")
        Me.lblTcSauTt.ForeColor = System.Drawing.Color.Blue
        Me.lblTcSauTt.Location = New System.Drawing.Point(4, 6)
        Me.lblTcSauTt.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblTcSauTt.Name = "lblTcSauTt"
        Me.lblTcSauTt.Size = New System.Drawing.Size(88, 18)
        Me.lblTcSauTt.TabIndex = 0
        Me.lblTcSauTt.Text = "TC sau TT"
        Me.ToolTip.SetToolTip(Me.lblTcSauTt, "Tổng tiền thu chi sau thanh toán")
        Me.Label26.Location = New System.Drawing.Point(4, 6)
        Me.Label26.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(101, 17)
        Me.Label26.TabIndex = 0
        Me.Label26.Text = "BN chi trả %"
        Me.ToolTip.SetToolTip(Me.Label26, "tổng tiền bệnh nhân thanh toán cho các chi phí cùng chi trả")
        Me.Label28.Location = New System.Drawing.Point(4, 6)
        Me.Label28.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(80, 17)
        Me.Label28.TabIndex = 0
        Me.Label28.Text = "(1)+(2)+(3)"
        Me.ToolTip.SetToolTip(Me.Label28, "Tiền trừ + Tiền BN100% + Tiền BH100%")
        Me.Button1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.Button1.Enabled = False
        Me.Button1.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button1.FlatAppearance.BorderSize = 0
        Me.Button1.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button1.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button1.Location = New System.Drawing.Point(192, 2)
        Me.Button1.Margin = New System.Windows.Forms.Padding(0, 2, 2, 2)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(23, 23)
        Me.Button1.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.Button1, "Điều chỉnh tổng chi phí")
        Me.Button1.UseVisualStyleBackColor = True
        Me.Button3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.Button3.Enabled = False
        Me.Button3.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.Button3.FlatAppearance.BorderSize = 0
        Me.Button3.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.Button3.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Button3.Location = New System.Drawing.Point(196, 2)
        Me.Button3.Margin = New System.Windows.Forms.Padding(0, 2, 2, 2)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(23, 23)
        Me.Button3.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.Button3, "Điều chỉnh tổng chi phí")
        Me.Button3.UseVisualStyleBackColor = True
        Me.btnKiemTra.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnKiemTra.BackgroundImage = My.Resources.Resources.KiemTra
        Me.btnKiemTra.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnKiemTra.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnKiemTra.FlatAppearance.BorderSize = 0
        Me.btnKiemTra.FlatAppearance.MouseDownBackColor = System.Drawing.Color.Transparent
        Me.btnKiemTra.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Transparent
        Me.btnKiemTra.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKiemTra.Location = New System.Drawing.Point(196, 13)
        Me.btnKiemTra.Margin = New System.Windows.Forms.Padding(5, 3, 3, 3)
        Me.btnKiemTra.Name = "btnKiemTra"
        Me.btnKiemTra.Size = New System.Drawing.Size(25, 25)
        Me.btnKiemTra.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnKiemTra, "Kiểm tra trước thanh toán.")
        Me.btnKiemTra.UseVisualStyleBackColor = True
        Me.btnDcTongCp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnDcTongCp.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDcTongCp.FlatAppearance.BorderSize = 0
        Me.btnDcTongCp.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDcTongCp.Image = My.Resources.Resources.Sum
        Me.btnDcTongCp.Location = New System.Drawing.Point(196, 2)
        Me.btnDcTongCp.Margin = New System.Windows.Forms.Padding(0, 2, 2, 2)
        Me.btnDcTongCp.Name = "btnDcTongCp"
        Me.btnDcTongCp.Size = New System.Drawing.Size(23, 23)
        Me.btnDcTongCp.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.btnDcTongCp, "Điều chỉnh tổng chi phí (Control + E)." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Giữ phím Shift rồi bấm vào đây để điều chỉ" & _
                "nh nhanh tổng số tiền phải nộp của bệnh nhân về 0 (Control + 0).")
        Me.btnDcTongCp.UseVisualStyleBackColor = True
        Me.btnThietLapChenh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnThietLapChenh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThietLapChenh.FlatAppearance.BorderSize = 0
        Me.btnThietLapChenh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThietLapChenh.Image = My.Resources.Resources.List
        Me.btnThietLapChenh.Location = New System.Drawing.Point(196, 2)
        Me.btnThietLapChenh.Margin = New System.Windows.Forms.Padding(0, 2, 2, 2)
        Me.btnThietLapChenh.Name = "btnThietLapChenh"
        Me.btnThietLapChenh.Size = New System.Drawing.Size(23, 23)
        Me.btnThietLapChenh.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.btnThietLapChenh, "Thiết lập tiền chênh" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Giữ phím Shift rồi bấm vào đây để xóa thiết lậ" & _
                "p có tiền chênh và tính lại tiền chênh cho bệnh nhân")
        Me.btnThietLapChenh.UseVisualStyleBackColor = True
        Me.btnThanhToanLai.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnThanhToanLai.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThanhToanLai.FlatAppearance.BorderSize = 0
        Me.btnThanhToanLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThanhToanLai.Image = My.Resources.Resources.ThanhToanLai
        Me.btnThanhToanLai.Location = New System.Drawing.Point(239, 3)
        Me.btnThanhToanLai.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThanhToanLai.Name = "btnThanhToanLai"
        Me.btnThanhToanLai.Size = New System.Drawing.Size(22, 22)
        Me.btnThanhToanLai.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.btnThanhToanLai, "Chạy thanh toán lại cho bệnh nhân")
        Me.btnThanhToanLai.UseVisualStyleBackColor = True
        Me.btnSuaThe.BackgroundImage = My.Resources.Resources.ThongTinThe
        Me.btnSuaThe.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnSuaThe.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnSuaThe.FlatAppearance.BorderSize = 0
        Me.btnSuaThe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaThe.Location = New System.Drawing.Point(32, 3)
        Me.btnSuaThe.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnSuaThe.Name = "btnSuaThe"
        Me.btnSuaThe.Size = New System.Drawing.Size(22, 22)
        Me.btnSuaThe.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnSuaThe, "Thêm thẻ BHYT của bệnh nhân (Control + T)")
        Me.btnSuaThe.UseVisualStyleBackColor = True
        Me.btnShowMore.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnShowMore.FlatAppearance.BorderSize = 0
        Me.btnShowMore.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnShowMore.Image = My.Resources.Resources.r1
        Me.btnShowMore.Location = New System.Drawing.Point(3, 3)
        Me.btnShowMore.Name = "btnShowMore"
        Me.btnShowMore.Size = New System.Drawing.Size(22, 22)
        Me.btnShowMore.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnShowMore, "Hiển thị thông tin hành chính của bệnh nhân dạng đầy đủ.")
        Me.btnShowMore.UseVisualStyleBackColor = True
        Me.btnSuaNgayTT.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnSuaNgayTT.FlatAppearance.BorderSize = 0
        Me.btnSuaNgayTT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaNgayTT.Image = My.Resources.Resources.Edit
        Me.btnSuaNgayTT.Location = New System.Drawing.Point(200, 3)
        Me.btnSuaNgayTT.Margin = New System.Windows.Forms.Padding(0, 3, 1, 3)
        Me.btnSuaNgayTT.Name = "btnSuaNgayTT"
        Me.btnSuaNgayTT.Size = New System.Drawing.Size(22, 22)
        Me.btnSuaNgayTT.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnSuaNgayTT, "Sửa ngày thanh toán của bệnh nhân.")
        Me.btnSuaNgayTT.UseVisualStyleBackColor = True
        Me.btnDanToc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnDanToc.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnDanToc.FlatAppearance.BorderSize = 0
        Me.btnDanToc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDanToc.Image = My.Resources.Resources.DT
        Me.btnDanToc.Location = New System.Drawing.Point(82, 3)
        Me.btnDanToc.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnDanToc.Name = "btnDanToc"
        Me.btnDanToc.Size = New System.Drawing.Size(22, 22)
        Me.btnDanToc.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnDanToc, "Xác nhận dân tộc")
        Me.btnDanToc.UseVisualStyleBackColor = True
        Me.btnNgheo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnNgheo.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnNgheo.FlatAppearance.BorderSize = 0
        Me.btnNgheo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNgheo.Image = My.Resources.Resources.NG
        Me.btnNgheo.Location = New System.Drawing.Point(57, 3)
        Me.btnNgheo.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnNgheo.Name = "btnNgheo"
        Me.btnNgheo.Size = New System.Drawing.Size(22, 22)
        Me.btnNgheo.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnNgheo, "Xác nhận nghèo")
        Me.btnNgheo.UseVisualStyleBackColor = True
        Me.btnDuyetLamCLS.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnDuyetLamCLS.FlatAppearance.BorderSize = 0
        Me.btnDuyetLamCLS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyetLamCLS.Image = My.Resources.Resources.Done
        Me.btnDuyetLamCLS.Location = New System.Drawing.Point(214, 3)
        Me.btnDuyetLamCLS.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnDuyetLamCLS.Name = "btnDuyetLamCLS"
        Me.btnDuyetLamCLS.Size = New System.Drawing.Size(22, 22)
        Me.btnDuyetLamCLS.TabIndex = 9
        Me.ToolTip.SetToolTip(Me.btnDuyetLamCLS, "Duyệt làm CLS cho các dịch vụ CLS chưa làm của bệnh nhân.")
        Me.btnDuyetLamCLS.UseVisualStyleBackColor = True
        Me.btnTinhLaiChenh.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnTinhLaiChenh.FlatAppearance.BorderSize = 0
        Me.btnTinhLaiChenh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTinhLaiChenh.Image = My.Resources.Resources.TinhLaiChenh
        Me.btnTinhLaiChenh.Location = New System.Drawing.Point(189, 3)
        Me.btnTinhLaiChenh.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnTinhLaiChenh.Name = "btnTinhLaiChenh"
        Me.btnTinhLaiChenh.Size = New System.Drawing.Size(22, 22)
        Me.btnTinhLaiChenh.TabIndex = 8
        Me.ToolTip.SetToolTip(Me.btnTinhLaiChenh, "Xóa tất cả thiết lập có tiền chênh và tính lại tiền chênh cho bệnh nhân")
        Me.btnTinhLaiChenh.UseVisualStyleBackColor = True
        Me.btnXemLuuVet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXemLuuVet.FlatAppearance.BorderSize = 0
        Me.btnXemLuuVet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXemLuuVet.Image = My.Resources.Resources.View
        Me.btnXemLuuVet.Location = New System.Drawing.Point(383, 3)
        Me.btnXemLuuVet.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnXemLuuVet.Name = "btnXemLuuVet"
        Me.btnXemLuuVet.Size = New System.Drawing.Size(22, 22)
        Me.btnXemLuuVet.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnXemLuuVet, "Xem toàn bộ nội dung lưu vết liên quan đến thanh toán ra viện cho bệnh nhân.")
        Me.btnXemLuuVet.UseVisualStyleBackColor = True
        Me.btnPhuNu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnPhuNu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnPhuNu.FlatAppearance.BorderSize = 0
        Me.btnPhuNu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhuNu.Image = My.Resources.Resources.PN
        Me.btnPhuNu.Location = New System.Drawing.Point(107, 3)
        Me.btnPhuNu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnPhuNu.Name = "btnPhuNu"
        Me.btnPhuNu.Size = New System.Drawing.Size(22, 22)
        Me.btnPhuNu.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnPhuNu, "Xác nhận phụ nữ nghèo sinh con tại bệnh viện")
        Me.btnPhuNu.UseVisualStyleBackColor = True
        Me.btnBH100.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnBH100.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnBH100.FlatAppearance.BorderSize = 0
        Me.btnBH100.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBH100.Image = My.Resources.Resources.BH100
        Me.btnBH100.Location = New System.Drawing.Point(132, 3)
        Me.btnBH100.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnBH100.Name = "btnBH100"
        Me.btnBH100.Size = New System.Drawing.Size(22, 22)
        Me.btnBH100.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.btnBH100, "Xác nhận BHYT chi trả 100%")
        Me.btnBH100.UseVisualStyleBackColor = True
        Me.lblKhoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKhoa.AutoSize = True
        Me.lblKhoa.Location = New System.Drawing.Point(3, 8)
        Me.lblKhoa.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblKhoa.Name = "lblKhoa"
        Me.lblKhoa.Size = New System.Drawing.Size(39, 16)
        Me.lblKhoa.TabIndex = 0
        Me.lblKhoa.Text = "&Khoa"
        Me.ToolTip.SetToolTip(Me.lblKhoa, "Khoa phát sinh phiếu")
        Me.btnTinhLaiTien.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnTinhLaiTien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTinhLaiTien.FlatAppearance.BorderSize = 0
        Me.btnTinhLaiTien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTinhLaiTien.Image = My.Resources.Resources.TinhLaiTien
        Me.btnTinhLaiTien.Location = New System.Drawing.Point(196, 2)
        Me.btnTinhLaiTien.Margin = New System.Windows.Forms.Padding(0, 2, 2, 2)
        Me.btnTinhLaiTien.Name = "btnTinhLaiTien"
        Me.btnTinhLaiTien.Size = New System.Drawing.Size(23, 23)
        Me.btnTinhLaiTien.TabIndex = 10
        Me.ToolTip.SetToolTip(Me.btnTinhLaiTien, "Tính lại tiền cho bệnh nhân (Control + 4)")
        Me.btnTinhLaiTien.UseVisualStyleBackColor = True
        Me.btnBenhNhanXa.BackgroundImageLayout = System.Windows.Forms.ImageLayout.[Center]
        Me.btnBenhNhanXa.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnBenhNhanXa.FlatAppearance.BorderSize = 0
        Me.btnBenhNhanXa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnBenhNhanXa.Image = My.Resources.Resources.XA
        Me.btnBenhNhanXa.Location = New System.Drawing.Point(157, 3)
        Me.btnBenhNhanXa.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnBenhNhanXa.Name = "btnBenhNhanXa"
        Me.btnBenhNhanXa.Size = New System.Drawing.Size(22, 22)
        Me.btnBenhNhanXa.TabIndex = 12
        Me.ToolTip.SetToolTip(Me.btnBenhNhanXa, "Bệnh nhân của tuyến dưới mặc định mức hưởng 100%")
        Me.btnBenhNhanXa.UseVisualStyleBackColor = True
        Me.btnBenhNhanXa.Visible = False
        Me.txtSoPhieu.AccessibleName = "tenphong"
        Me.txtSoPhieu.AutoFitDropDownWidth = False
        Me.txtSoPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoPhieu.DisplayMember = "sophieu"
        Me.txtSoPhieu.DropDownWidth = 250
        Me.txtSoPhieu.EmptyTextValidateAction = LrSystemCore.ExTextComboBox.EmptyTextValidateActions.ShowError
        Me.txtSoPhieu.ExtendedColumnWidth = 115
        Me.txtSoPhieu.ExtendedMember = "ngay"
        Me.txtSoPhieu.Image = CType(resources.GetObject("txtSoPhieu.Image"), System.Drawing.Image)
        Me.txtSoPhieu.Location = New System.Drawing.Point(471, 5)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.PriorityOrder = LrSystemCore.SearchManager.PriorityOrders.Value
        Me.txtSoPhieu.Size = New System.Drawing.Size(100, 22)
        Me.txtSoPhieu.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.txtSoPhieu, "Chọn phiếu để xem.")
        Me.txtSoPhieu.ValueMember = "mathanhtoan"
        Me.txtSTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSTT.Location = New System.Drawing.Point(264, 4)
        Me.txtSTT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSTT.Multiline = True
        Me.txtSTT.Name = "txtSTT"
        Me.txtSTT.ReadOnly = True
        Me.txtSTT.Size = New System.Drawing.Size(56, 22)
        Me.txtSTT.TabIndex = 30
        Me.txtSTT.Text = "123456"
        Me.txtSTT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ToolTip.SetToolTip(Me.txtSTT, "Thứ tự thanh toán ra viện của bệnh nhân")
        Me.lblSTT.Location = New System.Drawing.Point(226, 7)
        Me.lblSTT.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.lblSTT.Name = "lblSTT"
        Me.lblSTT.Size = New System.Drawing.Size(35, 16)
        Me.lblSTT.TabIndex = 0
        Me.lblSTT.Text = "STT"
        Me.lblSTT.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblSTT, "Thứ tự thanh toán ra viện của bệnh nhân")
        Me.btnXacNhanTtGoi.Image = My.Resources.Resources.XuatGoi
        Me.btnXacNhanTtGoi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXacNhanTtGoi.Location = New System.Drawing.Point(3, 246)
        Me.btnXacNhanTtGoi.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnXacNhanTtGoi.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnXacNhanTtGoi.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnXacNhanTtGoi.Name = "btnXacNhanTtGoi"
        Me.btnXacNhanTtGoi.Size = New System.Drawing.Size(185, 30)
        Me.btnXacNhanTtGoi.SplitButtonVisible = False
        Me.btnXacNhanTtGoi.SplitImage = CType(resources.GetObject("btnXacNhanTtGoi.SplitImage"), System.Drawing.Image)
        Me.btnXacNhanTtGoi.TabIndex = 7
        Me.btnXacNhanTtGoi.Text = "Thanh toán theo gói"
        Me.btnXacNhanTtGoi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXacNhanTtGoi, "Xác nhận thanh toán theo gói cho bệnh nhân")
        Me.btnXacNhanTtGoi.UseVisualStyleBackColor = True
        Me.btnXuTriDieuDinh.Image = My.Resources.Resources.DC
        Me.btnXuTriDieuDinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuTriDieuDinh.Location = New System.Drawing.Point(3, 174)
        Me.btnXuTriDieuDinh.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.btnXuTriDieuDinh.MaximumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriDieuDinh.MinimumSize = New System.Drawing.Size(185, 30)
        Me.btnXuTriDieuDinh.Name = "btnXuTriDieuDinh"
        Me.btnXuTriDieuDinh.Size = New System.Drawing.Size(185, 30)
        Me.btnXuTriDieuDinh.SplitButtonVisible = False
    End Sub
End Class
