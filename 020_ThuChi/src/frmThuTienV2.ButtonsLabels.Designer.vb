Partial Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuTienV2))
        Me.btnInChiPhi.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInChiPhi.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInChiPhi.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInChiPhi.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInChiPhi.CheckMacDinh.TabIndex = 0
        Me.btnInChiPhi.CheckMacDinh.Text = "&Mặc định"
        Me.btnInChiPhi.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInChiPhi.chkInLuon = Me.btnInChiPhi.CheckInLuon
        Me.btnInChiPhi.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInChiPhi.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInChiPhi.ExPanel.Location = New System.Drawing.Point(832, 399)
        Me.btnInChiPhi.ExPanel.Name = "ExPanel"
        Me.btnInChiPhi.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInChiPhi.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInChiPhi.ExPanel.TabIndex = 0
        Me.btnInChiPhi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInChiPhi.FlowPanelCheck.AutoSize = True
        Me.btnInChiPhi.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInChiPhi.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInChiPhi.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.btnInChiPhi.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInChiPhi.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInChiPhi.FlowPanelCheck.TabIndex = 0
        Me.btnInChiPhi.FlowPanelCheck.WrapContents = False
        Me.btnInChiPhi.FlowPanelSettings.AutoSize = True
        Me.btnInChiPhi.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInChiPhi.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInChiPhi.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInChiPhi.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInChiPhi.FlowPanelSettings.Size = New System.Drawing.Size(56, 26)
        Me.btnInChiPhi.FlowPanelSettings.TabIndex = 0
        Me.btnInChiPhi.FlowPanelSettings.WrapContents = False
        Me.btnInChiPhi.Image = My.Resources.Resources.Print
        Me.btnInChiPhi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInChiPhi.KeyMauIn = "InChiPhi"
        Me.btnInChiPhi.KeyMIni = "BtnInCPhi"
        Me.btnInChiPhi.LinkLeGiay.AutoSize = True
        Me.btnInChiPhi.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInChiPhi.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInChiPhi.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInChiPhi.LinkLeGiay.TabIndex = 0
        Me.btnInChiPhi.LinkLeGiay.TabStop = True
        Me.btnInChiPhi.LinkLeGiay.Text = "LG"
        Me.btnInChiPhi.LinkLichSu.AutoSize = True
        Me.btnInChiPhi.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInChiPhi.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkLichSu.Name = "LblLichSu"
        Me.btnInChiPhi.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInChiPhi.LinkLichSu.TabIndex = 0
        Me.btnInChiPhi.LinkLichSu.TabStop = True
        Me.btnInChiPhi.LinkLichSu.Text = "LS"
        Me.btnInChiPhi.LinkThietLap.AutoSize = True
        Me.btnInChiPhi.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInChiPhi.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkThietLap.Name = "LblThietLap"
        Me.btnInChiPhi.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInChiPhi.LinkThietLap.TabIndex = 0
        Me.btnInChiPhi.LinkThietLap.TabStop = True
        Me.btnInChiPhi.LinkThietLap.Text = "TL"
        Me.btnInChiPhi.Location = New System.Drawing.Point(634, 3)
        Me.btnInChiPhi.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInChiPhi.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.Name = "btnInChiPhi"
        Me.btnInChiPhi.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.btnInChiPhi.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInChiPhi.PanelFooter.Name = "PnlFooter"
        Me.btnInChiPhi.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInChiPhi.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInChiPhi.PanelFooter.TabIndex = 0
        Me.btnInChiPhi.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInChiPhi.PanelHeader.Name = "PnlHeader"
        Me.btnInChiPhi.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInChiPhi.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInChiPhi.PanelHeader.TabIndex = 0
        Me.btnInChiPhi.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInChiPhi.PanelLeft.Name = "PnlLeft"
        Me.btnInChiPhi.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInChiPhi.PanelLeft.TabIndex = 0
        Me.btnInChiPhi.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInChiPhi.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInChiPhi.PanelOptions.Name = "PnlOptions"
        Me.btnInChiPhi.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInChiPhi.PanelOptions.TabIndex = 0
        Me.btnInChiPhi.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInChiPhi.PanelRight.Name = "PnlRight"
        Me.btnInChiPhi.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInChiPhi.PanelRight.TabIndex = 1
        Me.btnInChiPhi.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInChiPhi.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInChiPhi.ShowPopupDirection = CType(8, LrSystemCore.ShowPopupDirections)
        Me.btnInChiPhi.Size = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.SplitImage = CType(resources.GetObject("btnInChiPhi.SplitImage"), System.Drawing.Image)
        Me.btnInChiPhi.TabIndex = 5
        Me.btnInChiPhi.Text = "&In chi phí"
        Me.btnInChiPhi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInChiPhi, "In chi phí (Control + F9)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In chi phí của bệnh nhân.")
        Me.btnInChiPhi.UseVisualStyleBackColor = True
        Me.btnThanhToan.BtnInPhoi = Nothing
        Me.btnThanhToan.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnThanhToan.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThanhToan.ExPanel.Location = New System.Drawing.Point(733, 424)
        Me.btnThanhToan.ExPanel.Name = "ExPanel"
        Me.btnThanhToan.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThanhToan.ExPanel.Size = New System.Drawing.Size(350, 225)
        Me.btnThanhToan.ExPanel.TabIndex = 0
        Me.btnThanhToan.ExPanelSize = New System.Drawing.Size(350, 225)
        Me.btnThanhToan.Image = CType(resources.GetObject("btnThanhToan.Image"), System.Drawing.Image)
        Me.btnThanhToan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThanhToan.Location = New System.Drawing.Point(523, 3)
        Me.btnThanhToan.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnThanhToan.MaximumSize = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.MinimumSize = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.Name = "btnThanhToan"
        Me.btnThanhToan.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.btnThanhToan.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThanhToan.PopupAutoClose = False
        Me.btnThanhToan.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThanhToan.ShowPopupDirection = CType(8, LrSystemCore.ShowPopupDirections)
        Me.btnThanhToan.Size = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.SplitImage = CType(resources.GetObject("btnThanhToan.SplitImage"), System.Drawing.Image)
        Me.btnThanhToan.TabIndex = 9
        Me.btnThanhToan.Text = "Thanh toán"
        Me.btnThanhToan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThanhToan, "Thanh toán (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thanh toán ra viện cho bệnh nhân")
        Me.btnGuiDuyetHuy.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnGuiDuyetHuy.Image = My.Resources.Resources.Submit
        Me.btnGuiDuyetHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuiDuyetHuy.Location = New System.Drawing.Point(415, 3)
        Me.btnGuiDuyetHuy.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnGuiDuyetHuy.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnGuiDuyetHuy.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnGuiDuyetHuy.Name = "btnGuiDuyetHuy"
        Me.btnGuiDuyetHuy.Size = New System.Drawing.Size(105, 30)
        Me.btnGuiDuyetHuy.SplitButtonVisible = False
        Me.btnGuiDuyetHuy.SplitImage = CType(resources.GetObject("btnGuiDuyetHuy.SplitImage"), System.Drawing.Image)
        Me.btnGuiDuyetHuy.TabIndex = 11
        Me.btnGuiDuyetHuy.Text = "Gửi D. Hủy"
        Me.btnGuiDuyetHuy.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnGuiDuyetHuy, "Gửi duyệt hủy")
        Me.btnGuiDuyetHuy.UseVisualStyleBackColor = True
        Me.btnLuu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnLuu.ExPanel.Controls.Add(Me.chkMacDinh)
        Me.btnLuu.ExPanel.Controls.Add(Me.cbxTuDongIn)
        Me.btnLuu.ExPanel.Controls.Add(Me.chkTuDongXuatHD)
        Me.btnLuu.ExPanel.Controls.Add(Me.chkTdTachPhieu)
        Me.btnLuu.ExPanel.Controls.Add(Me.chkTuDongIn)
        Me.btnLuu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLuu.ExPanel.Location = New System.Drawing.Point(630, 540)
        Me.btnLuu.ExPanel.Name = "ExPanel"
        Me.btnLuu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnLuu.ExPanel.Size = New System.Drawing.Size(341, 109)
        Me.btnLuu.ExPanel.TabIndex = 0
        Me.btnLuu.ExPanelSize = New System.Drawing.Size(341, 109)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.Image = My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(312, 3)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnLuu.MaximumSize = New System.Drawing.Size(100, 30)
        Me.btnLuu.MinimumSize = New System.Drawing.Size(100, 30)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.ShowPopupDirection = CType(8, LrSystemCore.ShowPopupDirections)
        Me.btnLuu.Size = New System.Drawing.Size(100, 30)
        Me.btnLuu.SplitImage = CType(resources.GetObject("btnLuu.SplitImage"), System.Drawing.Image)
        Me.btnLuu.TabIndex = 3
        Me.btnLuu.Text = "      &Lưu (F2)"
        Me.ToolTip.SetToolTip(Me.btnLuu, "Lưu phiếu (F2 hoặc Control + S)")
        Me.btnLuu.UseVisualStyleBackColor = True
        Me.chkMacDinh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMacDinh.AutoSize = True
        Me.chkMacDinh.Location = New System.Drawing.Point(256, 85)
        Me.chkMacDinh.Name = "chkMacDinh"
        Me.chkMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.chkMacDinh.TabIndex = 2
        Me.chkMacDinh.Text = "Mặc định"
        Me.ToolTip.SetToolTip(Me.chkMacDinh, "Lưu riêng mặc định các thiết lập này cho máy hiện tại")
        Me.chkMacDinh.UseVisualStyleBackColor = True
        Me.cbxTuDongIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTuDongIn.FormattingEnabled = True
        Me.cbxTuDongIn.Items.AddRange(New Object() {"In phiếu", "In chi phí", "In hóa đơn"})
        Me.cbxTuDongIn.Location = New System.Drawing.Point(209, 3)
        Me.cbxTuDongIn.Name = "cbxTuDongIn"
        Me.cbxTuDongIn.Size = New System.Drawing.Size(121, 24)
        Me.cbxTuDongIn.TabIndex = 1
        Me.chkTuDongXuatHD.AutoSize = True
        Me.chkTuDongXuatHD.Location = New System.Drawing.Point(6, 30)
        Me.chkTuDongXuatHD.Name = "chkTuDongXuatHD"
        Me.chkTuDongXuatHD.Size = New System.Drawing.Size(285, 20)
        Me.chkTuDongXuatHD.TabIndex = 0
        Me.chkTuDongXuatHD.Text = "Tự động &xuất hóa đơn thuế sau khi lưu phiếu"
        Me.chkTuDongXuatHD.UseVisualStyleBackColor = True
        Me.chkTdTachPhieu.AutoSize = True
        Me.chkTdTachPhieu.Location = New System.Drawing.Point(6, 56)
        Me.chkTdTachPhieu.Name = "chkTdTachPhieu"
        Me.chkTdTachPhieu.Size = New System.Drawing.Size(181, 20)
        Me.chkTdTachPhieu.TabIndex = 0
        Me.chkTdTachPhieu.Text = "Tự động tách phiếu khi lưu"
        Me.ToolTip.SetToolTip(Me.chkTdTachPhieu, "Tự động tách ra thành các phiếu khác nhau khi lưu")
        Me.chkTdTachPhieu.UseVisualStyleBackColor = True
        Me.chkTuDongIn.AutoSize = True
        Me.chkTuDongIn.Location = New System.Drawing.Point(6, 5)
        Me.chkTuDongIn.Name = "chkTuDongIn"
        Me.chkTuDongIn.Size = New System.Drawing.Size(191, 20)
        Me.chkTuDongIn.TabIndex = 0
        Me.chkTuDongIn.Text = "Tự động &in sau khi lưu phiếu"
        Me.chkTuDongIn.UseVisualStyleBackColor = True
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.Image = My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(209, 3)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnXoa.MaximumSize = New System.Drawing.Size(100, 30)
        Me.btnXoa.MinimumSize = New System.Drawing.Size(100, 30)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(100, 30)
        Me.btnXoa.SplitButtonVisible = False
        Me.btnXoa.SplitImage = CType(resources.GetObject("btnXoa.SplitImage"), System.Drawing.Image)
        Me.btnXoa.TabIndex = 2
        Me.btnXoa.Text = "&Xóa (F8)"
        Me.btnXoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnXoa, "Xóa phiếu (F8 hoặc Control + Delete)")
        Me.btnXoa.UseVisualStyleBackColor = True
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.Image = My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(106, 3)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnSua.MaximumSize = New System.Drawing.Size(100, 30)
        Me.btnSua.MinimumSize = New System.Drawing.Size(100, 30)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(100, 30)
        Me.btnSua.SplitButtonVisible = False
        Me.btnSua.SplitImage = CType(resources.GetObject("btnSua.SplitImage"), System.Drawing.Image)
        Me.btnSua.TabIndex = 1
        Me.btnSua.Text = " &Sửa (F4)"
        Me.btnSua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnSua, "Sửa phiếu (F4 hoặc Control + M)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Sửa phiếu thu của bệnh nhân.")
        Me.btnSua.UseVisualStyleBackColor = True
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.Image = My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(3, 3)
        Me.btnThem.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnThem.MaximumSize = New System.Drawing.Size(100, 30)
        Me.btnThem.MinimumSize = New System.Drawing.Size(100, 30)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(100, 30)
        Me.btnThem.SplitButtonVisible = False
        Me.btnThem.SplitImage = CType(resources.GetObject("btnThem.SplitImage"), System.Drawing.Image)
        Me.btnThem.TabIndex = 0
        Me.btnThem.Text = "&Thêm (F3)"
        Me.btnThem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThem, "Thêm phiếu (F3 hoặc Control + N)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thêm phiếu thu mới cho bệ" & _
        "nh nhân.")
        Me.btnThem.UseVisualStyleBackColor = True
        Me.btnLoc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLoc.FlatAppearance.BorderSize = 0
        Me.btnLoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoc.Image = CType(resources.GetObject("btnLoc.Image"), System.Drawing.Image)
        Me.btnLoc.Location = New System.Drawing.Point(148, 5)
        Me.btnLoc.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnLoc.Name = "btnLoc"
        Me.btnLoc.Size = New System.Drawing.Size(25, 25)
        Me.btnLoc.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnLoc, "Xem các danh sách bệnh nhân (Control + F).")
        Me.btnLoc.UseVisualStyleBackColor = True
        Me.btnKhoaSo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKhoaSo.FlatAppearance.BorderSize = 0
        Me.btnKhoaSo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKhoaSo.Image = My.Resources.Resources.KhoaSo
        Me.btnKhoaSo.Location = New System.Drawing.Point(173, 5)
        Me.btnKhoaSo.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnKhoaSo.Name = "btnKhoaSo"
        Me.btnKhoaSo.Size = New System.Drawing.Size(25, 25)
        Me.btnKhoaSo.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnKhoaSo, "Khóa ca thu chi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Giữ phím Shift và bấm vào đây đ" & _
        "ể mở thiết lập khóa sổ thu chi")
        Me.btnKhoaSo.UseVisualStyleBackColor = True
        Me.btnTinhLaiTien.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTinhLaiTien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTinhLaiTien.FlatAppearance.BorderSize = 0
        Me.btnTinhLaiTien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTinhLaiTien.Image = My.Resources.Resources.TinhLaiTien
        Me.btnTinhLaiTien.Location = New System.Drawing.Point(230, 5)
        Me.btnTinhLaiTien.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnTinhLaiTien.Name = "btnTinhLaiTien"
        Me.btnTinhLaiTien.Size = New System.Drawing.Size(25, 25)
        Me.btnTinhLaiTien.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.btnTinhLaiTien, "Tính lại tiền cho bệnh nhân (Control + 4)")
        Me.btnTinhLaiTien.UseVisualStyleBackColor = True
        Me.lblTongPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongPhieu.Location = New System.Drawing.Point(269, 6)
        Me.lblTongPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblTongPhieu.Name = "lblTongPhieu"
        Me.lblTongPhieu.Size = New System.Drawing.Size(79, 16)
        Me.lblTongPhieu.TabIndex = 0
        Me.lblTongPhieu.Text = "Tổng phiếu"
        Me.ToolTip.SetToolTip(Me.lblTongPhieu, "Tổng số phiếu thu của nhân viên trong ngày")
        Me.lblNhanVien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNhanVien.Location = New System.Drawing.Point(3, 6)
        Me.lblNhanVien.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblNhanVien.Name = "lblNhanVien"
        Me.lblNhanVien.Size = New System.Drawing.Size(85, 16)
        Me.lblNhanVien.TabIndex = 0
        Me.lblNhanVien.Text = "Nhân viên"
        Me.ToolTip.SetToolTip(Me.lblNhanVien, "Nhân viên đăng nhập")
        Me.btnChonTongCP.ContextMenuStrip = Me.cmsTongChiPhi
        Me.btnChonTongCP.FlatAppearance.BorderSize = 0
        Me.btnChonTongCP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChonTongCP.Location = New System.Drawing.Point(865, 4)
        Me.btnChonTongCP.Margin = New System.Windows.Forms.Padding(0)
        Me.btnChonTongCP.Name = "btnChonTongCP"
        Me.btnChonTongCP.Size = New System.Drawing.Size(20, 20)
        Me.btnChonTongCP.SplitButtonFill = True
        Me.btnChonTongCP.SplitImage = CType(resources.GetObject("btnChonTongCP.SplitImage"), System.Drawing.Image)
        Me.btnChonTongCP.TabIndex = 31
        Me.btnChonTongCP.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnChonTongCP, "Chọn loại tiền để hiển thị")
        Me.cmsTongChiPhi.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTongChiPhi, Me.mnuChonTongSauTru})
        Me.cmsTongChiPhi.Name = "cmsTongChiPhi"
        Me.cmsTongChiPhi.Size = New System.Drawing.Size(297, 48)
        Me.mnuChonTongChiPhi.Checked = True
        Me.mnuChonTongChiPhi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuChonTongChiPhi.Name = "mnuChonTongChiPhi"
        Me.mnuChonTongChiPhi.Size = New System.Drawing.Size(296, 22)
        Me.mnuChonTongChiPhi.Text = "Tổng chi phí"
        Me.mnuChonTongSauTru.Name = "mnuChonTongSauTru"
        Me.mnuChonTongSauTru.Size = New System.Drawing.Size(296, 22)
        Me.mnuChonTongSauTru.Text = "Tổng sau trừ (Tổng chi phí - Tổng tiền trừ)"
        Me.rbbLapPhieu.AutoSize = True
        Me.rbbLapPhieu.Checked = True
        Me.rbbLapPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbLapPhieu.Location = New System.Drawing.Point(7, 5)
        Me.rbbLapPhieu.Name = "rbbLapPhieu"
        Me.rbbLapPhieu.Size = New System.Drawing.Size(118, 20)
        Me.rbbLapPhieu.TabIndex = 3
        Me.rbbLapPhieu.TabStop = True
        Me.rbbLapPhieu.Text = "&Lập phiếu thu"
        Me.ToolTip.SetToolTip(Me.rbbLapPhieu, "Lập phiếu thu")
        Me.rbbLapPhieu.UseVisualStyleBackColor = True
        Me.rbbXemPhieu.AutoSize = True
        Me.rbbXemPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbXemPhieu.Location = New System.Drawing.Point(131, 5)
        Me.rbbXemPhieu.Name = "rbbXemPhieu"
        Me.rbbXemPhieu.Size = New System.Drawing.Size(98, 20)
        Me.rbbXemPhieu.TabIndex = 4
        Me.rbbXemPhieu.Text = "&Xem phiếu"
        Me.ToolTip.SetToolTip(Me.rbbXemPhieu, "Xem phiếu đã thu của bệnh nhân")
        Me.rbbXemPhieu.UseVisualStyleBackColor = True
        Me.lbPhaiNopThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPhaiNopThem.Location = New System.Drawing.Point(604, 6)
        Me.lbPhaiNopThem.Margin = New System.Windows.Forms.Padding(4, 6, 0, 0)
        Me.lbPhaiNopThem.Name = "lbPhaiNopThem"
        Me.lbPhaiNopThem.Size = New System.Drawing.Size(77, 16)
        Me.lbPhaiNopThem.TabIndex = 6
        Me.lbPhaiNopThem.Text = "Còn P.Nộp"
        Me.lbPhaiNopThem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lbPhaiNopThem, "Tổng tiền bệnh nhân còn phải nộp")
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(412, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "BN đã nộp"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.Label2, "Tổng tiền bệnh nhân đã nộp (Tiền tạm ứng + tiền thu - tiền chi)")
        Me.lbBnPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBnPhaiNop.Location = New System.Drawing.Point(211, 6)
        Me.lbBnPhaiNop.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lbBnPhaiNop.Name = "lbBnPhaiNop"
        Me.lbBnPhaiNop.Size = New System.Drawing.Size(85, 16)
        Me.lbBnPhaiNop.TabIndex = 2
        Me.lbBnPhaiNop.Text = "BN phải nộp"
        Me.lbBnPhaiNop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lbBnPhaiNop, "Tổng tiền bệnh nhân phải nộp.")
        Me.lblTongChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongChiPhi.Location = New System.Drawing.Point(3, 5)
        Me.lblTongChiPhi.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTongChiPhi.Name = "lblTongChiPhi"
        Me.lblTongChiPhi.Size = New System.Drawing.Size(92, 20)
        Me.lblTongChiPhi.TabIndex = 0
        Me.lblTongChiPhi.Text = "Tổng C.Phí"
        Me.lblTongChiPhi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lblTongChiPhi, "Tổng chi phí đã phát sinh của bệnh nhân")
        Me.lblSoPhieu.Location = New System.Drawing.Point(3, 5)
        Me.lblSoPhieu.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(69, 16)
        Me.lblSoPhieu.TabIndex = 0
        Me.lblSoPhieu.Text = "&Số phiếu"
        Me.ToolTip.SetToolTip(Me.lblSoPhieu, "Số phiếu thu")
        Me.Label11.Location = New System.Drawing.Point(190, 5)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "&Quyển"
        Me.ToolTip.SetToolTip(Me.Label11, "Quyển thu")
        Me.Label13.Location = New System.Drawing.Point(347, 5)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(69, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "&Số H.Đơn"
        Me.ToolTip.SetToolTip(Me.Label13, "Số hóa đơn")
        Me.lblNgayLap.Location = New System.Drawing.Point(3, 5)
        Me.lblNgayLap.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblNgayLap.Name = "lblNgayLap"
        Me.lblNgayLap.Size = New System.Drawing.Size(68, 16)
        Me.lblNgayLap.TabIndex = 6
        Me.lblNgayLap.Text = "Ngà&y lập"
        Me.ToolTip.SetToolTip(Me.lblNgayLap, "Ngày lập phiếu")
        Me.lblKhoa.Location = New System.Drawing.Point(3, 5)
        Me.lblKhoa.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblKhoa.Name = "lblKhoa"
        Me.lblKhoa.Size = New System.Drawing.Size(68, 16)
        Me.lblKhoa.TabIndex = 9
        Me.lblKhoa.Text = "&Khoa"
        Me.ToolTip.SetToolTip(Me.lblKhoa, "Khoa phát sinh phiếu")
        Me.lblPhong.Location = New System.Drawing.Point(253, 5)
        Me.lblPhong.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblPhong.Name = "lblPhong"
        Me.lblPhong.Size = New System.Drawing.Size(83, 16)
        Me.lblPhong.TabIndex = 11
        Me.lblPhong.Text = "&Phòng"
        Me.ToolTip.SetToolTip(Me.lblPhong, "Phòng phát sinh phiếu")
        Me.lblDangTC.Location = New System.Drawing.Point(3, 5)
        Me.lblDangTC.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblDangTC.Name = "lblDangTC"
        Me.lblDangTC.Size = New System.Drawing.Size(68, 16)
        Me.lblDangTC.TabIndex = 13
        Me.lblDangTC.Text = "&Dạng T.C"
        Me.ToolTip.SetToolTip(Me.lblDangTC, "Dạng thu chi")
        Me.lblHinhThucTT.Location = New System.Drawing.Point(253, 5)
        Me.lblHinhThucTT.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblHinhThucTT.Name = "lblHinhThucTT"
        Me.lblHinhThucTT.Size = New System.Drawing.Size(83, 16)
        Me.lblHinhThucTT.TabIndex = 15
        Me.lblHinhThucTT.Text = "&H.T T.Toán"
        Me.ToolTip.SetToolTip(Me.lblHinhThucTT, "Hình thức thanh toán")
        Me.Label20.Location = New System.Drawing.Point(3, 5)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 16)
        Me.Label20.TabIndex = 17
        Me.Label20.Text = "&Lý do T.K"
        Me.ToolTip.SetToolTip(Me.Label20, "Lý do thống kê")
        Me.Label1.Location = New System.Drawing.Point(253, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 16)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "Nội dung"
        Me.ToolTip.SetToolTip(Me.Label1, "Nội dung thu chi")
        Me.chkSauThanhToan.AccessibleName = "sauthanhtoan"
        Me.chkSauThanhToan.CheckedNumber = 0
        Me.chkSauThanhToan.Location = New System.Drawing.Point(6, 3)
        Me.chkSauThanhToan.Name = "chkSauThanhToan"
        Me.chkSauThanhToan.ReadOnly = True
        Me.chkSauThanhToan.Size = New System.Drawing.Size(130, 20)
        Me.chkSauThanhToan.TabIndex = 3
        Me.chkSauThanhToan.Text = "Sa&u thanh toán"
        Me.ToolTip.SetToolTip(Me.chkSauThanhToan, "Trạng thái lập sau thanh toán của phiếu.")
        Me.chkSauThanhToan.UseVisualStyleBackColor = True
        Me.chkGomDcTong.AutoSize = True
        Me.chkGomDcTong.CheckedNumber = 0
        Me.chkGomDcTong.Location = New System.Drawing.Point(142, 3)
        Me.chkGomDcTong.Name = "chkGomDcTong"
        Me.chkGomDcTong.Size = New System.Drawing.Size(215, 20)
        Me.chkGomDcTong.TabIndex = 4
        Me.chkGomDcTong.Text = "Bao gồm điều chỉnh tổn&g chi phí"
        Me.ToolTip.SetToolTip(Me.chkGomDcTong, "Cho biết phiếu thu có bao gồm cả tiền điều chỉnh trên tổng chi phí của bệnh nhân." & _
        "")
        Me.chkGomDcTong.UseVisualStyleBackColor = True
        Me.lblTienTraLai.AutoSize = True
        Me.lblTienTraLai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienTraLai.Location = New System.Drawing.Point(252, 38)
        Me.lblTienTraLai.Name = "lblTienTraLai"
        Me.lblTienTraLai.Size = New System.Drawing.Size(46, 16)
        Me.lblTienTraLai.TabIndex = 9
        Me.lblTienTraLai.Text = "Trả lại"
        Me.lblTienTraLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip.SetToolTip(Me.lblTienTraLai, "Tiền bệnh nhân được trả lại")
        Me.lblTkNo.Location = New System.Drawing.Point(3, 5)
        Me.lblTkNo.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTkNo.Name = "lblTkNo"
        Me.lblTkNo.Size = New System.Drawing.Size(68, 16)
        Me.lblTkNo.TabIndex = 13
        Me.lblTkNo.Text = "T.K nợ"
        Me.ToolTip.SetToolTip(Me.lblTkNo, "Tài khoản nợ")
        Me.lblTkCo.Location = New System.Drawing.Point(253, 5)
        Me.lblTkCo.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTkCo.Name = "lblTkCo"
        Me.lblTkCo.Size = New System.Drawing.Size(83, 16)
        Me.lblTkCo.TabIndex = 15
        Me.lblTkCo.Text = "T.K &có"
        Me.ToolTip.SetToolTip(Me.lblTkCo, "Tài khoản có")
        Me.lblTenDV.Location = New System.Drawing.Point(3, 5)
        Me.lblTenDV.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTenDV.Name = "lblTenDV"
        Me.lblTenDV.Size = New System.Drawing.Size(68, 16)
        Me.lblTenDV.TabIndex = 13
        Me.lblTenDV.Text = "Tên Đ.V"
        Me.ToolTip.SetToolTip(Me.lblTenDV, "Tên đơn vị của bệnh nhân")
        Me.lblMaSoThue.Location = New System.Drawing.Point(173, 5)
        Me.lblMaSoThue.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblMaSoThue.Name = "lblMaSoThue"
        Me.lblMaSoThue.Size = New System.Drawing.Size(70, 16)
        Me.lblMaSoThue.TabIndex = 15
        Me.lblMaSoThue.Text = "M.S Thuế"
        Me.ToolTip.SetToolTip(Me.lblMaSoThue, "Mã số thuế của bệnh nhân")
        Me.lblSoTaiKhoan.Location = New System.Drawing.Point(346, 5)
        Me.lblSoTaiKhoan.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblSoTaiKhoan.Name = "lblSoTaiKhoan"
        Me.lblSoTaiKhoan.Size = New System.Drawing.Size(71, 16)
        Me.lblSoTaiKhoan.TabIndex = 15
        Me.lblSoTaiKhoan.Text = "Số T.K"
        Me.ToolTip.SetToolTip(Me.lblSoTaiKhoan, "Số tài khoản của bệnh nhân")
        Me.Label9.Location = New System.Drawing.Point(3, 5)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Chủ T.K"
        Me.ToolTip.SetToolTip(Me.Label9, "Chủ tài khoản")
        Me.Label18.Location = New System.Drawing.Point(173, 5)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 16)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Chi nhánh"
        Me.ToolTip.SetToolTip(Me.Label18, "Mã số thuế của bệnh nhân")
        Me.Label23.Location = New System.Drawing.Point(346, 5)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 16)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = "Ng.Hàng"
        Me.ToolTip.SetToolTip(Me.Label23, "Số tài khoản của bệnh nhân")
        Me.lblDiaChiDV.Location = New System.Drawing.Point(3, 5)
        Me.lblDiaChiDV.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblDiaChiDV.Name = "lblDiaChiDV"
        Me.lblDiaChiDV.Size = New System.Drawing.Size(69, 16)
        Me.lblDiaChiDV.TabIndex = 17
        Me.lblDiaChiDV.Text = "Địa chỉ ĐV"
        Me.ToolTip.SetToolTip(Me.lblDiaChiDV, "Địa chỉ đơn vị")
        Me.btnThuTheoGoi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThuTheoGoi.FlatAppearance.BorderSize = 0
        Me.btnThuTheoGoi.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnThuTheoGoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThuTheoGoi.Image = My.Resources.Resources.Group
        Me.btnThuTheoGoi.Location = New System.Drawing.Point(60, 1)
        Me.btnThuTheoGoi.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnThuTheoGoi.Name = "btnThuTheoGoi"
        Me.btnThuTheoGoi.Size = New System.Drawing.Size(25, 25)
        Me.btnThuTheoGoi.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnThuTheoGoi, "Chọn chi phí thuộc gói chi phí để thu")
        Me.btnThuTheoGoi.UseVisualStyleBackColor = True
        Me.btnDoiNhanVien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDoiNhanVien.FlatAppearance.BorderSize = 0
        Me.btnDoiNhanVien.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnDoiNhanVien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDoiNhanVien.Image = My.Resources.Resources.DoiNhanVien
        Me.btnDoiNhanVien.Location = New System.Drawing.Point(28, 1)
        Me.btnDoiNhanVien.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnDoiNhanVien.Name = "btnDoiNhanVien"
        Me.btnDoiNhanVien.Size = New System.Drawing.Size(25, 25)
        Me.btnDoiNhanVien.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnDoiNhanVien, "Đổi nhân viên lập phiếu")
        Me.btnDoiNhanVien.UseVisualStyleBackColor = True
    End Sub

End Class
