Partial Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChiKhac))
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.fpnLineNgaySinh.WrapContents = False
        Me.Label4.Location = New System.Drawing.Point(3, 5)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(68, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Ngày sinh"
        Me.dtpNgaySinh.DateTimeMode = CommonComponents.DateTimePickerX.DateTimeModes.DateOnly
        Me.dtpNgaySinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpNgaySinh.Location = New System.Drawing.Point(74, 2)
        Me.dtpNgaySinh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.dtpNgaySinh.Name = "dtpNgaySinh"
        Me.dtpNgaySinh.ShowPopupButtonVisible = False
        Me.dtpNgaySinh.Size = New System.Drawing.Size(109, 22)
        Me.dtpNgaySinh.TabIndex = 1
        Me.dtpNgaySinh.TextAlign = System.Windows.Forms.HorizontalAlignment.Left
        Me.txtDiaChi.AccessibleName = "diachi"
        Me.txtDiaChi.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiaChi.Location = New System.Drawing.Point(260, 2)
        Me.txtDiaChi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtDiaChi.MaxLength = 250
        Me.txtDiaChi.Name = "txtDiaChi"
        Me.txtDiaChi.Size = New System.Drawing.Size(256, 22)
        Me.txtDiaChi.TabIndex = 3
        Me.txtDiaChi.Tag = resources.GetObject("txtDiaChi.Tag")
        Me.fpnLineTenDV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLineTenDV.Controls.Add(Me.Label3)
        Me.fpnLineTenDV.Controls.Add(Me.txtTenDV)
        Me.fpnLineTenDV.Location = New System.Drawing.Point(3, 119)
        Me.fpnLineTenDV.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineTenDV.Name = "fpnLineTenDV"
        Me.fpnLineTenDV.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineTenDV.Size = New System.Drawing.Size(522, 26)
        Me.fpnLineTenDV.TabIndex = 4
        Me.fpnLineTenDV.Visible = False
        Me.fpnLineTenDV.WrapContents = False
        Me.txtTenDV.AccessibleName = "tendonvi"
        Me.txtTenDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenDV.Location = New System.Drawing.Point(74, 2)
        Me.txtTenDV.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtTenDV.MaxLength = 250
        Me.txtTenDV.Name = "txtTenDV"
        Me.txtTenDV.Size = New System.Drawing.Size(442, 22)
        Me.txtTenDV.TabIndex = 14
        Me.txtTenDV.Tag = resources.GetObject("txtTenDV.Tag")
        Me.fpnLineMsThue.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLineMsThue.Controls.Add(Me.Label6)
        Me.fpnLineMsThue.Controls.Add(Me.txtMaSoThue)
        Me.fpnLineMsThue.Controls.Add(Me.Label7)
        Me.fpnLineMsThue.Controls.Add(Me.txtSoTaiKhoan)
        Me.fpnLineMsThue.Location = New System.Drawing.Point(3, 148)
        Me.fpnLineMsThue.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineMsThue.Name = "fpnLineMsThue"
        Me.fpnLineMsThue.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineMsThue.Size = New System.Drawing.Size(522, 26)
        Me.fpnLineMsThue.TabIndex = 5
        Me.fpnLineMsThue.Visible = False
        Me.fpnLineMsThue.WrapContents = False
        Me.txtMaSoThue.AccessibleName = "masothue"
        Me.txtMaSoThue.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaSoThue.Location = New System.Drawing.Point(74, 2)
        Me.txtMaSoThue.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtMaSoThue.MaxLength = 250
        Me.txtMaSoThue.Name = "txtMaSoThue"
        Me.txtMaSoThue.Size = New System.Drawing.Size(108, 22)
        Me.txtMaSoThue.TabIndex = 16
        Me.txtMaSoThue.Tag = resources.GetObject("txtMaSoThue.Tag")
        Me.txtSoTaiKhoan.AccessibleName = "sotaikhoan"
        Me.txtSoTaiKhoan.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoTaiKhoan.Location = New System.Drawing.Point(260, 2)
        Me.txtSoTaiKhoan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtSoTaiKhoan.MaxLength = 250
        Me.txtSoTaiKhoan.Name = "txtSoTaiKhoan"
        Me.txtSoTaiKhoan.Size = New System.Drawing.Size(104, 22)
        Me.txtSoTaiKhoan.TabIndex = 16
        Me.txtSoTaiKhoan.Tag = resources.GetObject("txtSoTaiKhoan.Tag")
        Me.fpnLineDiaChiDV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLineDiaChiDV.Controls.Add(Me.Label14)
        Me.fpnLineDiaChiDV.Controls.Add(Me.txtDiaChiDonVi)
        Me.fpnLineDiaChiDV.Location = New System.Drawing.Point(3, 177)
        Me.fpnLineDiaChiDV.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineDiaChiDV.Name = "fpnLineDiaChiDV"
        Me.fpnLineDiaChiDV.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineDiaChiDV.Size = New System.Drawing.Size(522, 26)
        Me.fpnLineDiaChiDV.TabIndex = 6
        Me.fpnLineDiaChiDV.Visible = False
        Me.fpnLineDiaChiDV.WrapContents = False
        Me.txtDiaChiDonVi.AccessibleName = "diachidonvi"
        Me.txtDiaChiDonVi.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiaChiDonVi.Location = New System.Drawing.Point(74, 2)
        Me.txtDiaChiDonVi.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtDiaChiDonVi.MaxLength = 250
        Me.txtDiaChiDonVi.Name = "txtDiaChiDonVi"
        Me.txtDiaChiDonVi.Size = New System.Drawing.Size(442, 22)
        Me.txtDiaChiDonVi.TabIndex = 14
        Me.txtDiaChiDonVi.Tag = resources.GetObject("txtDiaChiDonVi.Tag")
        Me.fpnLineTkNo.Controls.Add(Me.lblTkNo)
        Me.fpnLineTkNo.Controls.Add(Me.txtTkCo)
        Me.fpnLineTkNo.Controls.Add(Me.lblTkCo)
        Me.fpnLineTkNo.Controls.Add(Me.txtTkNo)
        Me.fpnLineTkNo.Location = New System.Drawing.Point(3, 206)
        Me.fpnLineTkNo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineTkNo.Name = "fpnLineTkNo"
        Me.fpnLineTkNo.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineTkNo.Size = New System.Drawing.Size(521, 26)
        Me.fpnLineTkNo.TabIndex = 7
        Me.fpnLineTkNo.WrapContents = False
        Me.txtTkCo.AccessibleName = "tkco"
        Me.txtTkCo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTkCo.Location = New System.Drawing.Point(75, 2)
        Me.txtTkCo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.txtTkCo.Name = "txtTkCo"
        Me.txtTkCo.Size = New System.Drawing.Size(180, 22)
        Me.txtTkCo.TabIndex = 1
        Me.txtTkNo.AccessibleName = "tkno"
        Me.txtTkNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTkNo.Location = New System.Drawing.Point(343, 2)
        Me.txtTkNo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.txtTkNo.Name = "txtTkNo"
        Me.txtTkNo.Size = New System.Drawing.Size(173, 22)
        Me.txtTkNo.TabIndex = 3
        Me.fpnLineLyDoTK.Controls.Add(Me.Label20)
        Me.fpnLineLyDoTK.Controls.Add(Me.txtLyDoTK)
        Me.fpnLineLyDoTK.Location = New System.Drawing.Point(3, 235)
        Me.fpnLineLyDoTK.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineLyDoTK.Name = "fpnLineLyDoTK"
        Me.fpnLineLyDoTK.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineLyDoTK.Size = New System.Drawing.Size(521, 26)
        Me.fpnLineLyDoTK.TabIndex = 8
        Me.fpnLineLyDoTK.WrapContents = False
        Me.txtLyDoTK.AccessibleName = "tenlydotckhac"
        Me.txtLyDoTK.AutoFitDropDownWidth = False
        Me.txtLyDoTK.BackColor = System.Drawing.SystemColors.Window
        Me.txtLyDoTK.CodeColumnWidth = 30
        Me.txtLyDoTK.CodeMember = "malydotckhac"
        Me.txtLyDoTK.DisplayMember = "tenlydotckhac"
        Me.txtLyDoTK.DropDownWidth = 320
        Me.txtLyDoTK.ExCodeColumnWidth = 30
        Me.txtLyDoTK.Image = CType(resources.GetObject("txtLyDoTK.Image"), System.Drawing.Image)
        Me.txtLyDoTK.Location = New System.Drawing.Point(75, 2)
        Me.txtLyDoTK.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.txtLyDoTK.Name = "txtLyDoTK"
        Me.txtLyDoTK.ShowDropDownButtonVisible = False
        Me.txtLyDoTK.Size = New System.Drawing.Size(270, 22)
        Me.txtLyDoTK.TabIndex = 502
        Me.txtLyDoTK.ValueMember = "malydotckhac"
        Me.fpnLineGhiChu.Controls.Add(Me.Label21)
        Me.fpnLineGhiChu.Controls.Add(Me.rtbGhiChu)
        Me.fpnLineGhiChu.Location = New System.Drawing.Point(3, 264)
        Me.fpnLineGhiChu.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineGhiChu.Name = "fpnLineGhiChu"
        Me.fpnLineGhiChu.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineGhiChu.Size = New System.Drawing.Size(522, 26)
        Me.fpnLineGhiChu.TabIndex = 9
        Me.fpnLineGhiChu.WrapContents = False
        Me.rtbGhiChu.AccessibleName = "ghichu"
        Me.rtbGhiChu.Location = New System.Drawing.Point(75, 2)
        Me.rtbGhiChu.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.rtbGhiChu.Name = "rtbGhiChu"
        Me.rtbGhiChu.Size = New System.Drawing.Size(440, 22)
        Me.rtbGhiChu.TabIndex = 507
        Me.fpnPhieuThu.Controls.Add(Me.Label18)
        Me.fpnPhieuThu.Controls.Add(Me.txtPhieuThu)
        Me.fpnPhieuThu.Location = New System.Drawing.Point(3, 293)
        Me.fpnPhieuThu.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnPhieuThu.Name = "fpnPhieuThu"
        Me.fpnPhieuThu.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnPhieuThu.Size = New System.Drawing.Size(521, 26)
        Me.fpnPhieuThu.TabIndex = 10
        Me.fpnPhieuThu.WrapContents = False
        Me.txtPhieuThu.AccessibleDescription = ""
        Me.txtPhieuThu.AccessibleName = "sophieuthu"
        Me.txtPhieuThu.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhieuThu.ExButtonAffReadOnly = False
        Me.txtPhieuThu.ExButtonVisible = False
        Me.txtPhieuThu.Image = My.Resources.Resources.PickUp
        Me.txtPhieuThu.Location = New System.Drawing.Point(75, 2)
        Me.txtPhieuThu.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.txtPhieuThu.Name = "txtPhieuThu"
        Me.txtPhieuThu.ReadOnly = True
        Me.txtPhieuThu.Size = New System.Drawing.Size(180, 22)
        Me.txtPhieuThu.TabIndex = 502
        Me.expCheck.EnabledByReadOnly = False
        Me.grgChiTiet.DataGridView = Me.dtgChiTiet
        Me.grgChiTiet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiTiet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupHeaderRowSelectable = False
        Me.grgChiTiet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupOn = "ngaygr"
        Me.grgChiTiet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grgChiTiet.Sort = "sophieu"
        Me.grgDsPhieu.DataGridView = Me.dtgDsPhieu
        Me.grgDsPhieu.DisplayOn = "txtngay"
        Me.grgDsPhieu.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDsPhieu.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupOn = "ngaygr"
        Me.grgDsPhieu.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "ngay"
        DataGridViewCellStyle60.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn2.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Ngày lập"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 85
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "tienbn"
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle61.Format = "N1"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridViewTextBoxColumn3.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Tiền B.N"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn3.Width = 75
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "tiench"
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle62.Format = "N1"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle62
        Me.DataGridViewTextBoxColumn4.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "T. chênh"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Tiền chênh"
        Me.DataGridViewTextBoxColumn4.Width = 75
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "tiendc"
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle63.Format = "N1"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle63
        Me.DataGridViewTextBoxColumn5.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Đ. chỉnh"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Width = 75
        Me.DataGridViewTextBoxColumn6.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "tenhh"
        DataGridViewCellStyle64.Format = "N2"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridViewTextBoxColumn6.FillWeight = 285.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 250
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "sophieu"
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle65.Format = "N2"
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridViewTextBoxColumn7.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Số phiếu"
        Me.DataGridViewTextBoxColumn8.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "ngay"
        DataGridViewCellStyle66.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle66
        Me.DataGridViewTextBoxColumn8.FillWeight = 55.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Ng.Lập"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Ngày lập phiếu"
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "tenkhoan"
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle67.Format = "N2"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle67
        Me.DataGridViewTextBoxColumn9.FillWeight = 65.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Khoản"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Khoản thanh toán"
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "maview"
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle68.Format = "N2"
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn10.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Mã khoản"
        Me.DataGridViewTextBoxColumn11.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "donvitinh"
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridViewTextBoxColumn11.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Đ.V.T"
        Me.DataGridViewTextBoxColumn11.MinimumWidth = 200
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "soluong"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "N1"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn12.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "S.L"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn12.Width = 50
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "dongia"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle11.Format = "N1"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn13.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn13.Width = 80
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "thanhtien"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle12.Format = "N1"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn14.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn14.Width = 85
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "tyle"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle13.Format = "N0"
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn15.FillWeight = 40.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "T.lệ"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn15.Width = 40
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "tienbh"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "N1"
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn16.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn16.HeaderText = "Tiền B.H"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.DataGridViewTextBoxColumn16.Width = 80
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "hoten"
        Me.DataGridViewTextBoxColumn17.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn17.HeaderText = "Họ tên"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ToolTipText = "Họ và tên của bệnh nhân"
        Me.DataGridViewTextBoxColumn17.Width = 150
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "tengoi"
        Me.DataGridViewTextBoxColumn18.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn18.HeaderText = "Tên gói"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Tên gói"
        Me.DataGridViewTextBoxColumn18.Width = 200
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "ngaytao"
        DataGridViewCellStyle15.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn19.HeaderText = "Ngày tạo"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "ngaysinh"
        DataGridViewCellStyle16.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn20.HeaderText = "Ngày sinh"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ToolTipText = "Ngày sinh của bệnh nhân"
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "tennvtao"
        Me.DataGridViewTextBoxColumn21.HeaderText = "Người tạo"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ToolTipText = "Tên nhân viên tạo gói"
        Me.grgChiTietGoi.DataGridView = Me.dtgChiTietGoi
        Me.grgChiTietGoi.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiTietGoi.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTietGoi.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 661)
        Me.Controls.Add(Me.spcContent)
        Me.Controls.Add(Me.pnlLine1Header)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThuChiKhac"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thu tiền nhà thuốc"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlTimPhieu.ResumeLayout(False)
        Me.pnlTimPhieu.PerformLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fpnButons.ResumeLayout(False)
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.btnLuu.ExPanel.ResumeLayout(False)
        Me.btnLuu.ExPanel.PerformLayout()
        Me.btnLuu.ResumeLayout(False)
        Me.pnlLine1Header.ResumeLayout(False)
        Me.pnlLine1Header.PerformLayout()
        Me.pnlThongTin.ResumeLayout(False)
        Me.pnlThongTin.PerformLayout()
        Me.fpnView.ResumeLayout(False)
        Me.fpnView.PerformLayout()
        Me.spcContent.Panel1.ResumeLayout(False)
        Me.spcContent.Panel2.ResumeLayout(False)
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcContent.ResumeLayout(False)
        Me.fpnTuNgayDenNgay.ResumeLayout(False)
        Me.fpnTuNgayDenNgay.PerformLayout()
        Me.pnlChiTiet.ResumeLayout(False)
        Me.mtvChiTiet.ResumeLayout(False)
        Me.mtpNhaThuoc.ResumeLayout(False)
        Me.mtpNhaThuoc.PerformLayout()
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsActions.ResumeLayout(False)
        Me.pnlLocTim.ResumeLayout(False)
        Me.pnlLocTim.PerformLayout()
        Me.fpnTim.ResumeLayout(False)
        Me.fpnTim.PerformLayout()
        Me.pnlLoaiPhieu.ResumeLayout(False)
        Me.pnlLoaiPhieu.PerformLayout()
        Me.fpnConditions.ResumeLayout(False)
        Me.fpnDkLine1.ResumeLayout(False)
        Me.fpnDkLine1.PerformLayout()
        Me.fpnDkLine2.ResumeLayout(False)
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.FlowLayoutPanel2.PerformLayout()
        Me.mtpThuChiKhac.ResumeLayout(False)
        CType(Me.dtgChiTietTcKhac, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.fpnPickup.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.mtpGoiThaiSan.ResumeLayout(False)
        CType(Me.dtgChiTietGoi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsActionsCtGoi.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.fpnTuNgayDenNgayTs.ResumeLayout(False)
        Me.fpnTuNgayDenNgayTs.PerformLayout()
        Me.FlowLayoutPanel4.ResumeLayout(False)
        Me.FlowLayoutPanel4.PerformLayout()
        Me.pnlDortalorPhieu.ResumeLayout(False)
        Me.pnlDortalorPhieu.PerformLayout()
        Me.cmsDortalorPhieu.ResumeLayout(False)
        Me.pnlSubLine.ResumeLayout(False)
        Me.pnlSubLine.PerformLayout()
        Me.fpnExBtnCpLeft.ResumeLayout(False)
        Me.fpnBottom.ResumeLayout(False)
        Me.pnlTien.ResumeLayout(False)
        Me.pnlTien.PerformLayout()
        Me.fnlInfo.ResumeLayout(False)
        Me.fpnLineSoPhieu.ResumeLayout(False)
        Me.fpnLineSoPhieu.PerformLayout()
        Me.fpnLineNgayLap.ResumeLayout(False)
        Me.fpnLineNgayLap.PerformLayout()
        Me.fpnSTT.ResumeLayout(False)
        Me.fpnSTT.PerformLayout()
        Me.fpnLineKhacHang.ResumeLayout(False)
        Me.fpnLineKhacHang.PerformLayout()
        Me.fpnLineNgaySinh.ResumeLayout(False)
        Me.fpnLineNgaySinh.PerformLayout()
        Me.fpnLineTenDV.ResumeLayout(False)
        Me.fpnLineTenDV.PerformLayout()
        Me.fpnLineMsThue.ResumeLayout(False)
        Me.fpnLineMsThue.PerformLayout()
        Me.fpnLineDiaChiDV.ResumeLayout(False)
        Me.fpnLineDiaChiDV.PerformLayout()
        Me.fpnLineTkNo.ResumeLayout(False)
        Me.fpnLineTkNo.PerformLayout()
        Me.fpnLineLyDoTK.ResumeLayout(False)
        Me.fpnLineLyDoTK.PerformLayout()
        Me.fpnLineGhiChu.ResumeLayout(False)
        Me.fpnLineGhiChu.PerformLayout()
        Me.fpnPhieuThu.ResumeLayout(False)
        Me.fpnPhieuThu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
