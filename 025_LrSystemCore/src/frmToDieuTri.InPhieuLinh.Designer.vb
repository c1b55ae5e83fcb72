Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToDieuTri))
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'btnInTongHop
        '
        Me.btnInTongHop.Size = New System.Drawing.Size(140, 30)
        Me.btnInTongHop.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnInTongHop.TabIndex = 25
        Me.btnInTongHop.Text = "In tổng hợp"
        Me.btnInTongHop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInTongHop.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnInTongHop, "In sổ tổng hợp")
        '
        'ucSTH
        '
        Me.ucSTH.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucSTH.AutoScroll = True
        Me.ucSTH.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucSTH.Location = New System.Drawing.Point(0, 1)
        Me.ucSTH.LrHienVien = "1111"
        Me.ucSTH.Margin = New System.Windows.Forms.Padding(0)
        Me.ucSTH.Name = "ucSTH"
        Me.ucSTH.Size = New System.Drawing.Size(380, 160)
        Me.ucSTH.TabIndex = 0
        '
        'dgvInTH
        '
        Me.dgvInTH.AllowUserToAddRows = False
        Me.dgvInTH.AllowUserToDeleteRows = False
        Me.dgvInTH.AllowUserToResizeColumns = False
        Me.dgvInTH.AllowUserToResizeRows = False
        Me.dgvInTH.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvInTH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvInTH.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle9.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle9.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvInTH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.dgvInTH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInTH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvInTH.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvInTH.GridColor = System.Drawing.Color.LightGray
        Me.dgvInTH.Location = New System.Drawing.Point(0, 1)
        Me.dgvInTH.LrDangVaoDong = False
        Me.dgvInTH.LrDangVaoO = False
        Me.dgvInTH.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvInTH.MultiSelect = False
        Me.dgvInTH.Name = "dgvInTH"
        Me.dgvInTH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvInTH.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvInTH.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvInTH.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvInTH.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvInTH.Size = New System.Drawing.Size(380, 182)
        Me.dgvInTH.TabIndex = 1
        '
        'btnInCongKhai
        '
        Me.btnInCongKhai.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInCongKhai.CheckInLuon.AutoSize = True
        Me.btnInCongKhai.CheckInLuon.Location = New System.Drawing.Point(173, 5)
        Me.btnInCongKhai.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.btnInCongKhai.CheckInLuon.Name = "ChkInLuon"
        Me.btnInCongKhai.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInCongKhai.CheckInLuon.TabIndex = 0
        Me.btnInCongKhai.CheckInLuon.Text = "In &luôn"
        Me.btnInCongKhai.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInCongKhai.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInCongKhai.CheckMacDinh.AutoSize = True
        Me.btnInCongKhai.CheckMacDinh.Location = New System.Drawing.Point(240, 5)
        Me.btnInCongKhai.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.btnInCongKhai.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInCongKhai.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInCongKhai.CheckMacDinh.TabIndex = 0
        Me.btnInCongKhai.CheckMacDinh.Text = "&Mặc định"
        Me.btnInCongKhai.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInCongKhai.chkInLuon = Me.btnInCongKhai.CheckInLuon
        Me.btnInCongKhai.ChoPhepInMauCung = True
        '
        'btnInCongKhai.ExPanel
        '
        Me.btnInCongKhai.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInCongKhai.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInCongKhai.ExPanel.Location = New System.Drawing.Point(861, 116)
        Me.btnInCongKhai.ExPanel.Name = "ExPanel"
        Me.btnInCongKhai.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInCongKhai.ExPanel.Size = New System.Drawing.Size(382, 520)
        Me.btnInCongKhai.ExPanel.TabIndex = 4
        Me.btnInCongKhai.ExPanelSize = New System.Drawing.Size(382, 520)
        Me.btnInCongKhai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInCongKhai.FlowPanelCheck.AutoSize = True
        Me.btnInCongKhai.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInCongKhai.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInCongKhai.FlowPanelCheck.Location = New System.Drawing.Point(60, 0)
        Me.btnInCongKhai.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInCongKhai.FlowPanelCheck.Size = New System.Drawing.Size(320, 28)
        Me.btnInCongKhai.FlowPanelCheck.TabIndex = 0
        Me.btnInCongKhai.FlowPanelCheck.WrapContents = False
        Me.btnInCongKhai.FlowPanelSettings.AutoSize = True
        Me.btnInCongKhai.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInCongKhai.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInCongKhai.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInCongKhai.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInCongKhai.FlowPanelSettings.Size = New System.Drawing.Size(54, 28)
        Me.btnInCongKhai.FlowPanelSettings.TabIndex = 0
        Me.btnInCongKhai.FlowPanelSettings.WrapContents = False
        Me.btnInCongKhai.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnInCongKhai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInCongKhai.KeyMauIn = "InCongKhaiBe"
        Me.btnInCongKhai.KeyMIni = ""
        Me.btnInCongKhai.LenhNapKySo = "Select daky From phieulinh Where maphieulinh In({maphieulinh})"
        '
        'btnInCongKhai.LinkLeGiay
        '
        Me.btnInCongKhai.LinkLeGiay.AutoSize = True
        Me.btnInCongKhai.LinkLeGiay.Location = New System.Drawing.Point(3, 7)
        Me.btnInCongKhai.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.btnInCongKhai.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInCongKhai.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInCongKhai.LinkLeGiay.TabIndex = 0
        Me.btnInCongKhai.LinkLeGiay.TabStop = True
        Me.btnInCongKhai.LinkLeGiay.Text = "LG"
        '
        'btnInCongKhai.LinkLichSu
        '
        Me.btnInCongKhai.LinkLichSu.AutoSize = True
        Me.btnInCongKhai.LinkLichSu.Location = New System.Drawing.Point(50, 8)
        Me.btnInCongKhai.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.btnInCongKhai.LinkLichSu.Name = "LblLichSu"
        Me.btnInCongKhai.LinkLichSu.Size = New System.Drawing.Size(20, 13)
        Me.btnInCongKhai.LinkLichSu.TabIndex = 0
        Me.btnInCongKhai.LinkLichSu.TabStop = True
        Me.btnInCongKhai.LinkLichSu.Text = "LS"
        '
        'btnInCongKhai.LinkThietLap
        '
        Me.btnInCongKhai.LinkThietLap.AutoSize = True
        Me.btnInCongKhai.LinkThietLap.Location = New System.Drawing.Point(30, 7)
        Me.btnInCongKhai.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 7, 0, 0)
        Me.btnInCongKhai.LinkThietLap.Name = "LblThietLap"
        Me.btnInCongKhai.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInCongKhai.LinkThietLap.TabIndex = 0
        Me.btnInCongKhai.LinkThietLap.TabStop = True
        Me.btnInCongKhai.LinkThietLap.Text = "TL"
        Me.btnInCongKhai.Location = New System.Drawing.Point(305, 170)
        Me.btnInCongKhai.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnInCongKhai.Name = "btnInCongKhai"
        '
        'btnInCongKhai.PanelFooter
        '
        Me.btnInCongKhai.PanelFooter.Controls.Add(Me.ucCK)
        Me.btnInCongKhai.PanelFooter.Location = New System.Drawing.Point(1, 269)
        Me.btnInCongKhai.PanelFooter.Name = "PnlFooter"
        Me.btnInCongKhai.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInCongKhai.PanelFooter.Size = New System.Drawing.Size(380, 250)
        Me.btnInCongKhai.PanelFooter.TabIndex = 0
        '
        'btnInCongKhai.PanelHeader
        '
        Me.btnInCongKhai.PanelHeader.Controls.Add(Me.dgvInCK)
        Me.btnInCongKhai.PanelHeader.Location = New System.Drawing.Point(1, 1)
        Me.btnInCongKhai.PanelHeader.Name = "PnlHeader"
        Me.btnInCongKhai.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInCongKhai.PanelHeader.Size = New System.Drawing.Size(380, 160)
        Me.btnInCongKhai.PanelHeader.TabIndex = 0
        Me.btnInCongKhai.PanelHeaderVisible = True
        '
        'btnInCongKhai.PanelLeft
        '
        Me.btnInCongKhai.PanelLeft.Location = New System.Drawing.Point(1, 182)
        Me.btnInCongKhai.PanelLeft.Name = "PnlLeft"
        Me.btnInCongKhai.PanelLeft.Size = New System.Drawing.Size(295, 165)
        Me.btnInCongKhai.PanelLeft.TabIndex = 0
        '
        'btnInCongKhai.PanelOptions
        '
        Me.btnInCongKhai.PanelOptions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.btnInCongKhai.PanelOptions.Location = New System.Drawing.Point(0, 221)
        Me.btnInCongKhai.PanelOptions.Name = "PnlOptions"
        Me.btnInCongKhai.PanelOptions.Size = New System.Drawing.Size(380, 28)
        Me.btnInCongKhai.PanelOptions.TabIndex = 0
        '
        'btnInCongKhai.PanelRight
        '
        Me.btnInCongKhai.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInCongKhai.PanelRight.Name = "PnlRight"
        Me.btnInCongKhai.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInCongKhai.PanelRight.TabIndex = 1
        Me.btnInCongKhai.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInCongKhai.PopupAutoHide = LrSystemCore.PopupAutoHides.FocusOrMousePosition
        Me.btnInCongKhai.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInCongKhai.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Left
        Me.btnInCongKhai.Size = New System.Drawing.Size(140, 30)
        Me.btnInCongKhai.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnInCongKhai.TabIndex = 26
        Me.btnInCongKhai.Text = "In công khai"
        Me.btnInCongKhai.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInCongKhai.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnInCongKhai, "In phiếu công khai")
        '
        'ucCK
        '
        Me.ucCK.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ucCK.AutoScroll = True
        Me.ucCK.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucCK.Location = New System.Drawing.Point(0, 1)
        Me.ucCK.LrHienVien = "0001"
        Me.ucCK.Margin = New System.Windows.Forms.Padding(4)
        Me.ucCK.Name = "ucCK"
        Me.ucCK.Size = New System.Drawing.Size(380, 220)
        Me.ucCK.TabIndex = 1
        '
        'dgvInCK
        '
        Me.dgvInCK.AllowUserToAddRows = False
        Me.dgvInCK.AllowUserToDeleteRows = False
        Me.dgvInCK.AllowUserToResizeColumns = False
        Me.dgvInCK.AllowUserToResizeRows = False
        Me.dgvInCK.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvInCK.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvInCK.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle10.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle10.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle10.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle10.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle10.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvInCK.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle10
        Me.dgvInCK.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInCK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvInCK.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvInCK.GridColor = System.Drawing.Color.LightGray
        Me.dgvInCK.Location = New System.Drawing.Point(0, 1)
        Me.dgvInCK.LrDangVaoDong = False
        Me.dgvInCK.LrDangVaoO = False
        Me.dgvInCK.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvInCK.MultiSelect = False
        Me.dgvInCK.Name = "dgvInCK"
        Me.dgvInCK.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvInCK.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvInCK.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvInCK.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvInCK.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvInCK.Size = New System.Drawing.Size(380, 158)
        Me.dgvInCK.TabIndex = 4
        '
        'btnInPhieuLinh
        '
        Me.btnInPhieuLinh.AnMauKhongCoNoiDung = True
        Me.btnInPhieuLinh.BoQuaCacMauInLoi = True
        Me.btnInPhieuLinh.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuLinh.CheckInLuon.AutoSize = True
        Me.btnInPhieuLinh.CheckInLuon.Location = New System.Drawing.Point(173, 6)
        Me.btnInPhieuLinh.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 6, 0, 3)
        Me.btnInPhieuLinh.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieuLinh.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieuLinh.CheckInLuon.TabIndex = 0
        Me.btnInPhieuLinh.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieuLinh.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInPhieuLinh.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuLinh.CheckMacDinh.AutoSize = True
        Me.btnInPhieuLinh.CheckMacDinh.Location = New System.Drawing.Point(240, 6)
        Me.btnInPhieuLinh.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 6, 0, 3)
        Me.btnInPhieuLinh.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieuLinh.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhieuLinh.CheckMacDinh.TabIndex = 0
        Me.btnInPhieuLinh.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieuLinh.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieuLinh.chkInLuon = Me.btnInPhieuLinh.CheckInLuon
        Me.btnInPhieuLinh.ChoPhepInMauCung = True
        '
        'btnInPhieuLinh.ExPanel
        '
        Me.btnInPhieuLinh.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieuLinh.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieuLinh.ExPanel.Location = New System.Drawing.Point(614, 306)
        Me.btnInPhieuLinh.ExPanel.Name = "ExPanel"
        Me.btnInPhieuLinh.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieuLinh.ExPanel.Size = New System.Drawing.Size(650, 250)
        Me.btnInPhieuLinh.ExPanel.TabIndex = 4
        Me.btnInPhieuLinh.ExPanelSize = New System.Drawing.Size(650, 250)
        Me.btnInPhieuLinh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInPhieuLinh.FlowPanelCheck.AutoSize = True
        Me.btnInPhieuLinh.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieuLinh.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieuLinh.FlowPanelCheck.Location = New System.Drawing.Point(328, 0)
        Me.btnInPhieuLinh.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieuLinh.FlowPanelCheck.Size = New System.Drawing.Size(320, 31)
        Me.btnInPhieuLinh.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieuLinh.FlowPanelCheck.WrapContents = False
        Me.btnInPhieuLinh.FlowPanelSettings.AutoSize = True
        Me.btnInPhieuLinh.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieuLinh.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieuLinh.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieuLinh.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieuLinh.FlowPanelSettings.Size = New System.Drawing.Size(54, 31)
        Me.btnInPhieuLinh.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieuLinh.FlowPanelSettings.WrapContents = False
        Me.btnInPhieuLinh.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnInPhieuLinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieuLinh.KeyMauIn = "InPhieuLinh"
        Me.btnInPhieuLinh.KeyMIni = ""
        Me.btnInPhieuLinh.LenhNapKySo = "Select daky From phieulinh Where maphieulinh In({maphieulinh})"
        '
        'btnInPhieuLinh.LinkLeGiay
        '
        Me.btnInPhieuLinh.LinkLeGiay.AutoSize = True
        Me.btnInPhieuLinh.LinkLeGiay.Location = New System.Drawing.Point(3, 8)
        Me.btnInPhieuLinh.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 8, 0, 0)
        Me.btnInPhieuLinh.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieuLinh.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieuLinh.LinkLeGiay.TabIndex = 0
        Me.btnInPhieuLinh.LinkLeGiay.TabStop = True
        Me.btnInPhieuLinh.LinkLeGiay.Text = "LG"
        '
        'btnInPhieuLinh.LinkLichSu
        '
        Me.btnInPhieuLinh.LinkLichSu.AutoSize = True
        Me.btnInPhieuLinh.LinkLichSu.Location = New System.Drawing.Point(50, 8)
        Me.btnInPhieuLinh.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 8, 0, 0)
        Me.btnInPhieuLinh.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieuLinh.LinkLichSu.Size = New System.Drawing.Size(20, 13)
        Me.btnInPhieuLinh.LinkLichSu.TabIndex = 0
        Me.btnInPhieuLinh.LinkLichSu.TabStop = True
        Me.btnInPhieuLinh.LinkLichSu.Text = "LS"
        '
        'btnInPhieuLinh.LinkThietLap
        '
        Me.btnInPhieuLinh.LinkThietLap.AutoSize = True
        Me.btnInPhieuLinh.LinkThietLap.Location = New System.Drawing.Point(30, 8)
        Me.btnInPhieuLinh.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 8, 0, 0)
        Me.btnInPhieuLinh.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieuLinh.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuLinh.LinkThietLap.TabIndex = 0
        Me.btnInPhieuLinh.LinkThietLap.TabStop = True
        Me.btnInPhieuLinh.LinkThietLap.Text = "TL"
        Me.btnInPhieuLinh.Location = New System.Drawing.Point(450, 170)
        Me.btnInPhieuLinh.LuuLanInGiay = True
        Me.btnInPhieuLinh.MinimumSize = New System.Drawing.Size(159, 30)
        Me.btnInPhieuLinh.Name = "btnInPhieuLinh"
        '
        'btnInPhieuLinh.PanelFooter
        '
        Me.btnInPhieuLinh.PanelFooter.Location = New System.Drawing.Point(1, 216)
        Me.btnInPhieuLinh.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieuLinh.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieuLinh.PanelFooter.Size = New System.Drawing.Size(648, 33)
        Me.btnInPhieuLinh.PanelFooter.TabIndex = 0
        '
        'btnInPhieuLinh.PanelHeader
        '
        Me.btnInPhieuLinh.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieuLinh.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieuLinh.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieuLinh.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInPhieuLinh.PanelHeader.TabIndex = 0
        '
        'btnInPhieuLinh.PanelLeft
        '
        Me.btnInPhieuLinh.PanelLeft.Controls.Add(Me.dgvInPL)
        Me.btnInPhieuLinh.PanelLeft.Location = New System.Drawing.Point(1, 1)
        Me.btnInPhieuLinh.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieuLinh.PanelLeft.Size = New System.Drawing.Size(295, 215)
        Me.btnInPhieuLinh.PanelLeft.TabIndex = 0
        Me.btnInPhieuLinh.PanelLeftVisible = True
        '
        'btnInPhieuLinh.PanelOptions
        '
        Me.btnInPhieuLinh.PanelOptions.Controls.Add(Me.btnThietLapPL)
        Me.btnInPhieuLinh.PanelOptions.Controls.Add(Me.chkPLInSoThang)
        Me.btnInPhieuLinh.PanelOptions.Controls.Add(Me.chkPLInKhiDuyet)
        Me.btnInPhieuLinh.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieuLinh.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieuLinh.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieuLinh.PanelOptions.Size = New System.Drawing.Size(648, 31)
        Me.btnInPhieuLinh.PanelOptions.TabIndex = 0
        '
        'btnInPhieuLinh.PanelRight
        '
        Me.btnInPhieuLinh.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieuLinh.PanelRight.Name = "PnlRight"
        Me.btnInPhieuLinh.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieuLinh.PanelRight.TabIndex = 1
        Me.btnInPhieuLinh.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuLinh.PopupAutoHide = LrSystemCore.PopupAutoHides.FocusOrMousePosition
        Me.btnInPhieuLinh.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuLinh.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Left
        Me.btnInPhieuLinh.Size = New System.Drawing.Size(159, 30)
        Me.btnInPhieuLinh.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnInPhieuLinh.TabIndex = 20
        Me.btnInPhieuLinh.Text = "In phiếu lĩnh"
        Me.btnInPhieuLinh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieuLinh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnInPhieuLinh, "In phiếu lĩnh")
        '
        'dgvInPL
        '
        Me.dgvInPL.AllowUserToAddRows = False
        Me.dgvInPL.AllowUserToDeleteRows = False
        Me.dgvInPL.AllowUserToResizeColumns = False
        Me.dgvInPL.AllowUserToResizeRows = False
        Me.dgvInPL.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvInPL.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvInPL.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvInPL.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.dgvInPL.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvInPL.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvInPL.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvInPL.GridColor = System.Drawing.Color.LightGray
        Me.dgvInPL.Location = New System.Drawing.Point(0, 0)
        Me.dgvInPL.LrDangVaoDong = False
        Me.dgvInPL.LrDangVaoO = False
        Me.dgvInPL.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvInPL.MultiSelect = False
        Me.dgvInPL.Name = "dgvInPL"
        Me.dgvInPL.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvInPL.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvInPL.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvInPL.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvInPL.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvInPL.Size = New System.Drawing.Size(295, 215)
        Me.dgvInPL.TabIndex = 0
        '
        'btnThietLapPL
        '
        Me.btnThietLapPL.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThietLapPL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThietLapPL.Image = Global.LrSystemCore.My.Resources.Resources.Execute
        Me.btnThietLapPL.Location = New System.Drawing.Point(265, 0)
        Me.btnThietLapPL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnThietLapPL.Name = "btnThietLapPL"
        Me.btnThietLapPL.Size = New System.Drawing.Size(30, 31)
        Me.btnThietLapPL.TabIndex = 2
        Me.btnThietLapPL.TabStop = False
        Me.btnThietLapPL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnThietLapPL, "Thiết lập danh mục nhóm thuốc")
        Me.btnThietLapPL.UseVisualStyleBackColor = True
        '
        'chkPLInSoThang
        '
        Me.chkPLInSoThang.AutoSize = True
        Me.chkPLInSoThang.CheckedNumber = 0
        Me.chkPLInSoThang.Location = New System.Drawing.Point(159, 6)
        Me.chkPLInSoThang.Name = "chkPLInSoThang"
        Me.chkPLInSoThang.Size = New System.Drawing.Size(90, 20)
        Me.chkPLInSoThang.TabIndex = 1
        Me.chkPLInSoThang.Text = "In số thang"
        Me.oToolTip.SetToolTip(Me.chkPLInSoThang, "In tổng số thang phiếu lĩnh thuốc đông y")
        Me.chkPLInSoThang.UseVisualStyleBackColor = True
        '
        'chkPLInKhiDuyet
        '
        Me.chkPLInKhiDuyet.AutoSize = True
        Me.chkPLInKhiDuyet.CheckedNumber = 0
        Me.chkPLInKhiDuyet.Location = New System.Drawing.Point(58, 6)
        Me.chkPLInKhiDuyet.Name = "chkPLInKhiDuyet"
        Me.chkPLInKhiDuyet.Size = New System.Drawing.Size(92, 20)
        Me.chkPLInKhiDuyet.TabIndex = 0
        Me.chkPLInKhiDuyet.Text = "In khi duyệt"
        Me.oToolTip.SetToolTip(Me.chkPLInKhiDuyet, "In luôn phiếu lĩnh khi bấm duyệt")
        Me.chkPLInKhiDuyet.UseVisualStyleBackColor = True
        '
        'btnNVInChiDinh
        '
        Me.btnNVInChiDinh.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNVInChiDinh.CheckInLuon.AutoSize = True
        Me.btnNVInChiDinh.CheckInLuon.Location = New System.Drawing.Point(173, 5)
        Me.btnNVInChiDinh.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnNVInChiDinh.CheckInLuon.Name = "ChkInLuon"
        Me.btnNVInChiDinh.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnNVInChiDinh.CheckInLuon.TabIndex = 0
        Me.btnNVInChiDinh.CheckInLuon.Text = "In &luôn"
        Me.btnNVInChiDinh.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnNVInChiDinh.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnNVInChiDinh.CheckMacDinh.AutoSize = True
        Me.btnNVInChiDinh.CheckMacDinh.Location = New System.Drawing.Point(240, 5)
        Me.btnNVInChiDinh.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnNVInChiDinh.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnNVInChiDinh.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnNVInChiDinh.CheckMacDinh.TabIndex = 0
        Me.btnNVInChiDinh.CheckMacDinh.Text = "&Mặc định"
        Me.btnNVInChiDinh.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnNVInChiDinh.chkInLuon = Me.btnNVInChiDinh.CheckInLuon
        Me.btnNVInChiDinh.ChoPhepInMauCung = True
        Me.btnNVInChiDinh.ChoPhepNhapLieu = True
        '
        'btnNVInChiDinh.ExPanel
        '
        Me.btnNVInChiDinh.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnNVInChiDinh.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNVInChiDinh.ExPanel.Location = New System.Drawing.Point(190, 341)
        Me.btnNVInChiDinh.ExPanel.Name = "ExPanel"
        Me.btnNVInChiDinh.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnNVInChiDinh.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnNVInChiDinh.ExPanel.TabIndex = 0
        Me.btnNVInChiDinh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVInChiDinh.FlowPanelCheck.AutoSize = True
        Me.btnNVInChiDinh.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNVInChiDinh.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnNVInChiDinh.FlowPanelCheck.Location = New System.Drawing.Point(53, 0)
        Me.btnNVInChiDinh.FlowPanelCheck.Name = "FpnCheck"
        Me.btnNVInChiDinh.FlowPanelCheck.Size = New System.Drawing.Size(320, 26)
        Me.btnNVInChiDinh.FlowPanelCheck.TabIndex = 0
        Me.btnNVInChiDinh.FlowPanelCheck.WrapContents = False
        Me.btnNVInChiDinh.FlowPanelSettings.AutoSize = True
        Me.btnNVInChiDinh.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnNVInChiDinh.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnNVInChiDinh.FlowPanelSettings.Name = "FpnSettings"
        Me.btnNVInChiDinh.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnNVInChiDinh.FlowPanelSettings.Size = New System.Drawing.Size(54, 26)
        Me.btnNVInChiDinh.FlowPanelSettings.TabIndex = 0
        Me.btnNVInChiDinh.FlowPanelSettings.WrapContents = False
        Me.btnNVInChiDinh.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnNVInChiDinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVInChiDinh.KeyMauIn = "InChiDinhNoiTru"
        Me.btnNVInChiDinh.KeyMIni = ""
        Me.btnNVInChiDinh.LenhNapKySo = "Select daky From thanhtoan Where mathanhtoan={mathanhtoan}"
        '
        'btnNVInChiDinh.LinkLeGiay
        '
        Me.btnNVInChiDinh.LinkLeGiay.AutoSize = True
        Me.btnNVInChiDinh.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnNVInChiDinh.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnNVInChiDinh.LinkLeGiay.Name = "LblLeGiay"
        Me.btnNVInChiDinh.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnNVInChiDinh.LinkLeGiay.TabIndex = 0
        Me.btnNVInChiDinh.LinkLeGiay.TabStop = True
        Me.btnNVInChiDinh.LinkLeGiay.Text = "LG"
        '
        'btnNVInChiDinh.LinkLichSu
        '
        Me.btnNVInChiDinh.LinkLichSu.AutoSize = True
        Me.btnNVInChiDinh.LinkLichSu.Location = New System.Drawing.Point(50, 8)
        Me.btnNVInChiDinh.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnNVInChiDinh.LinkLichSu.Name = "LblLichSu"
        Me.btnNVInChiDinh.LinkLichSu.Size = New System.Drawing.Size(20, 13)
        Me.btnNVInChiDinh.LinkLichSu.TabIndex = 0
        Me.btnNVInChiDinh.LinkLichSu.TabStop = True
        Me.btnNVInChiDinh.LinkLichSu.Text = "LS"
        '
        'btnNVInChiDinh.LinkThietLap
        '
        Me.btnNVInChiDinh.LinkThietLap.AutoSize = True
        Me.btnNVInChiDinh.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnNVInChiDinh.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnNVInChiDinh.LinkThietLap.Name = "LblThietLap"
        Me.btnNVInChiDinh.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnNVInChiDinh.LinkThietLap.TabIndex = 0
        Me.btnNVInChiDinh.LinkThietLap.TabStop = True
        Me.btnNVInChiDinh.LinkThietLap.Text = "TL"
        Me.btnNVInChiDinh.Location = New System.Drawing.Point(310, 3)
        Me.btnNVInChiDinh.Name = "btnNVInChiDinh"
        '
        'btnNVInChiDinh.PanelFooter
        '
        Me.btnNVInChiDinh.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnNVInChiDinh.PanelFooter.Name = "PnlFooter"
        Me.btnNVInChiDinh.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnNVInChiDinh.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnNVInChiDinh.PanelFooter.TabIndex = 0
        '
        'btnNVInChiDinh.PanelHeader
        '
        Me.btnNVInChiDinh.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnNVInChiDinh.PanelHeader.Name = "PnlHeader"
        Me.btnNVInChiDinh.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnNVInChiDinh.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnNVInChiDinh.PanelHeader.TabIndex = 0
        '
        'btnNVInChiDinh.PanelLeft
        '
        Me.btnNVInChiDinh.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnNVInChiDinh.PanelLeft.Name = "PnlLeft"
        Me.btnNVInChiDinh.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnNVInChiDinh.PanelLeft.TabIndex = 0
        '
        'btnNVInChiDinh.PanelOptions
        '
        Me.btnNVInChiDinh.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnNVInChiDinh.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnNVInChiDinh.PanelOptions.Name = "PnlOptions"
        Me.btnNVInChiDinh.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnNVInChiDinh.PanelOptions.TabIndex = 0
        '
        'btnNVInChiDinh.PanelRight
        '
        Me.btnNVInChiDinh.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnNVInChiDinh.PanelRight.Name = "PnlRight"
        Me.btnNVInChiDinh.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnNVInChiDinh.PanelRight.TabIndex = 1
        Me.btnNVInChiDinh.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNVInChiDinh.PopupAutoHide = LrSystemCore.PopupAutoHides.FocusOrMousePosition
        Me.btnNVInChiDinh.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnNVInChiDinh.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Left
        Me.btnNVInChiDinh.Size = New System.Drawing.Size(130, 30)
        Me.btnNVInChiDinh.SplitImage = CType(resources.GetObject("btnNVInChiDinh.SplitImage"), System.Drawing.Image)
        Me.btnNVInChiDinh.TabIndex = 0
        Me.btnNVInChiDinh.Text = "In chỉ định (F9)"
        Me.btnNVInChiDinh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVInChiDinh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVInChiDinh, "In chỉ định cận lâm sàng")
        Me.btnNVInChiDinh.UseVisualStyleBackColor = True
        '
        'btnInPhoiTT
        '
        Me.btnInPhoiTT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInPhoiTT.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhoiTT.CheckInLuon.AutoSize = True
        Me.btnInPhoiTT.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnInPhoiTT.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhoiTT.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhoiTT.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhoiTT.CheckInLuon.TabIndex = 0
        Me.btnInPhoiTT.CheckInLuon.Text = "In &luôn"
        Me.btnInPhoiTT.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInPhoiTT.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhoiTT.CheckMacDinh.AutoSize = True
        Me.btnInPhoiTT.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnInPhoiTT.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhoiTT.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhoiTT.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhoiTT.CheckMacDinh.TabIndex = 0
        Me.btnInPhoiTT.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhoiTT.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhoiTT.chkInLuon = Me.btnInPhoiTT.CheckInLuon
        '
        'btnInPhoiTT.ExPanel
        '
        Me.btnInPhoiTT.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhoiTT.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhoiTT.ExPanel.Location = New System.Drawing.Point(889, 217)
        Me.btnInPhoiTT.ExPanel.Name = "ExPanel"
        Me.btnInPhoiTT.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhoiTT.ExPanel.Size = New System.Drawing.Size(415, 413)
        Me.btnInPhoiTT.ExPanel.TabIndex = 0
        Me.btnInPhoiTT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInPhoiTT.FlowPanelCheck.AutoSize = True
        Me.btnInPhoiTT.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhoiTT.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhoiTT.FlowPanelCheck.Location = New System.Drawing.Point(190, 0)
        Me.btnInPhoiTT.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhoiTT.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
        Me.btnInPhoiTT.FlowPanelCheck.TabIndex = 0
        Me.btnInPhoiTT.FlowPanelCheck.WrapContents = False
        Me.btnInPhoiTT.FlowPanelSettings.AutoSize = True
        Me.btnInPhoiTT.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhoiTT.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhoiTT.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhoiTT.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhoiTT.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnInPhoiTT.FlowPanelSettings.TabIndex = 0
        Me.btnInPhoiTT.FlowPanelSettings.WrapContents = False
        Me.btnInPhoiTT.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnInPhoiTT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnInPhoiTT.LinkLeGiay
        '
        Me.btnInPhoiTT.LinkLeGiay.AutoSize = True
        Me.btnInPhoiTT.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhoiTT.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoiTT.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhoiTT.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhoiTT.LinkLeGiay.TabIndex = 0
        Me.btnInPhoiTT.LinkLeGiay.TabStop = True
        Me.btnInPhoiTT.LinkLeGiay.Text = "LG"
        Me.btnInPhoiTT.LinkLeGiay.Visible = False
        '
        'btnInPhoiTT.LinkLichSu
        '
        Me.btnInPhoiTT.LinkLichSu.AutoSize = True
        Me.btnInPhoiTT.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInPhoiTT.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoiTT.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhoiTT.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhoiTT.LinkLichSu.TabIndex = 0
        Me.btnInPhoiTT.LinkLichSu.TabStop = True
        Me.btnInPhoiTT.LinkLichSu.Text = "LS"
        Me.btnInPhoiTT.LinkLichSu.Visible = False
        '
        'btnInPhoiTT.LinkThietLap
        '
        Me.btnInPhoiTT.LinkThietLap.AutoSize = True
        Me.btnInPhoiTT.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInPhoiTT.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhoiTT.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhoiTT.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhoiTT.LinkThietLap.TabIndex = 0
        Me.btnInPhoiTT.LinkThietLap.TabStop = True
        Me.btnInPhoiTT.LinkThietLap.Text = "TL"
        Me.btnInPhoiTT.LinkThietLap.Visible = False
        Me.btnInPhoiTT.Location = New System.Drawing.Point(1042, 5)
        Me.btnInPhoiTT.Name = "btnInPhoiTT"
        '
        'btnInPhoiTT.PanelFooter
        '
        Me.btnInPhoiTT.PanelFooter.Location = New System.Drawing.Point(1, 384)
        Me.btnInPhoiTT.PanelFooter.Name = "PnlFooter"
        Me.btnInPhoiTT.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhoiTT.PanelFooter.Size = New System.Drawing.Size(413, 28)
        Me.btnInPhoiTT.PanelFooter.TabIndex = 0
        '
        'btnInPhoiTT.PanelHeader
        '
        Me.btnInPhoiTT.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhoiTT.PanelHeader.Name = "PnlHeader"
        Me.btnInPhoiTT.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhoiTT.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInPhoiTT.PanelHeader.TabIndex = 0
        '
        'btnInPhoiTT.PanelLeft
        '
        Me.btnInPhoiTT.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhoiTT.PanelLeft.Name = "PnlLeft"
        Me.btnInPhoiTT.PanelLeft.Size = New System.Drawing.Size(40, 372)
        Me.btnInPhoiTT.PanelLeft.TabIndex = 0
        '
        'btnInPhoiTT.PanelOptions
        '
        Me.btnInPhoiTT.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhoiTT.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhoiTT.PanelOptions.Name = "PnlOptions"
        Me.btnInPhoiTT.PanelOptions.Size = New System.Drawing.Size(413, 26)
        Me.btnInPhoiTT.PanelOptions.TabIndex = 0
        '
        'btnInPhoiTT.PanelRight
        '
        Me.btnInPhoiTT.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhoiTT.PanelRight.Name = "PnlRight"
        Me.btnInPhoiTT.PanelRight.Size = New System.Drawing.Size(40, 372)
        Me.btnInPhoiTT.PanelRight.TabIndex = 1
        Me.btnInPhoiTT.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhoiTT.PopupAutoHide = LrSystemCore.PopupAutoHides.FocusOrMousePosition
        Me.btnInPhoiTT.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhoiTT.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Left
        Me.btnInPhoiTT.Size = New System.Drawing.Size(110, 30)
        Me.btnInPhoiTT.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnInPhoiTT.TabIndex = 9
        Me.btnInPhoiTT.Tag = "0"
        Me.btnInPhoiTT.Text = "In bảng kê"
        Me.btnInPhoiTT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnInPhoiTT, "In bảng kê")
        '
        'btnInTDDT
        '
        Me.btnInTDDT.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInTDDT.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInTDDT.CheckInLuon.AutoSize = True
        Me.btnInTDDT.CheckInLuon.Location = New System.Drawing.Point(173, 5)
        Me.btnInTDDT.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInTDDT.CheckInLuon.Name = "ChkInLuon"
        Me.btnInTDDT.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInTDDT.CheckInLuon.TabIndex = 0
        Me.btnInTDDT.CheckInLuon.Text = "In &luôn"
        Me.btnInTDDT.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInTDDT.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInTDDT.CheckMacDinh.AutoSize = True
        Me.btnInTDDT.CheckMacDinh.Location = New System.Drawing.Point(240, 5)
        Me.btnInTDDT.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInTDDT.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInTDDT.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInTDDT.CheckMacDinh.TabIndex = 0
        Me.btnInTDDT.CheckMacDinh.Text = "&Mặc định"
        Me.btnInTDDT.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInTDDT.chkInLuon = Me.btnInTDDT.CheckInLuon
        Me.btnInTDDT.ChoPhepInMauCung = True
        '
        'btnInTDDT.ExPanel
        '
        Me.btnInTDDT.ExPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnInTDDT.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub
End Class
