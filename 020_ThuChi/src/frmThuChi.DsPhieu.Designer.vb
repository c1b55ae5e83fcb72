Partial Class frmThuChi
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChi))
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'btnInHoaDon.ExPanel
        '
        Me.btnInHoaDon.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnInHoaDon.ExPanel.Name = "ExPanel"
        Me.btnInHoaDon.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInHoaDon.ExPanel.TabIndex = 0
        Me.btnInHoaDon.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInHoaDon.FlowPanelCheck
        '
        Me.btnInHoaDon.FlowPanelCheck.AutoSize = True
        Me.btnInHoaDon.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInHoaDon.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInHoaDon.FlowPanelCheck.Location = New System.Drawing.Point(149, 0)
        Me.btnInHoaDon.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInHoaDon.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInHoaDon.FlowPanelCheck.TabIndex = 0
        Me.btnInHoaDon.FlowPanelCheck.WrapContents = False
        '
        'btnInHoaDon.FlowPanelSettings
        '
        Me.btnInHoaDon.FlowPanelSettings.AutoSize = True
        Me.btnInHoaDon.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInHoaDon.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInHoaDon.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInHoaDon.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInHoaDon.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.btnInHoaDon.FlowPanelSettings.TabIndex = 0
        Me.btnInHoaDon.FlowPanelSettings.WrapContents = False
        Me.btnInHoaDon.Image = My.Resources.Resources.Print
        Me.btnInHoaDon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInHoaDon.KeyMauIn = "InHoaDon"
        Me.btnInHoaDon.KeyMIni = ""
        '
        'btnInHoaDon.LinkLeGiay
        '
        Me.btnInHoaDon.LinkLeGiay.AutoSize = True
        Me.btnInHoaDon.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInHoaDon.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInHoaDon.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInHoaDon.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInHoaDon.LinkLeGiay.TabIndex = 0
        Me.btnInHoaDon.LinkLeGiay.TabStop = True
        Me.btnInHoaDon.LinkLeGiay.Text = "LG"
        '
        'btnInHoaDon.LinkLichSu
        '
        Me.btnInHoaDon.LinkLichSu.AutoSize = True
        Me.btnInHoaDon.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInHoaDon.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInHoaDon.LinkLichSu.Name = "LblLichSu"
        Me.btnInHoaDon.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInHoaDon.LinkLichSu.TabIndex = 0
        Me.btnInHoaDon.LinkLichSu.TabStop = True
        Me.btnInHoaDon.LinkLichSu.Text = "LS"
        '
        'btnInHoaDon.LinkThietLap
        '
        Me.btnInHoaDon.LinkThietLap.AutoSize = True
        Me.btnInHoaDon.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInHoaDon.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInHoaDon.LinkThietLap.Name = "LblThietLap"
        Me.btnInHoaDon.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInHoaDon.LinkThietLap.TabIndex = 0
        Me.btnInHoaDon.LinkThietLap.TabStop = True
        Me.btnInHoaDon.LinkThietLap.Text = "TL"
        Me.btnInHoaDon.Location = New System.Drawing.Point(742, 3)
        Me.btnInHoaDon.LuuLanInGiay = True
        Me.btnInHoaDon.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnInHoaDon.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInHoaDon.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInHoaDon.Name = "btnInHoaDon"
        Me.btnInHoaDon.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnInHoaDon.PanelFooter
        '
        Me.btnInHoaDon.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnInHoaDon.PanelFooter.Name = "PnlFooter"
        Me.btnInHoaDon.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInHoaDon.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.btnInHoaDon.PanelFooter.TabIndex = 0
        '
        'btnInHoaDon.PanelHeader
        '
        Me.btnInHoaDon.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInHoaDon.PanelHeader.Name = "PnlHeader"
        Me.btnInHoaDon.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInHoaDon.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInHoaDon.PanelHeader.TabIndex = 0
        '
        'btnInHoaDon.PanelLeft
        '
        Me.btnInHoaDon.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInHoaDon.PanelLeft.Name = "PnlLeft"
        Me.btnInHoaDon.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInHoaDon.PanelLeft.TabIndex = 0
        '
        'btnInHoaDon.PanelOptions
        '
        Me.btnInHoaDon.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInHoaDon.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInHoaDon.PanelOptions.Name = "PnlOptions"
        Me.btnInHoaDon.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInHoaDon.PanelOptions.TabIndex = 0
        '
        'btnInHoaDon.PanelRight
        '
        Me.btnInHoaDon.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInHoaDon.PanelRight.Name = "PnlRight"
        Me.btnInHoaDon.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInHoaDon.PanelRight.TabIndex = 1
        Me.btnInHoaDon.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInHoaDon.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInHoaDon.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.btnInHoaDon.Size = New System.Drawing.Size(105, 30)
        Me.btnInHoaDon.SplitImage = CType(resources.GetObject("btnInHoaDon.SplitImage"), System.Drawing.Image)
        Me.btnInHoaDon.TabIndex = 6
        Me.btnInHoaDon.Text = "&In hóa đơn"
        Me.btnInHoaDon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInHoaDon, "In hóa đơn (Shift + F9, F10)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In hóa đơn cho phiếu hiện tại.")
        Me.btnInHoaDon.UseVisualStyleBackColor = True
        '
        'btnInChiPhi
        '
        Me.btnInChiPhi.BoQuaCacMauInLoi = True
        '
        'btnInChiPhi.CheckInLuon
        '
        Me.btnInChiPhi.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInChiPhi.CheckInLuon.AutoSize = True
        Me.btnInChiPhi.CheckInLuon.Location = New System.Drawing.Point(77, 5)
        Me.btnInChiPhi.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInChiPhi.CheckInLuon.Name = "ChkInLuon"
        Me.btnInChiPhi.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInChiPhi.CheckInLuon.TabIndex = 0
        Me.btnInChiPhi.CheckInLuon.Text = "In &luôn"
        Me.btnInChiPhi.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInChiPhi.CheckMacDinh
        '
        Me.btnInChiPhi.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInChiPhi.CheckMacDinh.AutoSize = True
        Me.btnInChiPhi.CheckMacDinh.Location = New System.Drawing.Point(145, 5)
        Me.btnInChiPhi.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInChiPhi.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInChiPhi.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInChiPhi.CheckMacDinh.TabIndex = 0
        Me.btnInChiPhi.CheckMacDinh.Text = "&Mặc định"
        Me.btnInChiPhi.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInChiPhi.chkInLuon = Me.btnInChiPhi.CheckInLuon
        '
        'btnInChiPhi.ExPanel
        '
        Me.btnInChiPhi.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInChiPhi.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInChiPhi.ExPanel.Location = New System.Drawing.Point(832, 399)
        Me.btnInChiPhi.ExPanel.Name = "ExPanel"
        Me.btnInChiPhi.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInChiPhi.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInChiPhi.ExPanel.TabIndex = 0
        Me.btnInChiPhi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInChiPhi.FlowPanelCheck
        '
        Me.btnInChiPhi.FlowPanelCheck.AutoSize = True
        Me.btnInChiPhi.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInChiPhi.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInChiPhi.FlowPanelCheck.Location = New System.Drawing.Point(147, 0)
        Me.btnInChiPhi.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInChiPhi.FlowPanelCheck.Size = New System.Drawing.Size(226, 26)
        Me.btnInChiPhi.FlowPanelCheck.TabIndex = 0
        Me.btnInChiPhi.FlowPanelCheck.WrapContents = False
        '
        'btnInChiPhi.FlowPanelSettings
        '
        Me.btnInChiPhi.FlowPanelSettings.AutoSize = True
        Me.btnInChiPhi.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInChiPhi.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInChiPhi.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInChiPhi.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInChiPhi.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.btnInChiPhi.FlowPanelSettings.TabIndex = 0
        Me.btnInChiPhi.FlowPanelSettings.WrapContents = False
        Me.btnInChiPhi.Image = My.Resources.Resources.Print
        Me.btnInChiPhi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInChiPhi.KeyMauIn = "InChiPhi"
        Me.btnInChiPhi.KeyMIni = "BtnInCPhi"
        '
        'btnInChiPhi.LinkLeGiay
        '
        Me.btnInChiPhi.LinkLeGiay.AutoSize = True
        Me.btnInChiPhi.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInChiPhi.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInChiPhi.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInChiPhi.LinkLeGiay.TabIndex = 0
        Me.btnInChiPhi.LinkLeGiay.TabStop = True
        Me.btnInChiPhi.LinkLeGiay.Text = "LG"
        '
        'btnInChiPhi.LinkLichSu
        '
        Me.btnInChiPhi.LinkLichSu.AutoSize = True
        Me.btnInChiPhi.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInChiPhi.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkLichSu.Name = "LblLichSu"
        Me.btnInChiPhi.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInChiPhi.LinkLichSu.TabIndex = 0
        Me.btnInChiPhi.LinkLichSu.TabStop = True
        Me.btnInChiPhi.LinkLichSu.Text = "LS"
        '
        'btnInChiPhi.LinkThietLap
        '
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
        '
        'btnInChiPhi.PanelFooter
        '
        Me.btnInChiPhi.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInChiPhi.PanelFooter.Name = "PnlFooter"
        Me.btnInChiPhi.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInChiPhi.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInChiPhi.PanelFooter.TabIndex = 0
        '
        'btnInChiPhi.PanelHeader
        '
        Me.btnInChiPhi.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInChiPhi.PanelHeader.Name = "PnlHeader"
        Me.btnInChiPhi.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInChiPhi.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInChiPhi.PanelHeader.TabIndex = 0
        '
        'btnInChiPhi.PanelLeft
        '
        Me.btnInChiPhi.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInChiPhi.PanelLeft.Name = "PnlLeft"
        Me.btnInChiPhi.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInChiPhi.PanelLeft.TabIndex = 0
        '
        'btnInChiPhi.PanelOptions
        '
        Me.btnInChiPhi.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInChiPhi.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInChiPhi.PanelOptions.Name = "PnlOptions"
        Me.btnInChiPhi.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInChiPhi.PanelOptions.TabIndex = 0
        '
        'btnInChiPhi.PanelRight
        '
        Me.btnInChiPhi.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInChiPhi.PanelRight.Name = "PnlRight"
        Me.btnInChiPhi.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInChiPhi.PanelRight.TabIndex = 1
        Me.btnInChiPhi.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInChiPhi.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInChiPhi.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.btnInChiPhi.Size = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.SplitImage = CType(resources.GetObject("btnInChiPhi.SplitImage"), System.Drawing.Image)
        Me.btnInChiPhi.TabIndex = 5
        Me.btnInChiPhi.Text = "&In chi phí"
        Me.btnInChiPhi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnInChiPhi, "In chi phí (Control + F9)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "In chi phí của bệnh nhân.")
        Me.btnInChiPhi.UseVisualStyleBackColor = True
        '
        'btnThanhToan
        '
        Me.btnThanhToan.BtnInPhoi = Nothing
        '
        'btnThanhToan.ExPanel
        '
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
        Me.btnThanhToan.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.btnThanhToan.Size = New System.Drawing.Size(108, 30)
        Me.btnThanhToan.SplitImage = CType(resources.GetObject("btnThanhToan.SplitImage"), System.Drawing.Image)
        Me.btnThanhToan.TabIndex = 9
        Me.btnThanhToan.Text = "Thanh toán"
        Me.btnThanhToan.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThanhToan, "Thanh toán (F12)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thanh toán ra viện cho bệnh nhân")
        '
        'btnGuiDuyetHuy
        '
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
        '
        'btnLuu.ExPanel
        '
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
        Me.btnLuu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.btnLuu.Size = New System.Drawing.Size(100, 30)
        Me.btnLuu.SplitImage = CType(resources.GetObject("btnLuu.SplitImage"), System.Drawing.Image)
        Me.btnLuu.TabIndex = 3
        Me.btnLuu.Text = "      &Lưu (F2)"
        Me.ToolTip.SetToolTip(Me.btnLuu, "Lưu phiếu (F2 hoặc Control + S)")
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'chkMacDinh
        '
        Me.chkMacDinh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkMacDinh.AutoSize = True
        Me.chkMacDinh.Location = New System.Drawing.Point(256, 85)
        Me.chkMacDinh.Name = "chkMacDinh"
        Me.chkMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.chkMacDinh.TabIndex = 2
        Me.chkMacDinh.Text = "Mặc định"
        Me.ToolTip.SetToolTip(Me.chkMacDinh, "Lưu riêng mặc định các thiết lập này cho máy hiện tại")
        Me.chkMacDinh.UseVisualStyleBackColor = True
        '
        'cbxTuDongIn
        '
        Me.cbxTuDongIn.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxTuDongIn.FormattingEnabled = True
        Me.cbxTuDongIn.Items.AddRange(New Object() {"In phiếu", "In chi phí", "In hóa đơn"})
        Me.cbxTuDongIn.Location = New System.Drawing.Point(209, 3)
        Me.cbxTuDongIn.Name = "cbxTuDongIn"
        Me.cbxTuDongIn.Size = New System.Drawing.Size(121, 24)
        Me.cbxTuDongIn.TabIndex = 1
        '
        'chkTuDongXuatHD
        '
        Me.chkTuDongXuatHD.AutoSize = True
        Me.chkTuDongXuatHD.Location = New System.Drawing.Point(6, 30)
        Me.chkTuDongXuatHD.Name = "chkTuDongXuatHD"
        Me.chkTuDongXuatHD.Size = New System.Drawing.Size(285, 20)
        Me.chkTuDongXuatHD.TabIndex = 0
        Me.chkTuDongXuatHD.Text = "Tự động &xuất hóa đơn thuế sau khi lưu phiếu"
        Me.chkTuDongXuatHD.UseVisualStyleBackColor = True
        '
        'chkTdTachPhieu
        '
        Me.chkTdTachPhieu.AutoSize = True
        Me.chkTdTachPhieu.Location = New System.Drawing.Point(6, 56)
        Me.chkTdTachPhieu.Name = "chkTdTachPhieu"
        Me.chkTdTachPhieu.Size = New System.Drawing.Size(181, 20)
        Me.chkTdTachPhieu.TabIndex = 0
        Me.chkTdTachPhieu.Text = "Tự động tách phiếu khi lưu"
        Me.ToolTip.SetToolTip(Me.chkTdTachPhieu, "Tự động tách ra thành các phiếu khác nhau khi lưu")
        Me.chkTdTachPhieu.UseVisualStyleBackColor = True
        '
        'chkTuDongIn
        '
        Me.chkTuDongIn.AutoSize = True
        Me.chkTuDongIn.Location = New System.Drawing.Point(6, 5)
        Me.chkTuDongIn.Name = "chkTuDongIn"
        Me.chkTuDongIn.Size = New System.Drawing.Size(191, 20)
        Me.chkTuDongIn.TabIndex = 0
        Me.chkTuDongIn.Text = "Tự động &in sau khi lưu phiếu"
        Me.chkTuDongIn.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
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
        '
        'btnSua
        '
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
        '
        'btnThem
        '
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
        Me.ToolTip.SetToolTip(Me.btnThem, "Thêm phiếu (F3 hoặc Control + N)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Thêm phiếu thu mới cho bệnh nhân.")
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'pnlTimPhieu
        '
        Me.pnlTimPhieu.AutoSize = True
        Me.pnlTimPhieu.Controls.Add(Me.lblTimPhieu)
        Me.pnlTimPhieu.Controls.Add(Me.grsTimPhieu)
        Me.pnlTimPhieu.Controls.Add(Me.btnLoc)
        Me.pnlTimPhieu.Controls.Add(Me.btnKhoaSo)
        Me.pnlTimPhieu.Controls.Add(Me.btnDieuChinhTong)
        Me.pnlTimPhieu.Controls.Add(Me.btnDeNghi)
        Me.pnlTimPhieu.Controls.Add(Me.Label10)
        Me.pnlTimPhieu.Controls.Add(Me.btnTinhLaiTien)
        Me.pnlTimPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTimPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlTimPhieu.Name = "pnlTimPhieu"
        Me.pnlTimPhieu.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlTimPhieu.Size = New System.Drawing.Size(283, 36)
        Me.pnlTimPhieu.TabIndex = 498
        Me.pnlTimPhieu.WrapContents = False
        '
        'lblTimPhieu
        '
        Me.lblTimPhieu.AutoSize = True
        Me.lblTimPhieu.Location = New System.Drawing.Point(3, 9)
        Me.lblTimPhieu.Margin = New System.Windows.Forms.Padding(0, 9, 3, 0)
        Me.lblTimPhieu.Name = "lblTimPhieu"
        Me.lblTimPhieu.Size = New System.Drawing.Size(31, 16)
        Me.lblTimPhieu.TabIndex = 0
        Me.lblTimPhieu.Text = "Tì&m"
        '
        'grsTimPhieu
        '
        Me.grsTimPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimPhieu.DataGridView = Me.dtgDsPhieu
        Me.grsTimPhieu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimPhieu.Location = New System.Drawing.Point(40, 7)
        Me.grsTimPhieu.Margin = New System.Windows.Forms.Padding(3, 7, 3, 3)
        Me.grsTimPhieu.Name = "grsTimPhieu"
        Me.grsTimPhieu.SetGridCurrentCell = False
        Me.grsTimPhieu.Size = New System.Drawing.Size(105, 22)
        Me.grsTimPhieu.TabIndex = 1
        Me.grsTimPhieu.WatermarkText = "Tìm phiếu..."
        '
        'dtgDsPhieu
        '
        Me.dtgDsPhieu.AllowUserToAddRows = False
        Me.dtgDsPhieu.AllowUserToOrderColumns = True
        Me.dtgDsPhieu.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dtgDsPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dtgDsPhieu.ColumnHeadersHeight = 28
        Me.dtgDsPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsPhieu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcSoPhieu, Me.dtcNgayLap, Me.dtcSoHoaDonDs, Me.dtcSotien, Me.dtcNguoiLap, Me.dtcNgayHuy, Me.dtcNguoiHuy, Me.dtcNoiTru})
        Me.dtgDsPhieu.ContextMenuStrip = Me.cmsDsPhieu
        Me.dtgDsPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsPhieu.EnableHeadersVisualStyles = False
        Me.dtgDsPhieu.Location = New System.Drawing.Point(0, 0)
        Me.dtgDsPhieu.Name = "dtgDsPhieu"
        Me.dtgDsPhieu.ReadOnly = True
        Me.dtgDsPhieu.RowHeadersWidth = 24
        Me.dtgDsPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsPhieu.Size = New System.Drawing.Size(250, 643)
        Me.dtgDsPhieu.TabIndex = 14
        '
        'dtcSoPhieu
        '
        Me.dtcSoPhieu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.MinimumWidth = 85
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = True
        Me.dtcSoPhieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoPhieu.Width = 85
        '
        'dtcNgayLap
        '
        Me.dtcNgayLap.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle6.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle6
        Me.dtcNgayLap.FillWeight = 85.0!
        Me.dtcNgayLap.HeaderText = "Ngày lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = True
        Me.dtcNgayLap.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayLap.Width = 85
        '
        'dtcSoHoaDonDs
        '
        Me.dtcSoHoaDonDs.DataPropertyName = "sohoadon"
        Me.dtcSoHoaDonDs.HeaderText = "Số H.Đơn"
        Me.dtcSoHoaDonDs.Name = "dtcSoHoaDonDs"
        Me.dtcSoHoaDonDs.ReadOnly = True
        '
        'dtcSotien
        '
        Me.dtcSotien.DataPropertyName = "sotien"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N2"
        Me.dtcSotien.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtcSotien.FillWeight = 85.0!
        Me.dtcSotien.HeaderText = "Số tiền"
        Me.dtcSotien.Name = "dtcSotien"
        Me.dtcSotien.ReadOnly = True
        Me.dtcSotien.ToolTipText = "Tiền trên phiếu"
        Me.dtcSotien.Width = 85
        '
        'dtcNguoiLap
        '
        Me.dtcNguoiLap.DataPropertyName = "tennv"
        Me.dtcNguoiLap.HeaderText = "Người lập"
        Me.dtcNguoiLap.Name = "dtcNguoiLap"
        Me.dtcNguoiLap.ReadOnly = True
        Me.dtcNguoiLap.ToolTipText = "Người lập phiếu"
        '
        'dtcNgayHuy
        '
        Me.dtcNgayHuy.DataPropertyName = "ngayhuy"
        DataGridViewCellStyle4.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayHuy.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtcNgayHuy.FillWeight = 85.0!
        Me.dtcNgayHuy.HeaderText = "Ngày hủy"
        Me.dtcNgayHuy.Name = "dtcNgayHuy"
        Me.dtcNgayHuy.ReadOnly = True
        Me.dtcNgayHuy.Visible = False
        Me.dtcNgayHuy.Width = 85
        '
        'dtcNguoiHuy
        '
        Me.dtcNguoiHuy.DataPropertyName = "tennvhuy"
        Me.dtcNguoiHuy.HeaderText = "Người hủy"
        Me.dtcNguoiHuy.Name = "dtcNguoiHuy"
        Me.dtcNguoiHuy.ReadOnly = True
        Me.dtcNguoiHuy.ToolTipText = "Người xóa phiếu"
        Me.dtcNguoiHuy.Visible = False
        '
        'dtcNoiTru
        '
        Me.dtcNoiTru.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcNoiTru.DataPropertyName = "noitru"
        Me.dtcNoiTru.FillWeight = 35.0!
        Me.dtcNoiTru.HeaderText = "N.T"
        Me.dtcNoiTru.Name = "dtcNoiTru"
        Me.dtcNoiTru.ReadOnly = True
        Me.dtcNoiTru.ToolTipText = "Phiếu nội trú"
        Me.dtcNoiTru.Width = 35
        '
        'cmsDsPhieu
        '
        Me.cmsDsPhieu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuResetColDtgDsPhieu})
        Me.cmsDsPhieu.Name = "cmsDsPhieu"
        Me.cmsDsPhieu.Size = New System.Drawing.Size(237, 26)
        '
        'mnuResetColDtgDsPhieu
        '
        Me.mnuResetColDtgDsPhieu.Name = "mnuResetColDtgDsPhieu"
        Me.mnuResetColDtgDsPhieu.Size = New System.Drawing.Size(236, 22)
        Me.mnuResetColDtgDsPhieu.Text = "Reset thiết lập cột về mặc định"
        '
        'btnLoc
        '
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
        '
        'btnKhoaSo
        '
        Me.btnKhoaSo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKhoaSo.FlatAppearance.BorderSize = 0
        Me.btnKhoaSo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKhoaSo.Image = My.Resources.Resources.KhoaSo
        Me.btnKhoaSo.Location = New System.Drawing.Point(173, 5)
        Me.btnKhoaSo.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnKhoaSo.Name = "btnKhoaSo"
        Me.btnKhoaSo.Size = New System.Drawing.Size(25, 25)
        Me.btnKhoaSo.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnKhoaSo, "Khóa ca thu chi" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Giữ phím Shift và bấm vào đây để mở thiết lập khóa sổ thu chi")
        Me.btnKhoaSo.UseVisualStyleBackColor = True
        '
        'btnDieuChinhTong
        '
        Me.btnDieuChinhTong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDieuChinhTong.FlatAppearance.BorderSize = 0
        Me.btnDieuChinhTong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDieuChinhTong.Image = CType(resources.GetObject("btnDieuChinhTong.Image"), System.Drawing.Image)
        Me.btnDieuChinhTong.Location = New System.Drawing.Point(198, 5)
        Me.btnDieuChinhTong.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnDieuChinhTong.Name = "btnDieuChinhTong"
        Me.btnDieuChinhTong.Size = New System.Drawing.Size(25, 25)
        Me.btnDieuChinhTong.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnDieuChinhTong, "Điều chỉnh tổng chi phí của bệnh nhân (Control + E).")
        Me.btnDieuChinhTong.UseVisualStyleBackColor = True
        '
        'btnDeNghi
        '
        Me.btnDeNghi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDeNghi.FlatAppearance.BorderSize = 0
        Me.btnDeNghi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDeNghi.Image = My.Resources.Resources.DeNghiTamUng
        Me.btnDeNghi.Location = New System.Drawing.Point(223, 5)
        Me.btnDeNghi.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnDeNghi.Name = "btnDeNghi"
        Me.btnDeNghi.Size = New System.Drawing.Size(25, 25)
        Me.btnDeNghi.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.btnDeNghi, "Xem danh sách bệnh nhân được đề nghị tạm thu (Control + D)")
        Me.btnDeNghi.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Silver
        Me.Label10.Location = New System.Drawing.Point(251, 11)
        Me.Label10.Margin = New System.Windows.Forms.Padding(3, 11, 3, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(1, 16)
        Me.Label10.TabIndex = 12
        '
        'btnTinhLaiTien
        '
        Me.btnTinhLaiTien.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnTinhLaiTien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTinhLaiTien.FlatAppearance.BorderSize = 0
        Me.btnTinhLaiTien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTinhLaiTien.Image = My.Resources.Resources.TinhLaiTien
        Me.btnTinhLaiTien.Location = New System.Drawing.Point(255, 5)
        Me.btnTinhLaiTien.Margin = New System.Windows.Forms.Padding(0, 5, 0, 3)
        Me.btnTinhLaiTien.Name = "btnTinhLaiTien"
        Me.btnTinhLaiTien.Size = New System.Drawing.Size(25, 25)
        Me.btnTinhLaiTien.TabIndex = 11
        Me.ToolTip.SetToolTip(Me.btnTinhLaiTien, "Tính lại tiền cho bệnh nhân (Control + 4)")
        Me.btnTinhLaiTien.UseVisualStyleBackColor = True
        '
        'pnlLine2Header
        '
        Me.pnlLine2Header.ContextMenuStrip = Me.cmsDortalorPhieu
        Me.pnlLine2Header.Controls.Add(Me.btnChonTongCP)
        Me.pnlLine2Header.Controls.Add(Me.fpnView)
        Me.pnlLine2Header.Controls.Add(Me.fpnTienBN)
        Me.pnlLine2Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine2Header.Location = New System.Drawing.Point(0, 58)
        Me.pnlLine2Header.Name = "pnlLine2Header"
        Me.pnlLine2Header.Size = New System.Drawing.Size(1584, 30)
        Me.pnlLine2Header.TabIndex = 8
        '
        'cmsDortalorPhieu
        '
        Me.cmsDortalorPhieu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXemAiLam, Me.mnuXemLuuVet, Me.ToolStripSeparator11, Me.mnuSuaHinhThucTT})
        Me.cmsDortalorPhieu.Name = "cmsDortalorPhieu"
        Me.cmsDortalorPhieu.Size = New System.Drawing.Size(278, 76)
        '
        'mnuXemAiLam
        '
        Me.mnuXemAiLam.Name = "mnuXemAiLam"
        Me.mnuXemAiLam.Size = New System.Drawing.Size(277, 22)
        Me.mnuXemAiLam.Text = "Ai làm?"
        '
        'mnuXemLuuVet
        '
        Me.mnuXemLuuVet.Name = "mnuXemLuuVet"
        Me.mnuXemLuuVet.Size = New System.Drawing.Size(277, 22)
        Me.mnuXemLuuVet.Text = "Xem tất cả lưu vết liên quan đến phiếu"
        '
        'ToolStripSeparator11
        '
        Me.ToolStripSeparator11.Name = "ToolStripSeparator11"
        Me.ToolStripSeparator11.Size = New System.Drawing.Size(274, 6)
        '
        'mnuSuaHinhThucTT
        '
        Me.mnuSuaHinhThucTT.Name = "mnuSuaHinhThucTT"
        Me.mnuSuaHinhThucTT.Size = New System.Drawing.Size(277, 22)
        Me.mnuSuaHinhThucTT.Text = "Sửa hình thức thanh toán"
        '
        'btnChonTongCP
        '
        Me.btnChonTongCP.DropDownMenu = Me.cmsTongChiPhi
        Me.btnChonTongCP.FlatAppearance.BorderSize = 0
        Me.btnChonTongCP.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChonTongCP.Location = New System.Drawing.Point(865, 4)
        Me.btnChonTongCP.Margin = New System.Windows.Forms.Padding(0)
        Me.btnChonTongCP.Name = "btnChonTongCP"
        Me.btnChonTongCP.Size = New System.Drawing.Size(20, 20)
        Me.btnChonTongCP.SplitButtonFill = True
        Me.btnChonTongCP.SplitImage = CType(resources.GetObject("btnChonTongCP.SplitImage"), System.Drawing.Image)
        Me.btnChonTongCP.TabIndex = 31
    End Sub
End Class
