Partial Class frmThuChi
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart6()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dtcSoLuongCTh.Width = 35
        Me.dtcDonGiaCTh.DataPropertyName = "dongia"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle1.Format = "N1"
        Me.dtcDonGiaCTh.DefaultCellStyle = DataGridViewCellStyle1
        Me.dtcDonGiaCTh.FillWeight = 80.0!
        Me.dtcDonGiaCTh.HeaderText = "Đơn giá"
        Me.dtcDonGiaCTh.Name = "dtcDonGiaCTh"
        Me.dtcDonGiaCTh.ReadOnly = True
        Me.dtcDonGiaCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDonGiaCTh.ToolTipText = "Đơn giá"
        Me.dtcDonGiaCTh.Width = 80
        Me.dtcTyLeCTh.DataPropertyName = "tyle"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle2.Format = "N0"
        Me.dtcTyLeCTh.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtcTyLeCTh.FillWeight = 35.0!
        Me.dtcTyLeCTh.HeaderText = "T.lệ"
        Me.dtcTyLeCTh.Name = "dtcTyLeCTh"
        Me.dtcTyLeCTh.ReadOnly = True
        Me.dtcTyLeCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTyLeCTh.Width = 35
        Me.dtcThanhTienCTh.DataPropertyName = "thanhtien"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle3.Format = "N1"
        Me.dtcThanhTienCTh.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtcThanhTienCTh.FillWeight = 85.0!
        Me.dtcThanhTienCTh.HeaderText = "Thành tiền"
        Me.dtcThanhTienCTh.Name = "dtcThanhTienCTh"
        Me.dtcThanhTienCTh.ReadOnly = True
        Me.dtcThanhTienCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcThanhTienCTh.ToolTipText = "Thành tiền"
        Me.dtcThanhTienCTh.Width = 85
        Me.dtcTienBHCTh.DataPropertyName = "tienbh"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N1"
        Me.dtcTienBHCTh.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtcTienBHCTh.FillWeight = 80.0!
        Me.dtcTienBHCTh.HeaderText = "Tiền B.H"
        Me.dtcTienBHCTh.Name = "dtcTienBHCTh"
        Me.dtcTienBHCTh.ReadOnly = True
        Me.dtcTienBHCTh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcTienBHCTh.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.dtcTienBHCTh.Width = 80
        Me.dtcDaThuCTh.DataPropertyName = "dathu"
        Me.dtcDaThuCTh.FillWeight = 40.0!
        Me.dtcDaThuCTh.HeaderText = "Đ.T"
        Me.dtcDaThuCTh.Name = "dtcDaThuCTh"
        Me.dtcDaThuCTh.ReadOnly = True
        Me.dtcDaThuCTh.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDaThuCTh.ToolTipText = "Chi phí đã phát sinh tiền thu"
        Me.dtcDaThuCTh.Width = 40
        Me.pnlChuaThu.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlChuaThu.Controls.Add(Me.Label5)
        Me.pnlChuaThu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlChuaThu.Location = New System.Drawing.Point(0, 0)
        Me.pnlChuaThu.Name = "pnlChuaThu"
        Me.pnlChuaThu.Size = New System.Drawing.Size(1584, 30)
        Me.pnlChuaThu.TabIndex = 25
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.grsCpChuaThu)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label4)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(1432, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(152, 30)
        Me.FlowLayoutPanel1.TabIndex = 501
        Me.FlowLayoutPanel1.WrapContents = False
        Me.grsCpChuaThu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsCpChuaThu.BackColor = System.Drawing.SystemColors.Window
        Me.grsCpChuaThu.DataGridView = Me.dtgCpChuaThu
        Me.grsCpChuaThu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsCpChuaThu.Location = New System.Drawing.Point(40, 4)
        Me.grsCpChuaThu.Name = "grsCpChuaThu"
        Me.grsCpChuaThu.SetGridCurrentCell = False
        Me.grsCpChuaThu.Size = New System.Drawing.Size(109, 22)
        Me.grsCpChuaThu.TabIndex = 1
        Me.grsCpChuaThu.WatermarkText = "Tìm chi phí..."
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 7)
        Me.Label4.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(31, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Tì&m"
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(4, 7)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "CHI PHÍ CHƯA THU"
        Me.grgDsPhieu.DataGridView = Me.dtgDsPhieu
        Me.grgDsPhieu.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDsPhieu.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupOn = "tenkk"
        Me.grgDsPhieu.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grgDsPhieu.Sort = "ngay"
        Me.grgChiTiet.DataGridView = Me.dtgChiTiet
        Me.grgChiTiet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiTiet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupHeaderContentColumns = "dtcCongTien~sum"
        Me.grgChiTiet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupOn = "tenkhoan"
        Me.grgChiTiet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.expCheck.EnabledByReadOnly = False
        Me.grgCpChuaThu.DataGridView = Me.dtgCpChuaThu
        Me.grgCpChuaThu.DisplayOn = "tenkhoan"
        Me.grgCpChuaThu.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgCpChuaThu.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgCpChuaThu.GroupHeaderContentColumns = "dtcCongTienCTh~sum"
        Me.grgCpChuaThu.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgCpChuaThu.GroupOn = "makhoan"
        Me.grgCpChuaThu.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "ngay"
        DataGridViewCellStyle5.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn2.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Ngày lập"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 85
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "sohoadon"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Tên HH"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "sotien"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn4.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Số tiền"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Tiền trên phiếu"
        Me.DataGridViewTextBoxColumn4.Width = 85
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "tennv"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Người lập"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Người lập phiếu"
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "tienbn"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N1"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn6.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Tiền B.N"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 75
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "tiench"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N1"
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn7.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "T. chênh"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Tiền chênh"
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 75
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "tiendc"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N1"
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn8.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Đ. chỉnh"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn8.Width = 75
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "congtien"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn9.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Cộng tiền"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Tiền B.N + Tiền chênh + Điều chỉnh"
        Me.DataGridViewTextBoxColumn9.Width = 75
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "tienchi"
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn10.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Số tiền chi"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Số tiền chi trên chi phí"
        Me.DataGridViewTextBoxColumn10.Width = 85
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "tiendathu"
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn11.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Tiền Đ.Thu"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Tiền đã thu trước đó"
        Me.DataGridViewTextBoxColumn11.Width = 85
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tiendachi"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn12.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Tiền Đ.Chi"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Tiền đã chi trước đó"
        Me.DataGridViewTextBoxColumn12.Width = 85
        Me.DataGridViewTextBoxColumn13.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "tenhh"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn13.FillWeight = 285.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn13.MinimumWidth = 250
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "sophieu"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn14.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ToolTipText = "Số phiếu"
        Me.DataGridViewTextBoxColumn14.Width = 85
        Me.DataGridViewTextBoxColumn15.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "ngay"
        DataGridViewCellStyle16.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn15.FillWeight = 55.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "Ng.Lập"
        Me.DataGridViewTextBoxColumn15.MinimumWidth = 250
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ToolTipText = "Ngày lập phiếu"
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "tenkhoan"
        Me.DataGridViewTextBoxColumn16.FillWeight = 65.0!
        Me.DataGridViewTextBoxColumn16.HeaderText = "Khoản"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Khoản thanh toán"
        Me.DataGridViewTextBoxColumn16.Width = 65
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "maview"
        DataGridViewCellStyle17.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn17.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn17.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ToolTipText = "Mã khoản"
        Me.DataGridViewTextBoxColumn17.Width = 45
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "donvitinh"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn18.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn18.HeaderText = "Đ.V.T"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn18.Width = 50
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "soluong"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N1"
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn19.FillWeight = 50.0!
        Me.DataGridViewTextBoxColumn19.HeaderText = "S.L"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn19.Width = 50
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "dongia"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N1"
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn20.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn20.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn20.Width = 80
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "thanhtien"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N1"
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn21.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn21.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn21.Width = 85
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "tyle"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "N0"
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn22.FillWeight = 40.0!
        Me.DataGridViewTextBoxColumn22.HeaderText = "T.lệ"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn22.Width = 40
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "tienbh"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N1"
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn23.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn23.HeaderText = "Tiền B.H"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.DataGridViewTextBoxColumn23.Width = 80
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "ptthue"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "N0"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn24.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn24.HeaderText = "Thuế"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ToolTipText = "Phần trăm thuế"
        Me.DataGridViewTextBoxColumn24.Width = 45
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "tienbn"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N1"
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn25.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn25.HeaderText = "Tiền B.N"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn25.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn25.Width = 75
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "tiench"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "N1"
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn26.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn26.HeaderText = "T. chênh"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn26.ToolTipText = "Tiền chênh"
        Me.DataGridViewTextBoxColumn26.Width = 75
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "tiendc"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "N1"
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn27.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn27.HeaderText = "Đ. chỉnh"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn27.ToolTipText = "Tiền bệnh nhân chi trả"
        Me.DataGridViewTextBoxColumn27.Width = 75
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "congtien"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn28.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn28.HeaderText = "Cộng tiền"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn28.ToolTipText = "Tiền B.N + Tiền chênh + Điều chỉnh"
        Me.DataGridViewTextBoxColumn28.Width = 75
        Me.DataGridViewTextBoxColumn29.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "tenhh"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "N1"
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn29.FillWeight = 285.0!
        Me.DataGridViewTextBoxColumn29.HeaderText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn29.MinimumWidth = 250
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn29.ToolTipText = "Tên chi phí"
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "sophieu"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn30.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn30.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn30.ToolTipText = "Số phiếu"
        Me.DataGridViewTextBoxColumn30.Width = 85
        Me.DataGridViewTextBoxColumn31.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "ngay"
        DataGridViewCellStyle31.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn31.FillWeight = 55.0!
        Me.DataGridViewTextBoxColumn31.HeaderText = "Ng.Lập"
        Me.DataGridViewTextBoxColumn31.MinimumWidth = 250
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        Me.DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn31.ToolTipText = "Ngày lập phiếu"
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "maview"
        Me.DataGridViewTextBoxColumn32.FillWeight = 55.0!
        Me.DataGridViewTextBoxColumn32.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        Me.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn32.ToolTipText = "Mã khoản"
        Me.DataGridViewTextBoxColumn32.Width = 55
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "tenkhoan"
        DataGridViewCellStyle32.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle32
        Me.DataGridViewTextBoxColumn33.FillWeight = 65.0!
        Me.DataGridViewTextBoxColumn33.HeaderText = "Khoản"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        Me.DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn33.ToolTipText = "Khoản thanh toán"
        Me.DataGridViewTextBoxColumn33.Width = 65
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "donvitinh"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle33
        Me.DataGridViewTextBoxColumn34.FillWeight = 45.0!
        Me.DataGridViewTextBoxColumn34.HeaderText = "Đ.V.T"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        Me.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn34.ToolTipText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn34.Width = 45
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "soluong"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Format = "N1"
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle34
        Me.DataGridViewTextBoxColumn35.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn35.HeaderText = "S.L"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        Me.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn35.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn35.Width = 35
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "dongia"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle35.Format = "N1"
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle35
        Me.DataGridViewTextBoxColumn36.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn36.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        Me.DataGridViewTextBoxColumn36.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn36.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn36.Width = 80
        Me.DataGridViewTextBoxColumn37.DataPropertyName = "tyle"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "N0"
        Me.DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle36
        Me.DataGridViewTextBoxColumn37.FillWeight = 35.0!
        Me.DataGridViewTextBoxColumn37.HeaderText = "T.lệ"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.ReadOnly = True
        Me.DataGridViewTextBoxColumn37.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn37.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn37.Width = 35
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "thanhtien"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Format = "N1"
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle37
        Me.DataGridViewTextBoxColumn38.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn38.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.ReadOnly = True
        Me.DataGridViewTextBoxColumn38.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn38.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn38.Width = 85
        Me.DataGridViewTextBoxColumn39.DataPropertyName = "tienbh"
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle38.Format = "N1"
        Me.DataGridViewTextBoxColumn39.DefaultCellStyle = DataGridViewCellStyle38
        Me.DataGridViewTextBoxColumn39.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn39.HeaderText = "Tiền B.H"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.ReadOnly = True
        Me.DataGridViewTextBoxColumn39.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn39.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.DataGridViewTextBoxColumn39.Width = 80
        Me.DataGridViewTextBoxColumn40.DataPropertyName = "thanhtien"
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle39.Format = "N1"
        Me.DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle39
        Me.DataGridViewTextBoxColumn40.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn40.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn40.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn40.Width = 85
        Me.DataGridViewTextBoxColumn41.DataPropertyName = "tienbh"
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle40.Format = "N1"
        Me.DataGridViewTextBoxColumn41.DefaultCellStyle = DataGridViewCellStyle40
        Me.DataGridViewTextBoxColumn41.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn41.HeaderText = "Tiền B.H"
        Me.DataGridViewTextBoxColumn41.Name = "DataGridViewTextBoxColumn41"
        Me.DataGridViewTextBoxColumn41.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn41.ToolTipText = "Tiền bảo hiểm chi trả"
        Me.DataGridViewTextBoxColumn41.Width = 80
        Me.fpnQuanNhan.Controls.Add(Me.lblCapBac)
        Me.fpnQuanNhan.Controls.Add(Me.txtCapBac)
        Me.fpnQuanNhan.Controls.Add(Me.lblDonVi)
        Me.fpnQuanNhan.Controls.Add(Me.txtDonVi)
        Me.fpnQuanNhan.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnQuanNhan.Location = New System.Drawing.Point(0, 29)
        Me.fpnQuanNhan.Name = "fpnQuanNhan"
        Me.fpnQuanNhan.Size = New System.Drawing.Size(1584, 29)
        Me.fpnQuanNhan.TabIndex = 12
        Me.fpnQuanNhan.Visible = False
        Me.fpnQuanNhan.WrapContents = False
        Me.lblCapBac.Location = New System.Drawing.Point(3, 6)
        Me.lblCapBac.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblCapBac.Name = "lblCapBac"
        Me.lblCapBac.Size = New System.Drawing.Size(77, 16)
        Me.lblCapBac.TabIndex = 0
        Me.lblCapBac.Text = "Cấp bậc"
        Me.txtCapBac.Location = New System.Drawing.Point(86, 3)
        Me.txtCapBac.Name = "txtCapBac"
        Me.txtCapBac.ReadOnly = True
        Me.txtCapBac.Size = New System.Drawing.Size(222, 22)
        Me.txtCapBac.TabIndex = 1
        Me.lblDonVi.Location = New System.Drawing.Point(314, 6)
        Me.lblDonVi.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblDonVi.Name = "lblDonVi"
        Me.lblDonVi.Size = New System.Drawing.Size(77, 16)
        Me.lblDonVi.TabIndex = 0
        Me.lblDonVi.Text = "Đơn vị"
        Me.txtDonVi.Location = New System.Drawing.Point(397, 3)
        Me.txtDonVi.Name = "txtDonVi"
        Me.txtDonVi.ReadOnly = True
        Me.txtDonVi.Size = New System.Drawing.Size(336, 22)
        Me.txtDonVi.TabIndex = 1
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1584, 767)
        Me.Controls.Add(Me.mtvContent)
        Me.Controls.Add(Me.pnlLine2Header)
        Me.Controls.Add(Me.pnlFooter)
        Me.Controls.Add(Me.fpnQuanNhan)
        Me.Controls.Add(Me.pnlLine1Header)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThuChi"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thu tiền"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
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
        Me.btnInCLS.ExPanel.ResumeLayout(False)
        Me.btnInCLS.FlowPanelCheck.ResumeLayout(False)
        Me.btnInCLS.FlowPanelCheck.PerformLayout()
        Me.btnInCLS.FlowPanelSettings.ResumeLayout(False)
        Me.btnInCLS.FlowPanelSettings.PerformLayout()
        Me.btnInCLS.PanelFooter.ResumeLayout(False)
        Me.btnInCLS.PanelOptions.ResumeLayout(False)
        Me.btnInCLS.PanelOptions.PerformLayout()
        Me.btnInCLS.ResumeLayout(False)
        Me.btnInHoaDon.ExPanel.ResumeLayout(False)
        Me.btnInHoaDon.FlowPanelCheck.ResumeLayout(False)
        Me.btnInHoaDon.FlowPanelCheck.PerformLayout()
        Me.btnInHoaDon.FlowPanelSettings.ResumeLayout(False)
        Me.btnInHoaDon.FlowPanelSettings.PerformLayout()
        Me.btnInHoaDon.PanelFooter.ResumeLayout(False)
        Me.btnInHoaDon.PanelOptions.ResumeLayout(False)
        Me.btnInHoaDon.PanelOptions.PerformLayout()
        Me.btnInHoaDon.ResumeLayout(False)
        Me.btnInChiPhi.ExPanel.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelCheck.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelCheck.PerformLayout()
        Me.btnInChiPhi.FlowPanelSettings.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelSettings.PerformLayout()
        Me.btnInChiPhi.PanelFooter.ResumeLayout(False)
        Me.btnInChiPhi.PanelOptions.ResumeLayout(False)
        Me.btnInChiPhi.PanelOptions.PerformLayout()
        Me.btnInChiPhi.ResumeLayout(False)
        Me.btnThanhToan.ResumeLayout(False)
        Me.btnLuu.ExPanel.ResumeLayout(False)
        Me.btnLuu.ExPanel.PerformLayout()
        Me.btnLuu.ResumeLayout(False)
        Me.pnlTimPhieu.ResumeLayout(False)
        Me.pnlTimPhieu.PerformLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsDsPhieu.ResumeLayout(False)
        Me.pnlLine2Header.ResumeLayout(False)
        Me.pnlLine2Header.PerformLayout()
        Me.cmsDortalorPhieu.ResumeLayout(False)
        Me.cmsTongChiPhi.ResumeLayout(False)
        Me.fpnView.ResumeLayout(False)
        Me.fpnView.PerformLayout()
        Me.fpnTienBN.ResumeLayout(False)
        Me.fpnTienBN.PerformLayout()
        Me.pnlLine1Header.ResumeLayout(False)
        Me.pnlLine1Header.PerformLayout()
        Me.pnlThongTin.ResumeLayout(False)
        Me.pnlThongTin.PerformLayout()
        Me.cmsAction.ResumeLayout(False)
        Me.cmsCpChuaThu.ResumeLayout(False)
        Me.cmsLoaiTienTl.ResumeLayout(False)
        Me.mtvContent.ResumeLayout(False)
        Me.mtpPhieuThu.ResumeLayout(False)
        Me.spcContent.Panel1.ResumeLayout(False)
        Me.spcContent.Panel2.ResumeLayout(False)
        CType(Me.spcContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcContent.ResumeLayout(False)
        Me.pnlChiTiet.ResumeLayout(False)
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLocTim.ResumeLayout(False)
        Me.pnlLocTim.PerformLayout()
        Me.fpnTim.ResumeLayout(False)
        Me.fpnTim.PerformLayout()
        Me.pnlDortalorPhieu.ResumeLayout(False)
        Me.pnlDortalorPhieu.PerformLayout()
        Me.pnlPhieuTamThu.ResumeLayout(False)
        Me.pnlPhieuTamThu.PerformLayout()
        Me.pnlTien.ResumeLayout(False)
        Me.pnlTien.PerformLayout()
        Me.fpnMienGiam.ResumeLayout(False)
        Me.fpnMienGiam.PerformLayout()
        Me.fpnGiftCard.ResumeLayout(False)
        Me.fpnGiftCard.PerformLayout()
        Me.fpnVoucher.ResumeLayout(False)
        Me.fpnVoucher.PerformLayout()
        Me.fpnFixedChkCp.ResumeLayout(False)
        Me.fpnFixedChkCp.PerformLayout()
        Me.pnlSubLine.ResumeLayout(False)
        Me.pnlSubLine.PerformLayout()
        Me.fpnExBtnCpLeft.ResumeLayout(False)
        Me.fpnExBtnCpRight.ResumeLayout(False)
        Me.fpnChkCp.ResumeLayout(False)
        Me.fnlInfo.ResumeLayout(False)
        Me.fpnLine1Cp.ResumeLayout(False)
        Me.fpnLine1Cp.PerformLayout()
        Me.fpnLine2Cp.ResumeLayout(False)
        Me.fpnLine2Cp.PerformLayout()
        Me.fpnSTT.ResumeLayout(False)
        Me.fpnSTT.PerformLayout()
        Me.fpnLine3Cp.ResumeLayout(False)
        Me.fpnLine3Cp.PerformLayout()
        Me.fpnLine4Cp.ResumeLayout(False)
        Me.fpnLine4Cp.PerformLayout()
        Me.fpnTkNoTkCo.ResumeLayout(False)
        Me.fpnTkNoTkCo.PerformLayout()
        Me.fpnTenDV.ResumeLayout(False)
        Me.fpnTenDV.PerformLayout()
        Me.fpnChuTK.ResumeLayout(False)
        Me.fpnChuTK.PerformLayout()
        Me.fpnDiaChiDV.ResumeLayout(False)
        Me.fpnDiaChiDV.PerformLayout()
        Me.fpnLyDoTK.ResumeLayout(False)
        Me.fpnLyDoTK.PerformLayout()
        Me.mtpChiPhi.ResumeLayout(False)
        CType(Me.dtgCpChuaThu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlChuaThu.ResumeLayout(False)
        Me.pnlChuaThu.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        Me.fpnQuanNhan.ResumeLayout(False)
        Me.fpnQuanNhan.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
