Partial Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart5()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhieuTheoDoiCNS))
        Dim DataGridViewCellStyle125 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle126 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle127 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle128 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle102 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.txtchamsocdieuduong.Size = New System.Drawing.Size(161, 22)
        Me.txtchamsocdieuduong.TabIndex = 4
        Me.txtchamsocdieuduong.Tag = "4"
        Me.lblChamSocDD.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblChamSocDD.Location = New System.Drawing.Point(253, 28)
        Me.lblChamSocDD.LrHienDauNhac = False
        Me.lblChamSocDD.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChamSocDD.Name = "lblChamSocDD"
        Me.lblChamSocDD.Size = New System.Drawing.Size(62, 17)
        Me.lblChamSocDD.TabIndex = 24
        Me.lblChamSocDD.Text = "CS ĐD : "
        Me.oToolTip.SetToolTip(Me.lblChamSocDD, "Chăm sóc điều dưỡng")
        Me.lblPhanCap.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblPhanCap.Location = New System.Drawing.Point(0, 5)
        Me.lblPhanCap.LrHienDauNhac = False
        Me.lblPhanCap.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblPhanCap.Name = "lblPhanCap"
        Me.lblPhanCap.Size = New System.Drawing.Size(94, 17)
        Me.lblPhanCap.TabIndex = 17
        Me.lblPhanCap.Text = "Phân cấp CS:"
        '
        'tpGhiChu
        '
        Me.tpGhiChu.Controls.Add(Me.ptbXoaGC)
        Me.tpGhiChu.Controls.Add(Me.dgvGC)
        Me.tpGhiChu.Location = New System.Drawing.Point(4, 4)
        Me.tpGhiChu.Name = "tpGhiChu"
        Me.tpGhiChu.Size = New System.Drawing.Size(491, 190)
        Me.tpGhiChu.TabIndex = 3
        Me.tpGhiChu.Text = "KB ghi chú"
        Me.oToolTip.SetToolTip(Me.tpGhiChu, "Khai báo ghi chú")
        Me.tpGhiChu.UseVisualStyleBackColor = True
        '
        'ptbXoaGC
        '
        Me.ptbXoaGC.BackColor = System.Drawing.Color.White
        Me.ptbXoaGC.BackgroundImage = Global.My.Resources.Resources.Xoa
        Me.ptbXoaGC.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbXoaGC.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbXoaGC.Location = New System.Drawing.Point(235, 54)
        Me.ptbXoaGC.Name = "ptbXoaGC"
        Me.ptbXoaGC.Size = New System.Drawing.Size(20, 20)
        Me.ptbXoaGC.TabIndex = 35
        Me.ptbXoaGC.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbXoaGC, "Xóa dòng (F7)")
        '
        'dgvGC
        '
        Me.dgvGC.AllowUserToAddRows = False
        Me.dgvGC.AllowUserToDeleteRows = False
        Me.dgvGC.AllowUserToResizeColumns = False
        Me.dgvGC.AllowUserToResizeRows = False
        Me.dgvGC.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvGC.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvGC.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle125.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle125.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle125.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle125.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle125.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle125.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle125.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvGC.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle125
        Me.dgvGC.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvGC.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvGC.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvGC.GridColor = System.Drawing.Color.LightGray
        Me.dgvGC.Location = New System.Drawing.Point(0, 0)
        Me.dgvGC.LrDangVaoDong = True
        Me.dgvGC.LrDangVaoO = True
        Me.dgvGC.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvGC.MultiSelect = False
        Me.dgvGC.Name = "dgvGC"
        Me.dgvGC.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvGC.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvGC.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvGC.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvGC.Size = New System.Drawing.Size(491, 193)
        Me.dgvGC.TabIndex = 2
        '
        'tpHanhDong
        '
        Me.tpHanhDong.Controls.Add(Me.ptbXoaHD)
        Me.tpHanhDong.Controls.Add(Me.dgvHD)
        Me.tpHanhDong.Location = New System.Drawing.Point(4, 4)
        Me.tpHanhDong.Name = "tpHanhDong"
        Me.tpHanhDong.Size = New System.Drawing.Size(491, 190)
        Me.tpHanhDong.TabIndex = 4
        Me.tpHanhDong.Text = "Hành động"
        Me.oToolTip.SetToolTip(Me.tpHanhDong, "Thực hiện hành động")
        Me.tpHanhDong.UseVisualStyleBackColor = True
        '
        'ptbXoaHD
        '
        Me.ptbXoaHD.BackColor = System.Drawing.Color.White
        Me.ptbXoaHD.BackgroundImage = Global.My.Resources.Resources.Xoa
        Me.ptbXoaHD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbXoaHD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbXoaHD.Location = New System.Drawing.Point(249, 46)
        Me.ptbXoaHD.Name = "ptbXoaHD"
        Me.ptbXoaHD.Size = New System.Drawing.Size(20, 20)
        Me.ptbXoaHD.TabIndex = 35
        Me.ptbXoaHD.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbXoaHD, "Xóa dòng (F7)")
        '
        'dgvHD
        '
        Me.dgvHD.AllowUserToAddRows = False
        Me.dgvHD.AllowUserToDeleteRows = False
        Me.dgvHD.AllowUserToResizeColumns = False
        Me.dgvHD.AllowUserToResizeRows = False
        Me.dgvHD.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvHD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvHD.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle126.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle126.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle126.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle126.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle126.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle126.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle126.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvHD.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle126
        Me.dgvHD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvHD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvHD.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvHD.GridColor = System.Drawing.Color.LightGray
        Me.dgvHD.Location = New System.Drawing.Point(0, 0)
        Me.dgvHD.LrDangVaoDong = True
        Me.dgvHD.LrDangVaoO = True
        Me.dgvHD.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvHD.MultiSelect = False
        Me.dgvHD.Name = "dgvHD"
        Me.dgvHD.ReadOnly = True
        Me.dgvHD.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvHD.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvHD.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvHD.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvHD.Size = New System.Drawing.Size(491, 193)
        Me.dgvHD.TabIndex = 2
        '
        'tpKhaiBaoHD
        '
        Me.tpKhaiBaoHD.Controls.Add(Me.ptbXoaKBHD)
        Me.tpKhaiBaoHD.Controls.Add(Me.dgvKhaiBaoHD)
        Me.tpKhaiBaoHD.Location = New System.Drawing.Point(4, 4)
        Me.tpKhaiBaoHD.Name = "tpKhaiBaoHD"
        Me.tpKhaiBaoHD.Size = New System.Drawing.Size(491, 190)
        Me.tpKhaiBaoHD.TabIndex = 5
        Me.tpKhaiBaoHD.Text = "KB HĐ"
        Me.oToolTip.SetToolTip(Me.tpKhaiBaoHD, "Khai báo hành động")
        Me.tpKhaiBaoHD.UseVisualStyleBackColor = True
        '
        'ptbXoaKBHD
        '
        Me.ptbXoaKBHD.BackColor = System.Drawing.Color.White
        Me.ptbXoaKBHD.BackgroundImage = Global.My.Resources.Resources.Xoa
        Me.ptbXoaKBHD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbXoaKBHD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbXoaKBHD.Location = New System.Drawing.Point(249, 47)
        Me.ptbXoaKBHD.Name = "ptbXoaKBHD"
        Me.ptbXoaKBHD.Size = New System.Drawing.Size(20, 20)
        Me.ptbXoaKBHD.TabIndex = 36
        Me.ptbXoaKBHD.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbXoaKBHD, "Xóa dòng (F7)")
        '
        'dgvKhaiBaoHD
        '
        Me.dgvKhaiBaoHD.AllowUserToAddRows = False
        Me.dgvKhaiBaoHD.AllowUserToDeleteRows = False
        Me.dgvKhaiBaoHD.AllowUserToResizeColumns = False
        Me.dgvKhaiBaoHD.AllowUserToResizeRows = False
        Me.dgvKhaiBaoHD.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvKhaiBaoHD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvKhaiBaoHD.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle127.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle127.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle127.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle127.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle127.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle127.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle127.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvKhaiBaoHD.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle127
        Me.dgvKhaiBaoHD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvKhaiBaoHD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvKhaiBaoHD.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvKhaiBaoHD.GridColor = System.Drawing.Color.LightGray
        Me.dgvKhaiBaoHD.Location = New System.Drawing.Point(0, 0)
        Me.dgvKhaiBaoHD.LrDangVaoDong = True
        Me.dgvKhaiBaoHD.LrDangVaoO = True
        Me.dgvKhaiBaoHD.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvKhaiBaoHD.MultiSelect = False
        Me.dgvKhaiBaoHD.Name = "dgvKhaiBaoHD"
        Me.dgvKhaiBaoHD.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvKhaiBaoHD.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvKhaiBaoHD.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvKhaiBaoHD.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvKhaiBaoHD.Size = New System.Drawing.Size(491, 193)
        Me.dgvKhaiBaoHD.TabIndex = 3
        '
        'tpQuyUoc
        '
        Me.tpQuyUoc.Controls.Add(Me.pnQuyUocRieng)
        Me.tpQuyUoc.Controls.Add(Me.Panel1)
        Me.tpQuyUoc.Location = New System.Drawing.Point(4, 4)
        Me.tpQuyUoc.Name = "tpQuyUoc"
        Me.tpQuyUoc.Padding = New System.Windows.Forms.Padding(3)
        Me.tpQuyUoc.Size = New System.Drawing.Size(491, 190)
        Me.tpQuyUoc.TabIndex = 7
        Me.tpQuyUoc.Text = "Q. ước"
        Me.tpQuyUoc.UseVisualStyleBackColor = True
        '
        'pnQuyUocRieng
        '
        Me.pnQuyUocRieng.Controls.Add(Me.Panel2)
        Me.pnQuyUocRieng.Controls.Add(Me.Panel4)
        Me.pnQuyUocRieng.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnQuyUocRieng.Location = New System.Drawing.Point(3, 13)
        Me.pnQuyUocRieng.Name = "pnQuyUocRieng"
        Me.pnQuyUocRieng.Size = New System.Drawing.Size(485, 177)
        Me.pnQuyUocRieng.TabIndex = 1
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtnoidungquyuoc)
        Me.Panel2.Controls.Add(Me.btnXoaQU)
        Me.Panel2.Controls.Add(Me.Label11)
        Me.Panel2.Controls.Add(Me.btnLuuQU)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(172, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(313, 177)
        Me.Panel2.TabIndex = 41
        '
        'txtnoidungquyuoc
        '
        Me.txtnoidungquyuoc.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtnoidungquyuoc.BackColor = System.Drawing.Color.White
        Me.txtnoidungquyuoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnoidungquyuoc.Location = New System.Drawing.Point(5, 31)
        Me.txtnoidungquyuoc.LrThuPhongHien = False
        Me.txtnoidungquyuoc.Margin = New System.Windows.Forms.Padding(0)
        Me.txtnoidungquyuoc.Name = "txtnoidungquyuoc"
        Me.txtnoidungquyuoc.Size = New System.Drawing.Size(303, 144)
        Me.txtnoidungquyuoc.TabIndex = 41
        '
        'btnXoaQU
        '
        Me.btnXoaQU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoaQU.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoaQU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoaQU.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoaQU.Location = New System.Drawing.Point(260, 3)
        Me.btnXoaQU.Margin = New System.Windows.Forms.Padding(4)
        Me.btnXoaQU.Name = "btnXoaQU"
        Me.btnXoaQU.Size = New System.Drawing.Size(25, 25)
        Me.btnXoaQU.TabIndex = 40
        Me.btnXoaQU.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(6, 7)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(205, 16)
        Me.Label11.TabIndex = 28
        Me.Label11.Text = "Nội dung quy ước theo bệnh nhân"
        '
        'btnLuuQU
        '
        Me.btnLuuQU.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuuQU.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuuQU.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuuQU.Image = Global.My.Resources.Resources.Luu
        Me.btnLuuQU.Location = New System.Drawing.Point(221, 3)
        Me.btnLuuQU.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLuuQU.Name = "btnLuuQU"
        Me.btnLuuQU.Size = New System.Drawing.Size(25, 25)
        Me.btnLuuQU.TabIndex = 39
        Me.btnLuuQU.UseVisualStyleBackColor = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.dtgQuyUoc)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(172, 177)
        Me.Panel4.TabIndex = 1
        '
        'dtgQuyUoc
        '
        Me.dtgQuyUoc.AllowUserToAddRows = False
        Me.dtgQuyUoc.AllowUserToDeleteRows = False
        Me.dtgQuyUoc.AllowUserToResizeColumns = False
        Me.dtgQuyUoc.AllowUserToResizeRows = False
        Me.dtgQuyUoc.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgQuyUoc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgQuyUoc.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle128.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle128.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle128.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle128.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle128.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle128.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle128.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgQuyUoc.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle128
        Me.dtgQuyUoc.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgQuyUoc.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgQuyUoc.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgQuyUoc.GridColor = System.Drawing.Color.LightGray
        Me.dtgQuyUoc.Location = New System.Drawing.Point(0, 0)
        Me.dtgQuyUoc.LrDangVaoDong = False
        Me.dtgQuyUoc.LrDangVaoO = False
        Me.dtgQuyUoc.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgQuyUoc.MultiSelect = False
        Me.dtgQuyUoc.Name = "dtgQuyUoc"
        Me.dtgQuyUoc.ReadOnly = True
        Me.dtgQuyUoc.RowHeadersVisible = False
        Me.dtgQuyUoc.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgQuyUoc.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgQuyUoc.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgQuyUoc.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgQuyUoc.Size = New System.Drawing.Size(172, 177)
        Me.dtgQuyUoc.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(485, 10)
        Me.Panel1.TabIndex = 0
        Me.Panel1.Visible = False
        '
        'btnLayChiSo
        '
        Me.btnLayChiSo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLayChiSo.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLayChiSo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLayChiSo.Image = Global.My.Resources.Resources.magic
        Me.btnLayChiSo.Location = New System.Drawing.Point(472, 2)
        Me.btnLayChiSo.Name = "btnLayChiSo"
        Me.btnLayChiSo.Size = New System.Drawing.Size(24, 24)
        Me.btnLayChiSo.TabIndex = 0
        Me.btnLayChiSo.TabStop = False
        Me.btnLayChiSo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnLayChiSo, "Lấy chỉ số sinh tồn từ chăm sóc")
        Me.btnLayChiSo.UseVisualStyleBackColor = True
        '
        'txtMaNV
        '
        Me.txtMaNV.BackColor = System.Drawing.Color.White
        Me.txtMaNV.Location = New System.Drawing.Point(96, 3)
        Me.txtMaNV.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaNV.LrCotGiaTri = "manv"
        Me.txtMaNV.LrCotHienThi = "tennvkk"
        Me.txtMaNV.LrCotJaldetro = "nghiviec"
        Me.txtMaNV.LrCotTimKiem = "manv,tennvkk"
        Me.txtMaNV.LrCotTimKiemEn = "tennvkk"
        Me.txtMaNV.LrDinhDangTieuDe = "tennvkk|H=Tên|W=FILL;manv|H=Mã|W=40"
        Me.txtMaNV.LrKichThuocLuoi = New System.Drawing.Size(220, 133)
        Me.txtMaNV.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaNV.LrTimDungTruoc = True
        Me.txtMaNV.Name = "txtMaNV"
        Me.txtMaNV.ReadOnly = True
        Me.txtMaNV.Size = New System.Drawing.Size(190, 22)
        Me.txtMaNV.TabIndex = 1
        Me.txtMaNV.Tag = resources.GetObject("txtMaNV.Tag")
        '
        'lblMaNV
        '
        Me.lblMaNV.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaNV.Location = New System.Drawing.Point(3, 6)
        Me.lblMaNV.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaNV.Name = "lblMaNV"
        Me.lblMaNV.Size = New System.Drawing.Size(69, 16)
        Me.lblMaNV.TabIndex = 0
        Me.lblMaNV.Text = "Đ.dưỡng:"
        Me.oToolTip.SetToolTip(Me.lblMaNV, "Ctrl+Click thiết lập chuyên môn điều dưỡng")
        '
        'lblKeNgang1
        '
        Me.lblKeNgang1.BackColor = System.Drawing.Color.Silver
        Me.lblKeNgang1.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang1.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKeNgang1.Name = "lblKeNgang1"
        Me.lblKeNgang1.Size = New System.Drawing.Size(499, 1)
        Me.lblKeNgang1.TabIndex = 0
        '
        'txtNgay
        '
        Me.txtNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgay.Location = New System.Drawing.Point(346, 3)
        Me.txtNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgay.Name = "txtNgay"
        Me.txtNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtNgay.TabIndex = 3
        Me.txtNgay.Value = New Date(CType(0, Long))
        '
        'ptbKySo
        '
        Me.ptbKySo.BackgroundImage = Global.My.Resources.Resources.KhoaSo
        Me.ptbKySo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbKySo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbKySo.Location = New System.Drawing.Point(74, 4)
        Me.ptbKySo.Name = "ptbKySo"
        Me.ptbKySo.Size = New System.Drawing.Size(20, 20)
        Me.ptbKySo.TabIndex = 31
        Me.ptbKySo.TabStop = False
        Me.ptbKySo.Tag = "0"
        Me.oToolTip.SetToolTip(Me.ptbKySo, "Click: Ký/Huỷ ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+Click: Xem thông tin ký")
        '
        'lblNgay
        '
        Me.lblNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgay.Location = New System.Drawing.Point(288, 5)
        Me.lblNgay.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgay.Name = "lblNgay"
        Me.lblNgay.Size = New System.Drawing.Size(54, 18)
        Me.lblNgay.TabIndex = 2
        '
        'pnNoiDung
        '
        Me.pnNoiDung.Controls.Add(Me.pnHienThi)
        Me.pnNoiDung.Controls.Add(Me.pnTheoDoi)
        Me.pnNoiDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnNoiDung.Location = New System.Drawing.Point(0, 86)
        Me.pnNoiDung.Name = "pnNoiDung"
        Me.pnNoiDung.Size = New System.Drawing.Size(1254, 535)
        Me.pnNoiDung.TabIndex = 1
        '
        'pnHienThi
        '
        Me.pnHienThi.AutoScroll = True
        Me.pnHienThi.Controls.Add(Me.picView)
        Me.pnHienThi.Controls.Add(Me.lblTrangThai)
        Me.pnHienThi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnHienThi.Location = New System.Drawing.Point(0, 0)
        Me.pnHienThi.Name = "pnHienThi"
        Me.pnHienThi.Size = New System.Drawing.Size(754, 535)
        Me.pnHienThi.TabIndex = 0
        '
        'picView
        '
        Me.picView.Location = New System.Drawing.Point(706, 480)
        Me.picView.Name = "picView"
        Me.picView.Size = New System.Drawing.Size(42, 33)
        Me.picView.TabIndex = 2
        Me.picView.TabStop = False
        '
        'pnTheoDoi
        '
        Me.pnTheoDoi.Controls.Add(Me.dgvDS)
        Me.pnTheoDoi.Controls.Add(Me.pnTieuDe)
        Me.pnTheoDoi.Controls.Add(Me.pnNhapLieu)
        Me.pnTheoDoi.Controls.Add(Me.lblKeDoc)
        Me.pnTheoDoi.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnTheoDoi.Location = New System.Drawing.Point(754, 0)
        Me.pnTheoDoi.Name = "pnTheoDoi"
        Me.pnTheoDoi.Size = New System.Drawing.Size(500, 535)
        Me.pnTheoDoi.TabIndex = 1
        '
        'dgvDS
        '
        Me.dgvDS.AllowUserToAddRows = False
        Me.dgvDS.AllowUserToDeleteRows = False
        Me.dgvDS.AllowUserToResizeColumns = False
        Me.dgvDS.AllowUserToResizeRows = False
        Me.dgvDS.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDS.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDS.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle102.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle102.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle102.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle102.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle102.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle102.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle102.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle102
        Me.dgvDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDS.GridColor = System.Drawing.Color.LightGray
        Me.dgvDS.Location = New System.Drawing.Point(1, 28)
        Me.dgvDS.LrDangVaoDong = False
        Me.dgvDS.LrDangVaoO = False
        Me.dgvDS.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDS.MultiSelect = False
        Me.dgvDS.Name = "dgvDS"
        Me.dgvDS.ReadOnly = True
        Me.dgvDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDS.Size = New System.Drawing.Size(499, 234)
        Me.dgvDS.TabIndex = 0
        '
        'pnTieuDe
        '
        Me.pnTieuDe.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe.Controls.Add(Me.lblDenNgay)
        Me.pnTieuDe.Controls.Add(Me.txtDenNgay)
        Me.pnTieuDe.Controls.Add(Me.lblTuNgay)
        Me.pnTieuDe.Controls.Add(Me.txtTuNgay)
        Me.pnTieuDe.Controls.Add(Me.lblAiLam)
        Me.pnTieuDe.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe.ForeColor = System.Drawing.Color.White
        Me.pnTieuDe.Location = New System.Drawing.Point(1, 0)
        Me.pnTieuDe.Name = "pnTieuDe"
        Me.pnTieuDe.Size = New System.Drawing.Size(499, 28)
        Me.pnTieuDe.TabIndex = 14
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Location = New System.Drawing.Point(192, 6)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(30, 16)
        Me.lblDenNgay.TabIndex = 2
        Me.lblDenNgay.Text = "đến"
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(225, 3)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 3
        Me.txtDenNgay.TabStop = False
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(5, 6)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(59, 16)
        Me.lblTuNgay.TabIndex = 0
        Me.lblTuNgay.Text = "Từ ngày:"
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(67, 3)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 1
        Me.txtTuNgay.TabStop = False
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'lblAiLam
        '
        Me.lblAiLam.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.lblAiLam.LinkColor = System.Drawing.Color.Blue
        Me.lblAiLam.Location = New System.Drawing.Point(353, 4)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Size = New System.Drawing.Size(90, 20)
        Me.lblAiLam.TabIndex = 4
        Me.lblAiLam.Tag = ""
        Me.lblAiLam.Text = "Ai làm?"
        Me.lblAiLam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAiLam.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblKeDoc
        '
        Me.lblKeDoc.BackColor = System.Drawing.Color.Silver
        Me.lblKeDoc.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblKeDoc.Location = New System.Drawing.Point(0, 0)
        Me.lblKeDoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKeDoc.Name = "lblKeDoc"
        Me.lblKeDoc.Size = New System.Drawing.Size(1, 535)
        Me.lblKeDoc.TabIndex = 13
        '
        'ucHC
        '
        Me.ucHC.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucHC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucHC.Location = New System.Drawing.Point(0, 0)
        Me.ucHC.LrHienChanBenh = False
        Me.ucHC.LrHienTheDiaChi = False
        Me.ucHC.LrHienTheSo = False
        Me.ucHC.LrHienVien = "0001"
        Me.ucHC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucHC.MinimumSize = New System.Drawing.Size(10, 10)
        Me.ucHC.Name = "ucHC"
        Me.ucHC.Size = New System.Drawing.Size(1254, 86)
        Me.ucHC.TabIndex = 0
        '
        'frmPhieuTheoDoiCNS
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1254, 661)
        Me.Controls.Add(Me.pnNoiDung)
        Me.Controls.Add(Me.pnNutBam)
        Me.Controls.Add(Me.ucHC)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPhieuTheoDoiCNS"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Theo dõi chức năng sống"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnNutBam.ResumeLayout(False)
        Me.pnNutBam.PerformLayout()
        Me.btnDiUng.ExPanel.ResumeLayout(False)
        Me.btnDiUng.ExPanel.PerformLayout()
        Me.btnDiUng.ResumeLayout(False)
        Me.btnSaoChep.ExPanel.ResumeLayout(False)
        Me.btnSaoChep.ExPanel.PerformLayout()
        Me.btnSaoChep.ResumeLayout(False)
        CType(Me.dgvSCNgay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.ExPanel.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.btnThietLap.ExPanel.ResumeLayout(False)
        Me.btnThietLap.ExPanel.PerformLayout()
        Me.btnThietLap.ResumeLayout(False)
        Me.pnThietLap1.ResumeLayout(False)
        Me.pnThietLap1.PerformLayout()
        Me.pnNhapLieu.ResumeLayout(False)
        Me.pnNhapLieu.PerformLayout()
        CType(Me.ptbThuongQuy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tabNhapLieu.ResumeLayout(False)
        Me.tpChiSo.ResumeLayout(False)
        Me.tpChiSo.PerformLayout()
        Me.tp3in1.ResumeLayout(False)
        Me.tp3in1.PerformLayout()
        Me.tpTheoDoi.ResumeLayout(False)
        CType(Me.ptbXoaTD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpChamSoc.ResumeLayout(False)
        Me.tpChamSoc.PerformLayout()
        Me.pnAnQY4.ResumeLayout(False)
        Me.pnAnQY4.PerformLayout()
        Me.tpGhiChu.ResumeLayout(False)
        CType(Me.ptbXoaGC, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvGC, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpHanhDong.ResumeLayout(False)
        CType(Me.ptbXoaHD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvHD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpKhaiBaoHD.ResumeLayout(False)
        CType(Me.ptbXoaKBHD, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvKhaiBaoHD, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tpQuyUoc.ResumeLayout(False)
        Me.pnQuyUocRieng.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        CType(Me.dtgQuyUoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbKySo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnNoiDung.ResumeLayout(False)
        Me.pnHienThi.ResumeLayout(False)
        CType(Me.picView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTheoDoi.ResumeLayout(False)
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTieuDe.ResumeLayout(False)
        Me.pnTieuDe.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
