Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToDieuTri))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnInTDDT.ExPanel.Location = New System.Drawing.Point(767, 101)
        Me.btnInTDDT.ExPanel.Name = "ExPanel"
        Me.btnInTDDT.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInTDDT.ExPanel.Size = New System.Drawing.Size(470, 527)
        Me.btnInTDDT.ExPanel.TabIndex = 4
        Me.btnInTDDT.ExPanelSize = New System.Drawing.Size(470, 527)
        Me.btnInTDDT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnInTDDT.FlowPanelCheck.AutoSize = True
        Me.btnInTDDT.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInTDDT.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInTDDT.FlowPanelCheck.Location = New System.Drawing.Point(148, 0)
        Me.btnInTDDT.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInTDDT.FlowPanelCheck.Size = New System.Drawing.Size(320, 26)
        Me.btnInTDDT.FlowPanelCheck.TabIndex = 0
        Me.btnInTDDT.FlowPanelCheck.WrapContents = False
        Me.btnInTDDT.FlowPanelSettings.AutoSize = True
        Me.btnInTDDT.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInTDDT.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInTDDT.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInTDDT.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInTDDT.FlowPanelSettings.Size = New System.Drawing.Size(54, 26)
        Me.btnInTDDT.FlowPanelSettings.TabIndex = 0
        Me.btnInTDDT.FlowPanelSettings.WrapContents = False
        Me.btnInTDDT.Image = Global.LrSystemCore.My.Resources.Resources.Print
        Me.btnInTDDT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInTDDT.KeyMauIn = "InTheoDoiDieuTri"
        Me.btnInTDDT.KeyMIni = ""
        Me.btnInTDDT.LinkLeGiay.AutoSize = True
        Me.btnInTDDT.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInTDDT.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInTDDT.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInTDDT.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInTDDT.LinkLeGiay.TabIndex = 0
        Me.btnInTDDT.LinkLeGiay.TabStop = True
        Me.btnInTDDT.LinkLeGiay.Text = "LG"
        Me.btnInTDDT.LinkLichSu.AutoSize = True
        Me.btnInTDDT.LinkLichSu.Location = New System.Drawing.Point(50, 8)
        Me.btnInTDDT.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInTDDT.LinkLichSu.Name = "LblLichSu"
        Me.btnInTDDT.LinkLichSu.Size = New System.Drawing.Size(20, 13)
        Me.btnInTDDT.LinkLichSu.TabIndex = 0
        Me.btnInTDDT.LinkLichSu.TabStop = True
        Me.btnInTDDT.LinkLichSu.Text = "LS"
        Me.btnInTDDT.LinkThietLap.AutoSize = True
        Me.btnInTDDT.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInTDDT.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInTDDT.LinkThietLap.Name = "LblThietLap"
        Me.btnInTDDT.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInTDDT.LinkThietLap.TabIndex = 0
        Me.btnInTDDT.LinkThietLap.TabStop = True
        Me.btnInTDDT.LinkThietLap.Text = "TL"
        Me.btnInTDDT.Location = New System.Drawing.Point(767, 5)
        Me.btnInTDDT.Name = "btnInTDDT"
        Me.btnInTDDT.PanelFooter.Location = New System.Drawing.Point(1, 498)
        Me.btnInTDDT.PanelFooter.Name = "PnlFooter"
        Me.btnInTDDT.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInTDDT.PanelFooter.Size = New System.Drawing.Size(468, 28)
        Me.btnInTDDT.PanelFooter.TabIndex = 0
        Me.btnInTDDT.PanelHeader.Controls.Add(Me.ucTDDT)
        Me.btnInTDDT.PanelHeader.Location = New System.Drawing.Point(1, 1)
        Me.btnInTDDT.PanelHeader.Name = "PnlHeader"
        Me.btnInTDDT.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInTDDT.PanelHeader.Size = New System.Drawing.Size(468, 420)
        Me.btnInTDDT.PanelHeader.TabIndex = 0
        Me.btnInTDDT.PanelHeaderVisible = True
        Me.btnInTDDT.PanelLeft.Location = New System.Drawing.Point(1, 29)
        Me.btnInTDDT.PanelLeft.Name = "PnlLeft"
        Me.btnInTDDT.PanelLeft.Size = New System.Drawing.Size(384, 237)
        Me.btnInTDDT.PanelLeft.TabIndex = 0
        Me.btnInTDDT.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInTDDT.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInTDDT.PanelOptions.Name = "PnlOptions"
        Me.btnInTDDT.PanelOptions.Size = New System.Drawing.Size(468, 26)
        Me.btnInTDDT.PanelOptions.TabIndex = 0
        Me.btnInTDDT.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInTDDT.PanelRight.Name = "PnlRight"
        Me.btnInTDDT.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInTDDT.PanelRight.TabIndex = 1
        Me.btnInTDDT.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInTDDT.PopupAutoHide = LrSystemCore.PopupAutoHides.AutoHideOr2Seconds
        Me.btnInTDDT.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInTDDT.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Bottom
        Me.btnInTDDT.Size = New System.Drawing.Size(85, 30)
        Me.btnInTDDT.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnInTDDT.TabIndex = 6
        Me.btnInTDDT.Tag = "0"
        Me.btnInTDDT.Text = "TDĐT"
        Me.btnInTDDT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInTDDT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnInTDDT, "In theo dõi điều trị")
        Me.ucTDDT.AutoScroll = True
        Me.ucTDDT.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ucTDDT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucTDDT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucTDDT.Location = New System.Drawing.Point(0, 1)
        Me.ucTDDT.Margin = New System.Windows.Forms.Padding(4)
        Me.ucTDDT.Name = "ucTDDT"
        Me.ucTDDT.Size = New System.Drawing.Size(468, 418)
        Me.ucTDDT.TabIndex = 0
        Me.chkKhongInToDieuTri.AutoSize = True
        Me.chkKhongInToDieuTri.CheckedNumber = 0
        Me.chkKhongInToDieuTri.Location = New System.Drawing.Point(826, 32)
        Me.chkKhongInToDieuTri.Name = "chkKhongInToDieuTri"
        Me.chkKhongInToDieuTri.ReadOnly = True
        Me.chkKhongInToDieuTri.Size = New System.Drawing.Size(77, 20)
        Me.chkKhongInToDieuTri.TabIndex = 11
        Me.chkKhongInToDieuTri.Text = "K.In TĐT"
        Me.oToolTip.SetToolTip(Me.chkKhongInToDieuTri, "Không in y lệnh này vào tờ điều trị")
        Me.chkKhongInToDieuTri.UseVisualStyleBackColor = True
        Me.Uc_DauNhac1.AutoSize = False
        Me.Uc_DauNhac1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Uc_DauNhac1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uc_DauNhac1.Location = New System.Drawing.Point(0, 0)
        Me.Uc_DauNhac1.Margin = New System.Windows.Forms.Padding(0)
        Me.Uc_DauNhac1.Name = "Uc_DauNhac1"
        Me.Uc_DauNhac1.Size = New System.Drawing.Size(89, 22)
        Me.Uc_DauNhac1.TabIndex = 11
        Me.Uc_DauNhac1.Text = "Bác sỹ TV:"
        Me.Uc_DauNhac1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.oToolTip.SetToolTip(Me.Uc_DauNhac1, "Bác sĩ tư vấn:")
        Me.chkKhongSCTieuHao.AutoSize = True
        Me.chkKhongSCTieuHao.CheckedNumber = 0
        Me.chkKhongSCTieuHao.Location = New System.Drawing.Point(191, 289)
        Me.chkKhongSCTieuHao.Name = "chkKhongSCTieuHao"
        Me.chkKhongSCTieuHao.Size = New System.Drawing.Size(15, 14)
        Me.chkKhongSCTieuHao.TabIndex = 21
        Me.oToolTip.SetToolTip(Me.chkKhongSCTieuHao, "Không sao chép thuốc và vật tư kê theo pttt?")
        Me.chkKhongSCTieuHao.UseVisualStyleBackColor = True
        Me.btnNVXuatGoiDieuChinhGia.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVXuatGoiDieuChinhGia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVXuatGoiDieuChinhGia.Image = Global.LrSystemCore.My.Resources.Resources.TamUng
        Me.btnNVXuatGoiDieuChinhGia.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVXuatGoiDieuChinhGia.Location = New System.Drawing.Point(614, 71)
        Me.btnNVXuatGoiDieuChinhGia.MinimumSize = New System.Drawing.Size(167, 30)
        Me.btnNVXuatGoiDieuChinhGia.Name = "btnNVXuatGoiDieuChinhGia"
        Me.btnNVXuatGoiDieuChinhGia.Size = New System.Drawing.Size(167, 30)
        Me.btnNVXuatGoiDieuChinhGia.TabIndex = 29
        Me.btnNVXuatGoiDieuChinhGia.Text = "Xuất gói điều chỉnh giá"
        Me.btnNVXuatGoiDieuChinhGia.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVXuatGoiDieuChinhGia.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVXuatGoiDieuChinhGia, "Xuất gói điều chỉnh thu chọn gói theo giá gói")
        Me.btnNVXuatGoiDieuChinhGia.UseVisualStyleBackColor = True
        Me.lblKeNut.BackColor = System.Drawing.Color.Silver
        Me.lblKeNut.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNut.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNut.Name = "lblKeNut"
        Me.lblKeNut.Size = New System.Drawing.Size(1264, 1)
        Me.lblKeNut.TabIndex = 7
        Me.btnSaoChep.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkKhongSCTieuHao)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chktheongayyl)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkngayylenh)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkTrongNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.cbomadieutri)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkSaoChepAnhLuocDo)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkSCCN)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkSCT7)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.btnSCThuThuat)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.btnSCThuPhong)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.dgvSCDanhSach)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkSCBoSung)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.lblSCSoNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCSoNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.btnSCSaoChep)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.dgvSCNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCDenNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCTuNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.lblSCDenNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.lblSCTuNgay)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkKhongYLKhac)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.cboQuariMexSC)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCSoPhut)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCSoPhutTHYL)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCGio)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.txtSCGioTHYL)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.lblSCGio)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.lblSCGioTHYL)
        Me.btnSaoChep.ExPanel.Controls.Add(Me.chkSCToTrinh)
        Me.btnSaoChep.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaoChep.ExPanel.Location = New System.Drawing.Point(139, 271)
        Me.btnSaoChep.ExPanel.Name = "ExPanel"
        Me.btnSaoChep.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnSaoChep.ExPanel.Size = New System.Drawing.Size(210, 357)
        Me.btnSaoChep.ExPanel.TabIndex = 4
        Me.btnSaoChep.ExPanelSize = New System.Drawing.Size(210, 357)
        Me.btnSaoChep.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaoChep.Image = Global.LrSystemCore.My.Resources.Resources.Copy
        Me.btnSaoChep.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaoChep.Location = New System.Drawing.Point(139, 5)
        Me.btnSaoChep.Name = "btnSaoChep"
        Me.btnSaoChep.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.PopupAutoClose = False
        Me.btnSaoChep.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSaoChep.Size = New System.Drawing.Size(122, 30)
        Me.btnSaoChep.SplitButtonMouseThrough = True
        Me.btnSaoChep.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnSaoChep.SplitWidth = 0
        Me.btnSaoChep.TabIndex = 0
        Me.btnSaoChep.Text = "Sao chép (F12)"
        Me.btnSaoChep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaoChep.UseVisualStyleBackColor = True
        Me.chkngayylenh.AutoSize = True
        Me.chkngayylenh.CheckedNumber = 0
        Me.chkngayylenh.Location = New System.Drawing.Point(7, 268)
        Me.chkngayylenh.Name = "chkngayylenh"
        Me.chkngayylenh.Size = New System.Drawing.Size(171, 20)
        Me.chkngayylenh.TabIndex = 19
        Me.chkngayylenh.Text = "Giữ nguyên ngày y lệnh?"
        Me.chkngayylenh.UseVisualStyleBackColor = True
        Me.chkTrongNgay.AutoSize = True
        Me.chkTrongNgay.CheckedNumber = 0
        Me.chkTrongNgay.Location = New System.Drawing.Point(4, 7)
        Me.chkTrongNgay.Name = "chkTrongNgay"
        Me.chkTrongNgay.Size = New System.Drawing.Size(15, 14)
        Me.chkTrongNgay.TabIndex = 15
        Me.chkTrongNgay.TabStop = False
        Me.chkTrongNgay.UseVisualStyleBackColor = True
        Me.cbomadieutri.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbomadieutri.DropDownWidth = 350
        Me.cbomadieutri.FormattingEnabled = True
        Me.cbomadieutri.Location = New System.Drawing.Point(6, 121)
        Me.cbomadieutri.Name = "cbomadieutri"
        Me.cbomadieutri.Size = New System.Drawing.Size(199, 24)
        Me.cbomadieutri.TabIndex = 14
        Me.dgvSCDanhSach.AllowUserToAddRows = False
        Me.dgvSCDanhSach.AllowUserToDeleteRows = False
        Me.dgvSCDanhSach.AllowUserToResizeColumns = False
        Me.dgvSCDanhSach.AllowUserToResizeRows = False
        Me.dgvSCDanhSach.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.dgvSCDanhSach.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvSCDanhSach.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvSCDanhSach.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvSCDanhSach.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvSCDanhSach.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSCDanhSach.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvSCDanhSach.GridColor = System.Drawing.Color.LightGray
        Me.dgvSCDanhSach.Location = New System.Drawing.Point(214, 4)
        Me.dgvSCDanhSach.LrDangVaoDong = False
        Me.dgvSCDanhSach.LrDangVaoO = False
        Me.dgvSCDanhSach.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvSCDanhSach.MultiSelect = False
        Me.dgvSCDanhSach.Name = "dgvSCDanhSach"
        Me.dgvSCDanhSach.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvSCDanhSach.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvSCDanhSach.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvSCDanhSach.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvSCDanhSach.Size = New System.Drawing.Size(692, 349)
        Me.dgvSCDanhSach.TabIndex = 0
        Me.dgvSCDanhSach.TabStop = False
        Me.chkSCBoSung.AutoSize = True
        Me.chkSCBoSung.CheckedNumber = 0
        Me.chkSCBoSung.Location = New System.Drawing.Point(7, 286)
        Me.chkSCBoSung.Name = "chkSCBoSung"
        Me.chkSCBoSung.Size = New System.Drawing.Size(121, 20)
        Me.chkSCBoSung.TabIndex = 10
        Me.chkSCBoSung.Text = "Y lệnh bổ sung?"
        Me.chkSCBoSung.UseVisualStyleBackColor = True
        Me.chkSCBoSung.Visible = False
        Me.txtSCSoNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCSoNgay.Location = New System.Drawing.Point(98, 3)
        Me.txtSCSoNgay.LrDinhDangNhap = "###"
        Me.txtSCSoNgay.LrGiaTri = 3.0R
        Me.txtSCSoNgay.LrPhanCachNhom = " "
        Me.txtSCSoNgay.Name = "txtSCSoNgay"
        Me.txtSCSoNgay.Size = New System.Drawing.Size(22, 22)
        Me.txtSCSoNgay.TabIndex = 1
        Me.txtSCSoNgay.Text = "3"
        Me.txtSCSoNgay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.btnSCSaoChep.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnSCSaoChep.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSCSaoChep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSCSaoChep.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSCSaoChep.Location = New System.Drawing.Point(6, 323)
        Me.btnSCSaoChep.Name = "btnSCSaoChep"
        Me.btnSCSaoChep.Size = New System.Drawing.Size(110, 30)
        Me.btnSCSaoChep.TabIndex = 11
        Me.btnSCSaoChep.TabStop = False
        Me.btnSCSaoChep.Text = "Thực hiện (F12)"
        Me.btnSCSaoChep.UseVisualStyleBackColor = True
        Me.dgvSCNgay.AllowUserToAddRows = False
        Me.dgvSCNgay.AllowUserToDeleteRows = False
        Me.dgvSCNgay.AllowUserToResizeColumns = False
        Me.dgvSCNgay.AllowUserToResizeRows = False
        Me.dgvSCNgay.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvSCNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvSCNgay.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSCNgay.ColumnHeadersVisible = False
        Me.dgvSCNgay.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcSCChon, Me.dgvcSCThu, Me.dgvcSCNgayYL, Me.dgvcSCNgayTH})
        Me.dgvSCNgay.Location = New System.Drawing.Point(6, 147)
        Me.dgvSCNgay.Name = "dgvSCNgay"
        Me.dgvSCNgay.RowHeadersVisible = False
        Me.dgvSCNgay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvSCNgay.Size = New System.Drawing.Size(199, 121)
        Me.dgvSCNgay.TabIndex = 8
        Me.dgvcSCChon.DataPropertyName = "chon"
        Me.dgvcSCChon.HeaderText = "Chọn"
        Me.dgvcSCChon.Name = "dgvcSCChon"
        Me.dgvcSCChon.Width = 23
        Me.dgvcSCThu.DataPropertyName = "thu"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvcSCThu.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvcSCThu.HeaderText = "Thứ"
        Me.dgvcSCThu.Name = "dgvcSCThu"
        Me.dgvcSCThu.ReadOnly = True
        Me.dgvcSCThu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvcSCThu.Width = 28
        Me.dgvcSCNgayYL.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcSCNgayYL.DataPropertyName = "ngayyl"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "dd/MM/yyyy"
        Me.dgvcSCNgayYL.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvcSCNgayYL.HeaderText = "Ngày y lệnh"
        Me.dgvcSCNgayYL.Name = "dgvcSCNgayYL"
        Me.dgvcSCNgayYL.ReadOnly = True
        Me.dgvcSCNgayYL.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvcSCNgayTH.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcSCNgayTH.DataPropertyName = "ngayth"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Format = "dd/MM/yyyy"
        Me.dgvcSCNgayTH.DefaultCellStyle = DataGridViewCellStyle4
        Me.dgvcSCNgayTH.HeaderText = "Ngày chỉ định thực hiện"
        Me.dgvcSCNgayTH.Name = "dgvcSCNgayTH"
        Me.txtSCDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCDenNgay.Location = New System.Drawing.Point(119, 69)
        Me.txtSCDenNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.ChiNgay
        Me.txtSCDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCDenNgay.Name = "txtSCDenNgay"
        Me.txtSCDenNgay.Size = New System.Drawing.Size(87, 22)
        Me.txtSCDenNgay.TabIndex = 7
        Me.txtSCDenNgay.Value = New Date(CType(0, Long))
        Me.txtSCTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCTuNgay.Location = New System.Drawing.Point(6, 69)
        Me.txtSCTuNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.ChiNgay
        Me.txtSCTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCTuNgay.Name = "txtSCTuNgay"
        Me.txtSCTuNgay.Size = New System.Drawing.Size(87, 22)
        Me.txtSCTuNgay.TabIndex = 5
        Me.txtSCTuNgay.Value = New Date(CType(0, Long))
        Me.lblSCDenNgay.AutoSize = True
        Me.lblSCDenNgay.Location = New System.Drawing.Point(119, 52)
        Me.lblSCDenNgay.Name = "lblSCDenNgay"
        Me.lblSCDenNgay.Size = New System.Drawing.Size(67, 16)
        Me.lblSCDenNgay.TabIndex = 6
        Me.lblSCDenNgay.Text = "Đến ngày:"
        Me.lblSCTuNgay.AutoSize = True
        Me.lblSCTuNgay.Location = New System.Drawing.Point(6, 52)
        Me.lblSCTuNgay.Name = "lblSCTuNgay"
        Me.lblSCTuNgay.Size = New System.Drawing.Size(59, 16)
        Me.lblSCTuNgay.TabIndex = 4
        Me.lblSCTuNgay.Text = "Từ ngày:"
        Me.chkKhongYLKhac.AutoSize = True
        Me.chkKhongYLKhac.CheckedNumber = 0
        Me.chkKhongYLKhac.Location = New System.Drawing.Point(7, 303)
        Me.chkKhongYLKhac.Name = "chkKhongYLKhac"
        Me.chkKhongYLKhac.Size = New System.Drawing.Size(193, 20)
        Me.chkKhongYLKhac.TabIndex = 10
        Me.chkKhongYLKhac.Text = "Không sao chép y lệnh khác"
        Me.chkKhongYLKhac.UseVisualStyleBackColor = True
        Me.txtSCSoPhut.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCSoPhut.Location = New System.Drawing.Point(55, 28)
        Me.txtSCSoPhut.LrDinhDangNhap = "###"
        Me.txtSCSoPhut.LrGiaTri = 3.0R
        Me.txtSCSoPhut.LrPhanCachNhom = " "
        Me.txtSCSoPhut.Name = "txtSCSoPhut"
        Me.txtSCSoPhut.Size = New System.Drawing.Size(38, 22)
        Me.txtSCSoPhut.TabIndex = 16
        Me.txtSCSoPhut.Text = "3"
        Me.txtSCSoPhut.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSCSoPhutTHYL.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCSoPhutTHYL.Location = New System.Drawing.Point(168, 28)
        Me.txtSCSoPhutTHYL.LrDinhDangNhap = "###"
        Me.txtSCSoPhutTHYL.LrGiaTri = 3.0R
        Me.txtSCSoPhutTHYL.LrPhanCachNhom = " "
        Me.txtSCSoPhutTHYL.Name = "txtSCSoPhutTHYL"
        Me.txtSCSoPhutTHYL.Size = New System.Drawing.Size(38, 22)
        Me.txtSCSoPhutTHYL.TabIndex = 16
        Me.txtSCSoPhutTHYL.Text = "3"
        Me.txtSCSoPhutTHYL.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSCGio.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCGio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCGio.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCGio.Location = New System.Drawing.Point(55, 28)
        Me.txtSCGio.LrHienChon = False
        Me.txtSCGio.LrKieuNhap = LrSystemCore.KieuNhapNgay.ChiPhutGio
        Me.txtSCGio.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCGio.Name = "txtSCGio"
        Me.txtSCGio.Size = New System.Drawing.Size(38, 22)
        Me.txtSCGio.TabIndex = 3
        Me.txtSCGio.Value = New Date(CType(0, Long))
        Me.txtSCGioTHYL.BackColor = System.Drawing.SystemColors.Window
        Me.txtSCGioTHYL.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtSCGioTHYL.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSCGioTHYL.Location = New System.Drawing.Point(168, 28)
        Me.txtSCGioTHYL.LrHienChon = False
        Me.txtSCGioTHYL.LrKieuNhap = LrSystemCore.KieuNhapNgay.ChiPhutGio
        Me.txtSCGioTHYL.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtSCGioTHYL.Name = "txtSCGioTHYL"
        Me.txtSCGioTHYL.Size = New System.Drawing.Size(38, 22)
        Me.txtSCGioTHYL.TabIndex = 3
        Me.txtSCGioTHYL.Value = New Date(CType(0, Long))
        Me.lblSCGio.AutoSize = True
        Me.lblSCGio.Location = New System.Drawing.Point(2, 31)
        Me.lblSCGio.Name = "lblSCGio"
        Me.lblSCGio.Size = New System.Drawing.Size(55, 16)
        Me.lblSCGio.TabIndex = 2
        Me.lblSCGio.Text = "Phút YL:"
        Me.lblSCGioTHYL.AutoSize = True
        Me.lblSCGioTHYL.Location = New System.Drawing.Point(95, 31)
        Me.lblSCGioTHYL.Name = "lblSCGioTHYL"
        Me.lblSCGioTHYL.Size = New System.Drawing.Size(76, 16)
        Me.lblSCGioTHYL.TabIndex = 2
        Me.lblSCGioTHYL.Text = "Phút CĐTH:"
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.LrSystemCore.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(414, 5)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(95, 30)
        Me.btnThem.TabIndex = 2
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = True
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.LrSystemCore.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(594, 5)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(85, 30)
        Me.btnLuu.TabIndex = 4
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.LrSystemCore.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(679, 5)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(88, 30)
        Me.btnXoa.TabIndex = 5
        Me.btnXoa.Text = "Xoá (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.LrSystemCore.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(509, 5)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(85, 30)
        Me.btnSua.TabIndex = 3
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1152, 5)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 10
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        Me.pnDortalor.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnDortalor.Controls.Add(Me.chkgoithaisan)
        Me.pnDortalor.Controls.Add(Me.chkKhongInToDieuTri)
        Me.pnDortalor.Controls.Add(Me.cboidcon)
        Me.pnDortalor.Controls.Add(Me.cboQuariMex)
        Me.pnDortalor.Controls.Add(Me.chkIsCon)
        Me.pnDortalor.Controls.Add(Me.lblSoThang)
        Me.pnDortalor.Controls.Add(Me.txtSoThang)
        Me.pnDortalor.Controls.Add(Me.ptbNghichDao)
        Me.pnDortalor.Controls.Add(Me.ptbKySo)
        Me.pnDortalor.Controls.Add(Me.lblSauDieuTriSoNgay)
        Me.pnDortalor.Controls.Add(Me.txtSauDieuTriSoNgay)
        Me.pnDortalor.Controls.Add(Me.pnMaNV)
        Me.pnDortalor.Controls.Add(Me.chkKhongInQuariMex)
        Me.pnDortalor.Controls.Add(Me.ptbChanDoanSauDieuTri)
        Me.pnDortalor.Controls.Add(Me.ptbSuaNgay)
        Me.pnDortalor.Controls.Add(Me.lblKeDortalor)
        Me.pnDortalor.Controls.Add(Me.lblDemPhieu)
        Me.pnDortalor.Controls.Add(Me.lblYLKhac)
        Me.pnDortalor.Controls.Add(Me.txtYLKhac)
        Me.pnDortalor.Controls.Add(Me.chkYLCapCuu)
        Me.pnDortalor.Controls.Add(Me.txtYLCapCuu)
        Me.pnDortalor.Controls.Add(Me.chkBoSung)
        Me.pnDortalor.Controls.Add(Me.chkNgoaiGio)
        Me.pnDortalor.Controls.Add(Me.txtNgay)
        Me.pnDortalor.Controls.Add(Me.lblNgay)
        Me.pnDortalor.Controls.Add(Me.lblMaNV)
        Me.pnDortalor.Controls.Add(Me.lblSoPhieu)
        Me.pnDortalor.Controls.Add(Me.cboSoPhieu)
        Me.pnDortalor.Controls.Add(Me.txtNgayTHYL)
        Me.pnDortalor.Controls.Add(Me.lblNgayTHYL)
        Me.pnDortalor.Controls.Add(Me.chkSauDieuTri)
        Me.pnDortalor.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnDortalor.Location = New System.Drawing.Point(0, 0)
        Me.pnDortalor.Name = "pnDortalor"
        Me.pnDortalor.Size = New System.Drawing.Size(1264, 57)
        Me.pnDortalor.TabIndex = 0
        Me.txtSoThang.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoThang.Location = New System.Drawing.Point(1240, 31)
        Me.txtSoThang.LrDinhDangNhap = "##"
        Me.txtSoThang.LrGiaTriKhong = ""
        Me.txtSoThang.LrKieuNhapSo = LrSystemCore.KieuNhapSo.ChiSoEvrofen
        Me.txtSoThang.LrNhapSoAm = False
        Me.txtSoThang.LrPhanCachNhom = " "
        Me.txtSoThang.Name = "txtSoThang"
        Me.txtSoThang.Size = New System.Drawing.Size(20, 22)
        Me.txtSoThang.TabIndex = 18
        Me.txtSoThang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSauDieuTriSoNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSauDieuTriSoNgay.Location = New System.Drawing.Point(1200, 5)
        Me.txtSauDieuTriSoNgay.LrDinhDangNhap = "##"
        Me.txtSauDieuTriSoNgay.LrGiaTri = 1
        Me.txtSauDieuTriSoNgay.LrKieuNhapSo = LrSystemCore.KieuNhapSo.ChiSoEvrofen
        Me.txtSauDieuTriSoNgay.LrNhapSoAm = False
        Me.txtSauDieuTriSoNgay.LrPhanCachNhom = " "
        Me.txtSauDieuTriSoNgay.Name = "txtSauDieuTriSoNgay"
        Me.txtSauDieuTriSoNgay.Size = New System.Drawing.Size(20, 22)
        Me.txtSauDieuTriSoNgay.TabIndex = 15
        Me.txtSauDieuTriSoNgay.Text = "1"
        Me.txtSauDieuTriSoNgay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtSauDieuTriSoNgay.Visible = False
        Me.pnMaNV.Controls.Add(Me.txtMaNV)
        Me.pnMaNV.Controls.Add(Me.pnMaNVGop)
        Me.pnMaNV.Location = New System.Drawing.Point(522, 5)
        Me.pnMaNV.Margin = New System.Windows.Forms.Padding(0)
        Me.pnMaNV.Name = "pnMaNV"
        Me.pnMaNV.Size = New System.Drawing.Size(330, 22)
        Me.pnMaNV.TabIndex = 5
        Me.txtMaNV.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaNV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtMaNV.Location = New System.Drawing.Point(0, 0)
        Me.txtMaNV.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaNV.LrCotGiaTri = "manv"
        Me.txtMaNV.LrCotHienThi = "tennv"
        Me.txtMaNV.LrCotJaldetro = "nghiviec"
        Me.txtMaNV.LrCotTimKiem = "manv,tennv"
        Me.txtMaNV.LrCotTimKiemEn = "tennv"
        Me.txtMaNV.LrCuonChuot = True
        Me.txtMaNV.LrDinhDangTieuDe = "manv|H=Mã|W=40;tennv|H=Tên|W=FILL"
        Me.txtMaNV.LrKichThuocLuoi = New System.Drawing.Size(355, 221)
        Me.txtMaNV.LrSoDongHienThi = 10
        Me.txtMaNV.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaNV.LrTimDungTruoc = True
        Me.txtMaNV.Name = "txtMaNV"
        Me.txtMaNV.Size = New System.Drawing.Size(150, 22)
        Me.txtMaNV.TabIndex = 0
        Me.txtMaNV.Tag = resources.GetObject("txtMaNV.Tag")
        Me.pnMaNVGop.Controls.Add(Me.pnMaNVP)
        Me.pnMaNVGop.Controls.Add(Me.pnMaDD)
        Me.pnMaNVGop.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnMaNVGop.Location = New System.Drawing.Point(150, 0)
        Me.pnMaNVGop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnMaNVGop.Name = "pnMaNVGop"
        Me.pnMaNVGop.Size = New System.Drawing.Size(180, 22)
        Me.pnMaNVGop.TabIndex = 1
        Me.pnMaNVGop.Visible = False
        Me.pnMaNVP.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnMaNVP.Controls.Add(Me.lblMaNVP)
        Me.pnMaNVP.Controls.Add(Me.txtMaNVP)
        Me.pnMaNVP.Location = New System.Drawing.Point(0, 0)
        Me.pnMaNVP.Margin = New System.Windows.Forms.Padding(0)
        Me.pnMaNVP.Name = "pnMaNVP"
        Me.pnMaNVP.Size = New System.Drawing.Size(180, 22)
        Me.pnMaNVP.TabIndex = 1
        Me.pnMaNVP.Tag = ""
        Me.pnMaNVP.Visible = False
        Me.lblMaNVP.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaNVP.Location = New System.Drawing.Point(0, 3)
        Me.lblMaNVP.LrHienDauNhac = False
        Me.lblMaNVP.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaNVP.Name = "lblMaNVP"
        Me.lblMaNVP.Size = New System.Drawing.Size(29, 16)
        Me.lblMaNVP.TabIndex = 0
        Me.lblMaNVP.Text = "phụ"
        Me.txtMaNVP.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaNVP.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtMaNVP.Location = New System.Drawing.Point(30, 0)
        Me.txtMaNVP.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaNVP.LrCotGiaTri = "manv"
        Me.txtMaNVP.LrCotHienThi = "tennv"
        Me.txtMaNVP.LrCotJaldetro = "nghiviec"
        Me.txtMaNVP.LrCotTimKiem = "manv,tennv"
        Me.txtMaNVP.LrCotTimKiemEn = "tennv"
        Me.txtMaNVP.LrCuonChuot = True
        Me.txtMaNVP.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40;"
        Me.txtMaNVP.LrKichThuocLuoi = New System.Drawing.Size(355, 221)
        Me.txtMaNVP.LrSoDongHienThi = 10
        Me.txtMaNVP.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaNVP.Name = "txtMaNVP"
        Me.txtMaNVP.Size = New System.Drawing.Size(150, 22)
        Me.txtMaNVP.TabIndex = 1
        Me.txtMaNVP.Tag = resources.GetObject("txtMaNVP.Tag")
        Me.pnMaDD.Controls.Add(Me.lblMaDD)
        Me.pnMaDD.Controls.Add(Me.txtMaDD)
        Me.pnMaDD.Location = New System.Drawing.Point(0, 0)
        Me.pnMaDD.Margin = New System.Windows.Forms.Padding(0)
        Me.pnMaDD.Name = "pnMaDD"
        Me.pnMaDD.Size = New System.Drawing.Size(180, 22)
        Me.pnMaDD.TabIndex = 1
        Me.pnMaDD.Tag = ""
        Me.pnMaDD.Visible = False
        Me.txtMaDD.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaDD.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtMaDD.Location = New System.Drawing.Point(30, 0)
        Me.txtMaDD.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaDD.LrCotGiaTri = "manv"
        Me.txtMaDD.LrCotHienThi = "tennv"
        Me.txtMaDD.LrCotJaldetro = "nghiviec"
        Me.txtMaDD.LrCotTimKiem = "manv,tennv"
        Me.txtMaDD.LrCotTimKiemEn = "tennv"
        Me.txtMaDD.LrCuonChuot = True
        Me.txtMaDD.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40;"
        Me.txtMaDD.LrKichThuocLuoi = New System.Drawing.Size(355, 221)
        Me.txtMaDD.LrSoDongHienThi = 10
        Me.txtMaDD.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaDD.Name = "txtMaDD"
        Me.txtMaDD.Size = New System.Drawing.Size(150, 22)
        Me.txtMaDD.TabIndex = 1
        Me.txtMaDD.Tag = resources.GetObject("txtMaDD.Tag")
        Me.lblKeDortalor.BackColor = System.Drawing.Color.Silver
        Me.lblKeDortalor.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblKeDortalor.Location = New System.Drawing.Point(0, 56)
        Me.lblKeDortalor.Name = "lblKeDortalor"
        Me.lblKeDortalor.Size = New System.Drawing.Size(1264, 1)
        Me.lblKeDortalor.TabIndex = 13
        Me.lblDemPhieu.Location = New System.Drawing.Point(67, 8)
        Me.lblDemPhieu.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDemPhieu.Name = "lblDemPhieu"
        Me.lblDemPhieu.Size = New System.Drawing.Size(54, 16)
        Me.lblDemPhieu.TabIndex = 1
        Me.lblDemPhieu.Text = "999/999"
        Me.lblDemPhieu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblYLKhac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblYLKhac.Location = New System.Drawing.Point(380, 34)
        Me.lblYLKhac.LrHienDauNhac = False
        Me.lblYLKhac.Margin = New System.Windows.Forms.Padding(0)
        Me.lblYLKhac.Name = "lblYLKhac"
        Me.lblYLKhac.Size = New System.Drawing.Size(79, 16)
        Me.lblYLKhac.TabIndex = 9
        Me.lblYLKhac.Text = "Y lệnh khác:"
        Me.txtYLKhac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYLKhac.Location = New System.Drawing.Point(459, 31)
        Me.txtYLKhac.LrLan = 10
        Me.txtYLKhac.Margin = New System.Windows.Forms.Padding(0)
        Me.txtYLKhac.Name = "txtYLKhac"
        Me.txtYLKhac.Size = New System.Drawing.Size(258, 22)
        Me.txtYLKhac.TabIndex = 10
        Me.chkYLCapCuu.AutoSize = True
        Me.chkYLCapCuu.CheckedNumber = 0
        Me.chkYLCapCuu.Location = New System.Drawing.Point(4, 32)
        Me.chkYLCapCuu.Name = "chkYLCapCuu"
        Me.chkYLCapCuu.ReadOnly = True
        Me.chkYLCapCuu.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkYLCapCuu.Size = New System.Drawing.Size(113, 20)
        Me.chkYLCapCuu.TabIndex = 7
        Me.chkYLCapCuu.Text = "Y lệnh cấp cứu"
        Me.chkYLCapCuu.UseVisualStyleBackColor = True
        Me.txtYLCapCuu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYLCapCuu.Location = New System.Drawing.Point(121, 31)
        Me.txtYLCapCuu.LrLan = 10
        Me.txtYLCapCuu.Margin = New System.Windows.Forms.Padding(0)
        Me.txtYLCapCuu.Name = "txtYLCapCuu"
        Me.txtYLCapCuu.Size = New System.Drawing.Size(258, 22)
        Me.txtYLCapCuu.TabIndex = 8
        Me.chkBoSung.AutoSize = True
        Me.chkBoSung.CheckedNumber = 0
        Me.chkBoSung.Location = New System.Drawing.Point(992, 32)
        Me.chkBoSung.Name = "chkBoSung"
        Me.chkBoSung.ReadOnly = True
        Me.chkBoSung.Size = New System.Drawing.Size(75, 20)
        Me.chkBoSung.TabIndex = 12
        Me.chkBoSung.Text = "Bổ sung"
        Me.chkBoSung.UseVisualStyleBackColor = True
        Me.chkNgoaiGio.AutoSize = True
        Me.chkNgoaiGio.CheckedNumber = 0
        Me.chkNgoaiGio.Location = New System.Drawing.Point(905, 32)
        Me.chkNgoaiGio.Name = "chkNgoaiGio"
        Me.chkNgoaiGio.ReadOnly = True
        Me.chkNgoaiGio.Size = New System.Drawing.Size(85, 20)
        Me.chkNgoaiGio.TabIndex = 11
        Me.chkNgoaiGio.Text = "Ngoài giờ"
        Me.chkNgoaiGio.UseVisualStyleBackColor = True
        Me.txtNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgay.Location = New System.Drawing.Point(317, 5)
        Me.txtNgay.LrBatBuoc = True
        Me.txtNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgay.Name = "txtNgay"
    End Sub
End Class
