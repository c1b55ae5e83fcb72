Partial Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChiKhac))
        Dim dtgChiTietTcKhacCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcNoiDungTcKhacCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcSoLuongTcKhacCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcDonGiaTcKhacCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcThanhTienTcKhacCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtgChiTietGoiCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcSoTienGoiCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcNgaySinhCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcTenGoiCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcTienGoiCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcTienConLaiCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim dtcNgayTaoCellStyle As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.cboSS.Size = New System.Drawing.Size(36, 22)
        Me.cboSS.TabIndex = 34
        Me.txtSoTien.Location = New System.Drawing.Point(123, 2)
        Me.txtSoTien.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.txtSoTien.Name = "txtSoTien"
        Me.txtSoTien.Size = New System.Drawing.Size(80, 22)
        Me.txtSoTien.TabIndex = 35
        Me.txtSoTien.Text = "0"
        Me.txtSoTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'mtpThuChiKhac
        '
        Me.mtpThuChiKhac.Controls.Add(Me.btnXoaDong)
        Me.mtpThuChiKhac.Controls.Add(Me.dtgChiTietTcKhac)
        Me.mtpThuChiKhac.Controls.Add(Me.Panel1)
        Me.mtpThuChiKhac.Name = "mtpThuChiKhac"
        Me.mtpThuChiKhac.Size = New System.Drawing.Size(736, 595)
        Me.mtpThuChiKhac.TabIndex = 1
        '
        'dtgChiTietTcKhac
        '
        Me.dtgChiTietTcKhac.AllowUserToAddRows = False
        Me.dtgChiTietTcKhac.AllowUserToResizeRows = False
        Me.dtgChiTietTcKhac.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dtgChiTietTcKhac.BorderStyle = System.Windows.Forms.BorderStyle.None
        dtgChiTietTcKhacCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        dtgChiTietTcKhacCellStyle1.BackColor = System.Drawing.SystemColors.Control
        dtgChiTietTcKhacCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        dtgChiTietTcKhacCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        dtgChiTietTcKhacCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dtgChiTietTcKhacCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dtgChiTietTcKhacCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiTietTcKhac.ColumnHeadersDefaultCellStyle = dtgChiTietTcKhacCellStyle1
        Me.dtgChiTietTcKhac.ColumnHeadersHeight = 28
        Me.dtgChiTietTcKhac.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiTietTcKhac.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcNoiDungTcKhac, Me.dtcDonViTinhTcKhac, Me.dtcSoLuongTcKhac, Me.dtcDonGiaTcKhac, Me.dtcThanhTienTcKhac})
        dtcNoiDungTcKhacCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        dtcNoiDungTcKhacCellStyle.BackColor = System.Drawing.SystemColors.Window
        dtcNoiDungTcKhacCellStyle.Font = New System.Drawing.Font("Arial", 9.75!)
        dtcNoiDungTcKhacCellStyle.ForeColor = System.Drawing.SystemColors.ControlText
        dtcNoiDungTcKhacCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        dtcNoiDungTcKhacCellStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        dtcNoiDungTcKhacCellStyle.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiTietTcKhac.DefaultCellStyle = dtcNoiDungTcKhacCellStyle
        Me.dtgChiTietTcKhac.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietTcKhac.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTietTcKhac.EnableHeadersVisualStyles = False
        Me.dtgChiTietTcKhac.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiTietTcKhac.Location = New System.Drawing.Point(0, 30)
        Me.dtgChiTietTcKhac.MultiSelect = False
        Me.dtgChiTietTcKhac.Name = "dtgChiTietTcKhac"
        Me.dtgChiTietTcKhac.ReadOnly = True
        Me.dtgChiTietTcKhac.RowHeadersWidth = 24
        Me.dtgChiTietTcKhac.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTietTcKhac.Size = New System.Drawing.Size(736, 565)
        Me.dtgChiTietTcKhac.TabIndex = 20
        '
        'dtcNoiDungTcKhac
        '
        Me.dtcNoiDungTcKhac.AutoFitDropDownWidth = False
        Me.dtcNoiDungTcKhac.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcNoiDungTcKhac.CodeMember = "manoidungtc"
        Me.dtcNoiDungTcKhac.DataPropertyName = "noidungtc"
        Me.dtcNoiDungTcKhac.DescriptionColumnWidth = 75
        Me.dtcNoiDungTcKhac.DescriptionMember = "dongia"
        Me.dtcNoiDungTcKhac.DisplayMember = "noidungtc"
        Me.dtcNoiDungTcKhac.DisplayStyle = LrSystemCore.DataGridViewExTextComboBoxColumn.DisplayStyles.Code
        Me.dtcNoiDungTcKhac.DropDownWidth = 450
        Me.dtcNoiDungTcKhac.ExGridEatKeyOnSelectValue = False
        Me.dtcNoiDungTcKhac.FillWeight = 200.0!
        Me.dtcNoiDungTcKhac.HeaderText = "Nội dung"
        Me.dtcNoiDungTcKhac.MinimumWidth = 200
        Me.dtcNoiDungTcKhac.Name = "dtcNoiDungTcKhac"
        Me.dtcNoiDungTcKhac.ReadOnly = True
        Me.dtcNoiDungTcKhac.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcNoiDungTcKhac.SplitWordSearchEnabled = False
        Me.dtcNoiDungTcKhac.ToolTipText = "Nội dung"
        Me.dtcNoiDungTcKhac.ValueMember = "noidungtc"
        '
        'dtcDonViTinhTcKhac
        '
        Me.dtcDonViTinhTcKhac.AutoFitDropDownWidth = False
        Me.dtcDonViTinhTcKhac.CodeMember = "madonvitinh"
        Me.dtcDonViTinhTcKhac.DataPropertyName = "madonvitinh"
        Me.dtcDonViTinhTcKhac.DisplayMember = "tendonvitinh"
        Me.dtcDonViTinhTcKhac.DisplayStyle = LrSystemCore.DataGridViewExTextComboBoxColumn.DisplayStyles.Text
        Me.dtcDonViTinhTcKhac.DropDownWidth = 200
        Me.dtcDonViTinhTcKhac.ExGridEatKeyOnSelectValue = False
        Me.dtcDonViTinhTcKhac.FillWeight = 85.0!
        Me.dtcDonViTinhTcKhac.HeaderText = "Đơn vị tính"
        Me.dtcDonViTinhTcKhac.Name = "dtcDonViTinhTcKhac"
        Me.dtcDonViTinhTcKhac.ReadOnly = True
        Me.dtcDonViTinhTcKhac.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcDonViTinhTcKhac.ToolTipText = "Đơn vị tính"
        Me.dtcDonViTinhTcKhac.ValueMember = "madonvitinh"
        Me.dtcDonViTinhTcKhac.Width = 85
        '
        'dtcSoLuongTcKhac
        '
        Me.dtcSoLuongTcKhac.DataPropertyName = "soluong"
        dtcSoLuongTcKhacCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcSoLuongTcKhac.DefaultCellStyle = dtcSoLuongTcKhacCellStyle
        Me.dtcSoLuongTcKhac.FillWeight = 75.0!
        Me.dtcSoLuongTcKhac.HeaderText = "Số lượng"
        Me.dtcSoLuongTcKhac.Name = "dtcSoLuongTcKhac"
        Me.dtcSoLuongTcKhac.ReadOnly = True
        Me.dtcSoLuongTcKhac.ToolTipText = "Số lượng"
        Me.dtcSoLuongTcKhac.Width = 75
        '
        'dtcDonGiaTcKhac
        '
        Me.dtcDonGiaTcKhac.DataPropertyName = "dongia"
        dtcDonGiaTcKhacCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcDonGiaTcKhac.DefaultCellStyle = dtcDonGiaTcKhacCellStyle
        Me.dtcDonGiaTcKhac.FillWeight = 85.0!
        Me.dtcDonGiaTcKhac.HeaderText = "Đơn giá"
        Me.dtcDonGiaTcKhac.Name = "dtcDonGiaTcKhac"
        Me.dtcDonGiaTcKhac.ReadOnly = True
        Me.dtcDonGiaTcKhac.ToolTipText = "Đơn giá"
        Me.dtcDonGiaTcKhac.Width = 85
        '
        'dtcThanhTienTcKhac
        '
        Me.dtcThanhTienTcKhac.DataPropertyName = "thanhtien"
        dtcThanhTienTcKhacCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcThanhTienTcKhac.DefaultCellStyle = dtcThanhTienTcKhacCellStyle
        Me.dtcThanhTienTcKhac.FillWeight = 115.0!
        Me.dtcThanhTienTcKhac.HeaderText = "Thành tiền"
        Me.dtcThanhTienTcKhac.Name = "dtcThanhTienTcKhac"
        Me.dtcThanhTienTcKhac.ReadOnly = True
        Me.dtcThanhTienTcKhac.ToolTipText = "Thành tiền"
        Me.dtcThanhTienTcKhac.Width = 115
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.fpnPickup)
        Me.Panel1.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(736, 30)
        Me.Panel1.TabIndex = 19
        '
        'fpnPickup
        '
        Me.fpnPickup.AutoSize = True
        Me.fpnPickup.Controls.Add(Me.Label15)
        Me.fpnPickup.Controls.Add(Me.btnChonPhieuBH)
        Me.fpnPickup.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnPickup.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnPickup.Location = New System.Drawing.Point(549, 0)
        Me.fpnPickup.Name = "fpnPickup"
        Me.fpnPickup.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.fpnPickup.Size = New System.Drawing.Size(35, 30)
        Me.fpnPickup.TabIndex = 502
        Me.fpnPickup.Visible = False
        Me.fpnPickup.WrapContents = False
        '
        'Label15
        '
        Me.Label15.BackColor = System.Drawing.Color.Silver
        Me.Label15.Location = New System.Drawing.Point(31, 7)
        Me.Label15.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(1, 16)
        Me.Label15.TabIndex = 31
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.grsTimTcKhac)
        Me.FlowLayoutPanel1.Controls.Add(Me.Label8)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(584, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(152, 30)
        Me.FlowLayoutPanel1.TabIndex = 501
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'grsTimTcKhac
        '
        Me.grsTimTcKhac.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimTcKhac.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimTcKhac.DataGridView = Me.dtgChiTietTcKhac
        Me.grsTimTcKhac.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimTcKhac.Location = New System.Drawing.Point(40, 4)
        Me.grsTimTcKhac.Name = "grsTimTcKhac"
        Me.grsTimTcKhac.SetGridCurrentCell = False
        Me.grsTimTcKhac.Size = New System.Drawing.Size(109, 22)
        Me.grsTimTcKhac.TabIndex = 4
        Me.grsTimTcKhac.WatermarkText = "Tìm phiếu..."
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(3, 7)
        Me.Label8.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 16)
        Me.Label8.TabIndex = 3
        Me.Label8.Text = "Tì&m"
        '
        'mtpGoiThaiSan
        '
        Me.mtpGoiThaiSan.Controls.Add(Me.dtgChiTietGoi)
        Me.mtpGoiThaiSan.Controls.Add(Me.Panel2)
        Me.mtpGoiThaiSan.Name = "mtpGoiThaiSan"
        Me.mtpGoiThaiSan.Size = New System.Drawing.Size(736, 595)
        Me.mtpGoiThaiSan.TabIndex = 2
        '
        'dtgChiTietGoi
        '
        Me.dtgChiTietGoi.AllowUserToAddRows = False
        Me.dtgChiTietGoi.AllowUserToOrderColumns = True
        Me.dtgChiTietGoi.AllowUserToResizeRows = False
        Me.dtgChiTietGoi.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dtgChiTietGoi.BorderStyle = System.Windows.Forms.BorderStyle.None
        dtgChiTietGoiCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        dtgChiTietGoiCellStyle1.BackColor = System.Drawing.SystemColors.Control
        dtgChiTietGoiCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        dtgChiTietGoiCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        dtgChiTietGoiCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        dtgChiTietGoiCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        dtgChiTietGoiCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiTietGoi.ColumnHeadersDefaultCellStyle = dtgChiTietGoiCellStyle1
        Me.dtgChiTietGoi.ColumnHeadersHeight = 28
        Me.dtgChiTietGoi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiTietGoi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChonGoi, Me.dtcSoTienGoi, Me.dtcHoTenGoi, Me.dtcNgaySinh, Me.dtcTenGoi, Me.dtcTienGoi, Me.dtcTienConLai, Me.dtcNgayTao, Me.dtcNguoiTao})
        Me.dtgChiTietGoi.ContextMenuStrip = Me.cmsActionsCtGoi
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiTietGoi.DefaultCellStyle = DataGridViewCellStyle1
        Me.dtgChiTietGoi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietGoi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTietGoi.EnableHeadersVisualStyles = False
        Me.dtgChiTietGoi.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiTietGoi.Location = New System.Drawing.Point(0, 30)
        Me.dtgChiTietGoi.MultiSelect = False
        Me.dtgChiTietGoi.Name = "dtgChiTietGoi"
        Me.dtgChiTietGoi.ReadOnly = True
        Me.dtgChiTietGoi.RowHeadersVisible = False
        Me.dtgChiTietGoi.RowHeadersWidth = 24
        Me.dtgChiTietGoi.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTietGoi.Size = New System.Drawing.Size(736, 565)
        Me.dtgChiTietGoi.TabIndex = 21
        '
        'dtcChonGoi
        '
        Me.dtcChonGoi.DataPropertyName = "chon"
        Me.dtcChonGoi.FillWeight = 41.0!
        Me.dtcChonGoi.HeaderText = ""
        Me.dtcChonGoi.Name = "dtcChonGoi"
        Me.dtcChonGoi.ReadOnly = True
        Me.dtcChonGoi.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcChonGoi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcChonGoi.ToolTipText = "Chọn gói để thu tiền"
        Me.dtcChonGoi.Width = 41
        '
        'dtcSoTienGoi
        '
        Me.dtcSoTienGoi.DataPropertyName = "sotien"
        dtcSoTienGoiCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dtcSoTienGoiCellStyle.Format = "N2"
        Me.dtcSoTienGoi.DefaultCellStyle = dtcSoTienGoiCellStyle
        Me.dtcSoTienGoi.HeaderText = "Số tiền"
        Me.dtcSoTienGoi.Name = "dtcSoTienGoi"
        Me.dtcSoTienGoi.ReadOnly = True
        Me.dtcSoTienGoi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoTienGoi.ToolTipText = "Số tiền"
        '
        'dtcHoTenGoi
        '
        Me.dtcHoTenGoi.DataPropertyName = "hoten"
        Me.dtcHoTenGoi.FillWeight = 150.0!
        Me.dtcHoTenGoi.HeaderText = "Họ tên"
        Me.dtcHoTenGoi.Name = "dtcHoTenGoi"
        Me.dtcHoTenGoi.ReadOnly = True
        Me.dtcHoTenGoi.ToolTipText = "Họ và tên của bệnh nhân"
        Me.dtcHoTenGoi.Width = 150
        '
        'dtcNgaySinh
        '
        Me.dtcNgaySinh.DataPropertyName = "ngaysinh"
        dtcNgaySinhCellStyle.Format = "dd/MM/yyyy"
        Me.dtcNgaySinh.DefaultCellStyle = dtcNgaySinhCellStyle
        Me.dtcNgaySinh.FillWeight = 85.0!
        Me.dtcNgaySinh.HeaderText = "Ngày sinh"
        Me.dtcNgaySinh.Name = "dtcNgaySinh"
        Me.dtcNgaySinh.ReadOnly = True
        Me.dtcNgaySinh.ToolTipText = "Ngày sinh của bệnh nhân"
        Me.dtcNgaySinh.Width = 85
        '
        'dtcTenGoi
        '
        Me.dtcTenGoi.DataPropertyName = "tengoi"
        dtcTenGoiCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        Me.dtcTenGoi.DefaultCellStyle = dtcTenGoiCellStyle
        Me.dtcTenGoi.FillWeight = 200.0!
        Me.dtcTenGoi.HeaderText = "Tên gói"
        Me.dtcTenGoi.Name = "dtcTenGoi"
        Me.dtcTenGoi.ReadOnly = True
        Me.dtcTenGoi.ToolTipText = "Tên gói"
        Me.dtcTenGoi.Width = 200
        '
        'dtcTienGoi
        '
        Me.dtcTienGoi.DataPropertyName = "tiengoi"
        dtcTienGoiCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dtcTienGoiCellStyle.Format = "N2"
        Me.dtcTienGoi.DefaultCellStyle = dtcTienGoiCellStyle
        Me.dtcTienGoi.HeaderText = "Tiền gói"
        Me.dtcTienGoi.Name = "dtcTienGoi"
        Me.dtcTienGoi.ReadOnly = True
        '
        'dtcTienConLai
        '
        Me.dtcTienConLai.DataPropertyName = "conlai"
        dtcTienConLaiCellStyle.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        dtcTienConLaiCellStyle.Format = "N2"
        Me.dtcTienConLai.DefaultCellStyle = dtcTienConLaiCellStyle
        Me.dtcTienConLai.HeaderText = "Chưa thu"
        Me.dtcTienConLai.Name = "dtcTienConLai"
        Me.dtcTienConLai.ReadOnly = True
        Me.dtcTienConLai.ToolTipText = "Số tiền còn lại chưa thu trên gói"
        '
        'dtcNgayTao
        '
        Me.dtcNgayTao.DataPropertyName = "ngaytao"
        dtcNgayTaoCellStyle.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayTao.DefaultCellStyle = dtcNgayTaoCellStyle
        Me.dtcNgayTao.FillWeight = 110.0!
        Me.dtcNgayTao.HeaderText = "Ngày tạo"
        Me.dtcNgayTao.Name = "dtcNgayTao"
        Me.dtcNgayTao.ReadOnly = True
        Me.dtcNgayTao.Width = 110
        '
        'dtcNguoiTao
        '
        Me.dtcNguoiTao.DataPropertyName = "tennvtao"
        Me.dtcNguoiTao.HeaderText = "Người tạo"
        Me.dtcNguoiTao.Name = "dtcNguoiTao"
        Me.dtcNguoiTao.ReadOnly = True
        Me.dtcNguoiTao.ToolTipText = "Tên nhân viên tạo gói"
        '
        'cmsActionsCtGoi
        '
        Me.cmsActionsCtGoi.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTaiSaoChonGoi})
        Me.cmsActionsCtGoi.Name = "cmsActionsCtGoi"
        Me.cmsActionsCtGoi.Size = New System.Drawing.Size(262, 26)
        '
        'mnuTaiSaoChonGoi
        '
        Me.mnuTaiSaoChonGoi.Name = "mnuTaiSaoChonGoi"
        Me.mnuTaiSaoChonGoi.Size = New System.Drawing.Size(261, 22)
        Me.mnuTaiSaoChonGoi.Text = "Tại sao tôi không thể chọn gói này?"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.fpnTuNgayDenNgayTs)
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel4)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(736, 30)
        Me.Panel2.TabIndex = 22
        '
        'fpnTuNgayDenNgayTs
        '
        Me.fpnTuNgayDenNgayTs.AutoSize = True
        Me.fpnTuNgayDenNgayTs.Controls.Add(Me.Label23)
        Me.fpnTuNgayDenNgayTs.Controls.Add(Me.dtpTuNgayGoiTs)
        Me.fpnTuNgayDenNgayTs.Controls.Add(Me.Label26)
        Me.fpnTuNgayDenNgayTs.Controls.Add(Me.dtpDenNgayGoiTs)
        Me.fpnTuNgayDenNgayTs.Controls.Add(Me.Label13)
        Me.fpnTuNgayDenNgayTs.Controls.Add(Me.txtMaGoi)
        Me.fpnTuNgayDenNgayTs.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnTuNgayDenNgayTs.Location = New System.Drawing.Point(0, 0)
        Me.fpnTuNgayDenNgayTs.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.fpnTuNgayDenNgayTs.Name = "fpnTuNgayDenNgayTs"
        Me.fpnTuNgayDenNgayTs.Size = New System.Drawing.Size(524, 30)
        Me.fpnTuNgayDenNgayTs.TabIndex = 507
        Me.fpnTuNgayDenNgayTs.WrapContents = False
        '
        'dtpTuNgayGoiTs
        '
        Me.dtpTuNgayGoiTs.DateTimeMode = CommonComponents.DateTimePickerX.DateTimeModes.DateWithoutTime
        Me.dtpTuNgayGoiTs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpTuNgayGoiTs.Location = New System.Drawing.Point(70, 4)
        Me.dtpTuNgayGoiTs.Margin = New System.Windows.Forms.Padding(0, 4, 3, 4)
        Me.dtpTuNgayGoiTs.Name = "dtpTuNgayGoiTs"
        Me.dtpTuNgayGoiTs.Size = New System.Drawing.Size(97, 22)
        Me.dtpTuNgayGoiTs.TabIndex = 503
        '
        'dtpDenNgayGoiTs
        '
        Me.dtpDenNgayGoiTs.DateTimeMode = CommonComponents.DateTimePickerX.DateTimeModes.DateWithoutTime
        Me.dtpDenNgayGoiTs.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtpDenNgayGoiTs.Location = New System.Drawing.Point(237, 4)
        Me.dtpDenNgayGoiTs.Margin = New System.Windows.Forms.Padding(0, 4, 3, 4)
        Me.dtpDenNgayGoiTs.Name = "dtpDenNgayGoiTs"
        Me.dtpDenNgayGoiTs.Size = New System.Drawing.Size(97, 22)
        Me.dtpDenNgayGoiTs.TabIndex = 505
        '
        'txtMaGoi
        '
        Me.txtMaGoi.Location = New System.Drawing.Point(398, 3)
        Me.txtMaGoi.Name = "txtMaGoi"
        Me.txtMaGoi.Size = New System.Drawing.Size(123, 22)
        Me.txtMaGoi.TabIndex = 508
        '
        'FlowLayoutPanel4
        '
        Me.FlowLayoutPanel4.AutoSize = True
        Me.FlowLayoutPanel4.Controls.Add(Me.grsTimGoiThaiSan)
        Me.FlowLayoutPanel4.Controls.Add(Me.Label24)
        Me.FlowLayoutPanel4.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel4.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel4.Location = New System.Drawing.Point(584, 0)
        Me.FlowLayoutPanel4.Name = "FlowLayoutPanel4"
        Me.FlowLayoutPanel4.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.FlowLayoutPanel4.Size = New System.Drawing.Size(152, 30)
        Me.FlowLayoutPanel4.TabIndex = 501
        Me.FlowLayoutPanel4.WrapContents = False
        '
        'grsTimGoiThaiSan
        '
        Me.grsTimGoiThaiSan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimGoiThaiSan.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimGoiThaiSan.DataGridView = Me.dtgChiTietGoi
        Me.grsTimGoiThaiSan.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimGoiThaiSan.Location = New System.Drawing.Point(40, 4)
        Me.grsTimGoiThaiSan.Name = "grsTimGoiThaiSan"
        Me.grsTimGoiThaiSan.SetGridCurrentCell = False
        Me.grsTimGoiThaiSan.Size = New System.Drawing.Size(109, 22)
        Me.grsTimGoiThaiSan.TabIndex = 4
        Me.grsTimGoiThaiSan.WatermarkText = "Tìm nội dung..."
        '
        'Label24
        '
        Me.Label24.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(3, 7)
        Me.Label24.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(31, 16)
        Me.Label24.TabIndex = 3
        Me.Label24.Text = "Tì&m"
        '
        'pnlDortalorPhieu
        '
        Me.pnlDortalorPhieu.ContextMenuStrip = Me.cmsDortalorPhieu
        Me.pnlDortalorPhieu.Controls.Add(Me.pnlSubLine)
        Me.pnlDortalorPhieu.Controls.Add(Me.pnlTien)
        Me.pnlDortalorPhieu.Controls.Add(Me.fnlInfo)
        Me.pnlDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlDortalorPhieu.Name = "pnlDortalorPhieu"
        Me.pnlDortalorPhieu.Size = New System.Drawing.Size(528, 595)
        Me.pnlDortalorPhieu.TabIndex = 26
        '
        'cmsDortalorPhieu
        '
        Me.cmsDortalorPhieu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXemAiLam, Me.mnuXemLuuVet, Me.ToolStripSeparator1, Me.mnuXemLichSuInGiay})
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
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(274, 6)
        '
        'mnuXemLichSuInGiay
        '
        Me.mnuXemLichSuInGiay.Name = "mnuXemLichSuInGiay"
        Me.mnuXemLichSuInGiay.Size = New System.Drawing.Size(277, 22)
        Me.mnuXemLichSuInGiay.Text = "Xem lịch sử in phiếu ra giấy"
        '
        'pnlSubLine
        '
        Me.pnlSubLine.Controls.Add(Me.fpnExBtnCpLeft)
        Me.pnlSubLine.Controls.Add(Me.fpnBottom)
        Me.pnlSubLine.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlSubLine.Location = New System.Drawing.Point(0, 568)
        Me.pnlSubLine.Name = "pnlSubLine"
        Me.pnlSubLine.Size = New System.Drawing.Size(528, 27)
        Me.pnlSubLine.TabIndex = 518
        '
        'fpnExBtnCpLeft
        '
        Me.fpnExBtnCpLeft.AutoSize = True
        Me.fpnExBtnCpLeft.Controls.Add(Me.btnNguonTien)
        Me.fpnExBtnCpLeft.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnExBtnCpLeft.Location = New System.Drawing.Point(0, 0)
        Me.fpnExBtnCpLeft.Name = "fpnExBtnCpLeft"
        Me.fpnExBtnCpLeft.Size = New System.Drawing.Size(25, 27)
        Me.fpnExBtnCpLeft.TabIndex = 497
        Me.fpnExBtnCpLeft.WrapContents = False
        '
        'fpnBottom
        '
        Me.fpnBottom.AutoSize = True
        Me.fpnBottom.Controls.Add(Me.btnThayTheHD)
        Me.fpnBottom.Controls.Add(Me.btnDieuChinhHD)
        Me.fpnBottom.Controls.Add(Me.btnHoaDonDT)
        Me.fpnBottom.Controls.Add(Me.btnTtKhongTMat)
        Me.fpnBottom.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnBottom.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnBottom.Location = New System.Drawing.Point(428, 0)
        Me.fpnBottom.Name = "fpnBottom"
        Me.fpnBottom.Size = New System.Drawing.Size(100, 27)
        Me.fpnBottom.TabIndex = 496
        Me.fpnBottom.WrapContents = False
        '
        'pnlTien
        '
        Me.pnlTien.Controls.Add(Me.lblTamThuTruoc)
        Me.pnlTien.Controls.Add(Me.txtTienBangSo)
        Me.pnlTien.Controls.Add(Me.txtTamThuTruoc)
        Me.pnlTien.Controls.Add(Me.lblTienBangChu)
        Me.pnlTien.Controls.Add(Me.txtTienTraLai)
        Me.pnlTien.Controls.Add(Me.Label22)
        Me.pnlTien.Controls.Add(Me.txtTienBnDua)
        Me.pnlTien.Controls.Add(Me.lblTienBnDua)
        Me.pnlTien.Controls.Add(Me.lblTienTraLai)
        Me.pnlTien.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTien.Location = New System.Drawing.Point(0, 322)
        Me.pnlTien.Name = "pnlTien"
        Me.pnlTien.Size = New System.Drawing.Size(528, 121)
        Me.pnlTien.TabIndex = 8
        '
        'lblTamThuTruoc
        '
        Me.lblTamThuTruoc.Location = New System.Drawing.Point(10, 7)
        Me.lblTamThuTruoc.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTamThuTruoc.Name = "lblTamThuTruoc"
        Me.lblTamThuTruoc.Size = New System.Drawing.Size(192, 16)
        Me.lblTamThuTruoc.TabIndex = 2
        Me.lblTamThuTruoc.Text = "Đã tạm thu trước"
        Me.lblTamThuTruoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTienBangSo
        '
        Me.txtTienBangSo.AccessibleName = ""
        Me.txtTienBangSo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienBangSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienBangSo.ForeColor = System.Drawing.Color.Red
        Me.txtTienBangSo.Location = New System.Drawing.Point(378, 2)
        Me.txtTienBangSo.Name = "txtTienBangSo"
        Me.txtTienBangSo.Size = New System.Drawing.Size(139, 26)
        Me.txtTienBangSo.TabIndex = 1
        Me.txtTienBangSo.Text = "10.000.000,00"
        Me.txtTienBangSo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTamThuTruoc
        '
        Me.txtTamThuTruoc.AccessibleName = ""
        Me.txtTamThuTruoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtTamThuTruoc.Image = My.Resources.Resources.PickUp
        Me.txtTamThuTruoc.Location = New System.Drawing.Point(204, 4)
        Me.txtTamThuTruoc.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtTamThuTruoc.Name = "txtTamThuTruoc"
        Me.txtTamThuTruoc.Size = New System.Drawing.Size(104, 22)
        Me.txtTamThuTruoc.TabIndex = 3
        Me.txtTamThuTruoc.Tag = resources.GetObject("txtTamThuTruoc.Tag")
        Me.txtTamThuTruoc.Text = "10.000.000,00"
        Me.txtTamThuTruoc.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTienBangChu
        '
        Me.lblTienBangChu.BackColor = System.Drawing.Color.PaleGoldenrod
        Me.lblTienBangChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienBangChu.ForeColor = System.Drawing.Color.Red
        Me.lblTienBangChu.Location = New System.Drawing.Point(3, 31)
        Me.lblTienBangChu.Name = "lblTienBangChu"
        Me.lblTienBangChu.Size = New System.Drawing.Size(521, 27)
        Me.lblTienBangChu.TabIndex = 4
        Me.lblTienBangChu.Text = "MƯỜI TRIỆU ĐỒNG"
        Me.lblTienBangChu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtTienTraLai
        '
        Me.txtTienTraLai.AccessibleName = ""
        Me.txtTienTraLai.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienTraLai.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienTraLai.ForeColor = System.Drawing.Color.Blue
        Me.txtTienTraLai.Location = New System.Drawing.Point(378, 93)
        Me.txtTienTraLai.Name = "txtTienTraLai"
        Me.txtTienTraLai.Size = New System.Drawing.Size(139, 26)
        Me.txtTienTraLai.TabIndex = 8
        Me.txtTienTraLai.Tag = resources.GetObject("txtTienTraLai.Tag")
        Me.txtTienTraLai.Text = "10.000.000,00"
        Me.txtTienTraLai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label22.Location = New System.Drawing.Point(315, 8)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(56, 16)
        Me.Label22.TabIndex = 0
        Me.Label22.Text = "Số tiền"
        '
        'txtTienBnDua
        '
        Me.txtTienBnDua.AccessibleName = ""
        Me.txtTienBnDua.BackColor = System.Drawing.Color.White
        Me.txtTienBnDua.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienBnDua.Location = New System.Drawing.Point(378, 62)
        Me.txtTienBnDua.Name = "txtTienBnDua"
        Me.txtTienBnDua.ReadOnly = True
        Me.txtTienBnDua.Size = New System.Drawing.Size(139, 26)
        Me.txtTienBnDua.TabIndex = 6
        Me.txtTienBnDua.Tag = resources.GetObject("txtTienBnDua.Tag")
        Me.txtTienBnDua.Text = "10.000.000,00"
        Me.txtTienBnDua.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTienBnDua
        '
        Me.lblTienBnDua.AutoSize = True
        Me.lblTienBnDua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienBnDua.Location = New System.Drawing.Point(274, 68)
        Me.lblTienBnDua.Name = "lblTienBnDua"
        Me.lblTienBnDua.Size = New System.Drawing.Size(97, 16)
        Me.lblTienBnDua.TabIndex = 5
        Me.lblTienBnDua.Text = "Bệnh nhân đư&a"
        '
        'lblTienTraLai
        '
        Me.lblTienTraLai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienTraLai.Location = New System.Drawing.Point(277, 99)
        Me.lblTienTraLai.Name = "lblTienTraLai"
        Me.lblTienTraLai.Size = New System.Drawing.Size(94, 16)
        Me.lblTienTraLai.TabIndex = 7
        Me.lblTienTraLai.Text = "Trả lại"
        Me.lblTienTraLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fnlInfo
        '
        Me.fnlInfo.AutoSize = True
        Me.fnlInfo.Controls.Add(Me.fpnLineSoPhieu)
        Me.fnlInfo.Controls.Add(Me.fpnLineNgayLap)
        Me.fnlInfo.Controls.Add(Me.fpnLineKhacHang)
        Me.fnlInfo.Controls.Add(Me.fpnLineNgaySinh)
        Me.fnlInfo.Controls.Add(Me.fpnLineTenDV)
        Me.fnlInfo.Controls.Add(Me.fpnLineMsThue)
        Me.fnlInfo.Controls.Add(Me.fpnLineDiaChiDV)
        Me.fnlInfo.Controls.Add(Me.fpnLineTkNo)
        Me.fnlInfo.Controls.Add(Me.fpnLineLyDoTK)
        Me.fnlInfo.Controls.Add(Me.fpnLineGhiChu)
        Me.fnlInfo.Controls.Add(Me.fpnPhieuThu)
        Me.fnlInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.fnlInfo.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fnlInfo.Location = New System.Drawing.Point(0, 0)
        Me.fnlInfo.Name = "fnlInfo"
        Me.fnlInfo.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.fnlInfo.Size = New System.Drawing.Size(528, 322)
        Me.fnlInfo.TabIndex = 1
        Me.fnlInfo.WrapContents = False
        '
        'fpnLineSoPhieu
        '
        Me.fpnLineSoPhieu.Controls.Add(Me.lblSoPhieu)
        Me.fpnLineSoPhieu.Controls.Add(Me.txtSoPhieu)
        Me.fpnLineSoPhieu.Controls.Add(Me.lblQuyen)
        Me.fpnLineSoPhieu.Controls.Add(Me.txtQuyen)
        Me.fpnLineSoPhieu.Controls.Add(Me.lblSoHoaDon)
        Me.fpnLineSoPhieu.Controls.Add(Me.txtSoHoaDon)
        Me.fpnLineSoPhieu.Location = New System.Drawing.Point(3, 3)
        Me.fpnLineSoPhieu.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineSoPhieu.Name = "fpnLineSoPhieu"
        Me.fpnLineSoPhieu.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineSoPhieu.Size = New System.Drawing.Size(521, 26)
        Me.fpnLineSoPhieu.TabIndex = 0
        Me.fpnLineSoPhieu.WrapContents = False
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.AccessibleName = "sophieu"
        Me.txtSoPhieu.ForeColor = System.Drawing.Color.Red
        Me.txtSoPhieu.Location = New System.Drawing.Point(75, 2)
        Me.txtSoPhieu.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(108, 22)
        Me.txtSoPhieu.TabIndex = 1
        Me.txtSoPhieu.Text = "T180000123"
        '
        'txtQuyen
        '
        Me.txtQuyen.AccessibleName = "tenquyen"
        Me.txtQuyen.AutoFitDropDownWidth = False
        Me.txtQuyen.BackColor = System.Drawing.SystemColors.Window
        Me.txtQuyen.CodeColumnWidth = 30
        Me.txtQuyen.CodeMember = "maquyentc"
        Me.txtQuyen.DisplayMember = "tenquyen"
        Me.txtQuyen.DropDownWidth = 180
        Me.txtQuyen.ExCodeColumnWidth = 30
        Me.txtQuyen.Image = CType(resources.GetObject("txtQuyen.Image"), System.Drawing.Image)
        Me.txtQuyen.Location = New System.Drawing.Point(261, 2)
        Me.txtQuyen.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtQuyen.Name = "txtQuyen"
        Me.txtQuyen.ShowDropDownButtonVisible = False
        Me.txtQuyen.Size = New System.Drawing.Size(92, 22)
        Me.txtQuyen.TabIndex = 3
        Me.txtQuyen.Text = "12345"
        Me.txtQuyen.ValueMember = "maquyentc"
        '
        'txtSoHoaDon
        '
        Me.txtSoHoaDon.AccessibleName = "txtsohoadon"
        Me.txtSoHoaDon.ForeColor = System.Drawing.Color.Red
        Me.txtSoHoaDon.Location = New System.Drawing.Point(430, 2)
        Me.txtSoHoaDon.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtSoHoaDon.Name = "txtSoHoaDon"
        Me.txtSoHoaDon.Size = New System.Drawing.Size(86, 22)
        Me.txtSoHoaDon.TabIndex = 5
        Me.txtSoHoaDon.Text = "12345"
        '
        'fpnLineNgayLap
        '
        Me.fpnLineNgayLap.Controls.Add(Me.Label12)
        Me.fpnLineNgayLap.Controls.Add(Me.uctNgayLap)
        Me.fpnLineNgayLap.Controls.Add(Me.chkNgoaiGio)
        Me.fpnLineNgayLap.Controls.Add(Me.fpnSTT)
        Me.fpnLineNgayLap.Location = New System.Drawing.Point(3, 32)
        Me.fpnLineNgayLap.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineNgayLap.Name = "fpnLineNgayLap"
        Me.fpnLineNgayLap.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineNgayLap.Size = New System.Drawing.Size(521, 26)
        Me.fpnLineNgayLap.TabIndex = 1
        Me.fpnLineNgayLap.WrapContents = False
        '
        'uctNgayLap
        '
        Me.uctNgayLap.AccessibleName = ""
        Me.uctNgayLap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctNgayLap.Location = New System.Drawing.Point(74, 2)
        Me.uctNgayLap.Margin = New System.Windows.Forms.Padding(3, 2, 3, 4)
        Me.uctNgayLap.Name = "uctNgayLap"
        Me.uctNgayLap.ShowPopupButtonVisible = False
        Me.uctNgayLap.Size = New System.Drawing.Size(110, 22)
        Me.uctNgayLap.TabIndex = 1
        '
        'chkNgoaiGio
        '
        Me.chkNgoaiGio.AccessibleName = "ngoaigio"
        Me.chkNgoaiGio.AutoSize = True
        Me.chkNgoaiGio.CheckedNumber = 0
        Me.chkNgoaiGio.Location = New System.Drawing.Point(193, 4)
        Me.chkNgoaiGio.Margin = New System.Windows.Forms.Padding(6, 4, 3, 3)
        Me.chkNgoaiGio.Name = "chkNgoaiGio"
        Me.chkNgoaiGio.ReadOnly = True
        Me.chkNgoaiGio.Size = New System.Drawing.Size(86, 20)
        Me.chkNgoaiGio.TabIndex = 2
        Me.chkNgoaiGio.Text = "N&goài giờ"
        Me.chkNgoaiGio.UseVisualStyleBackColor = True
        '
        'fpnSTT
        '
        Me.fpnSTT.AutoSize = True
        Me.fpnSTT.Controls.Add(Me.Label5)
        Me.fpnSTT.Controls.Add(Me.lblSTT)
        Me.fpnSTT.Controls.Add(Me.txtSTT)
        Me.fpnSTT.Location = New System.Drawing.Point(282, 0)
        Me.fpnSTT.Margin = New System.Windows.Forms.Padding(0)
        Me.fpnSTT.Name = "fpnSTT"
        Me.fpnSTT.Size = New System.Drawing.Size(91, 26)
        Me.fpnSTT.TabIndex = 34
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.Silver
        Me.Label5.Location = New System.Drawing.Point(3, 6)
        Me.Label5.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(1, 16)
        Me.Label5.TabIndex = 1
        '
        'lblSTT
        '
        Me.lblSTT.AutoSize = True
        Me.lblSTT.Location = New System.Drawing.Point(7, 5)
        Me.lblSTT.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblSTT.Name = "lblSTT"
        Me.lblSTT.Size = New System.Drawing.Size(35, 16)
        Me.lblSTT.TabIndex = 0
        Me.lblSTT.Text = "STT"
        '
        'txtSTT
        '
        Me.txtSTT.AccessibleName = "stt"
        Me.txtSTT.Location = New System.Drawing.Point(42, 2)
        Me.txtSTT.Margin = New System.Windows.Forms.Padding(0, 2, 3, 2)
        Me.txtSTT.Name = "txtSTT"
        Me.txtSTT.ReadOnly = True
        Me.txtSTT.Size = New System.Drawing.Size(46, 22)
        Me.txtSTT.TabIndex = 0
        Me.txtSTT.Text = "100"
        Me.txtSTT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'fpnLineKhacHang
        '
        Me.fpnLineKhacHang.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLineKhacHang.Controls.Add(Me.Label16)
        Me.fpnLineKhacHang.Controls.Add(Me.txtKhachHang)
        Me.fpnLineKhacHang.Controls.Add(Me.Label17)
        Me.fpnLineKhacHang.Controls.Add(Me.txtHtThToan)
        Me.fpnLineKhacHang.Location = New System.Drawing.Point(3, 61)
        Me.fpnLineKhacHang.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineKhacHang.Name = "fpnLineKhacHang"
        Me.fpnLineKhacHang.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineKhacHang.Size = New System.Drawing.Size(522, 26)
        Me.fpnLineKhacHang.TabIndex = 2
        Me.fpnLineKhacHang.WrapContents = False
        '
        'txtKhachHang
        '
        Me.txtKhachHang.AccessibleName = "khachhang"
        Me.txtKhachHang.BackColor = System.Drawing.SystemColors.Window
        Me.txtKhachHang.Image = My.Resources.Resources.PickUp
        Me.txtKhachHang.Location = New System.Drawing.Point(74, 2)
        Me.txtKhachHang.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtKhachHang.Name = "txtKhachHang"
        Me.txtKhachHang.Size = New System.Drawing.Size(181, 22)
        Me.txtKhachHang.TabIndex = 14
        Me.txtKhachHang.Tag = resources.GetObject("txtKhachHang.Tag")
        '
        'txtHtThToan
        '
        Me.txtHtThToan.AccessibleName = "tenhinhthuctt"
        Me.txtHtThToan.AutoFitDropDownWidth = False
        Me.txtHtThToan.BackColor = System.Drawing.SystemColors.Window
        Me.txtHtThToan.CodeColumnWidth = 30
        Me.txtHtThToan.CodeMember = "mahinhthuctt"
        Me.txtHtThToan.DisplayMember = "tenhinhthuctt"
        Me.txtHtThToan.DropDownWidth = 180
        Me.txtHtThToan.ExCodeColumnWidth = 30
        Me.txtHtThToan.Image = CType(resources.GetObject("txtHtThToan.Image"), System.Drawing.Image)
        Me.txtHtThToan.Location = New System.Drawing.Point(343, 2)
        Me.txtHtThToan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtHtThToan.Name = "txtHtThToan"
        Me.txtHtThToan.ShowDropDownButtonVisible = False
        Me.txtHtThToan.Size = New System.Drawing.Size(173, 22)
        Me.txtHtThToan.TabIndex = 16
        Me.txtHtThToan.ValueMember = "mahinhthuctt"
        '
        'fpnLineNgaySinh
        '
        Me.fpnLineNgaySinh.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLineNgaySinh.Controls.Add(Me.Label4)
        Me.fpnLineNgaySinh.Controls.Add(Me.dtpNgaySinh)
        Me.fpnLineNgaySinh.Controls.Add(Me.lblDiaChi)
        Me.fpnLineNgaySinh.Controls.Add(Me.txtDiaChi)
        Me.fpnLineNgaySinh.Location = New System.Drawing.Point(3, 90)
        Me.fpnLineNgaySinh.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLineNgaySinh.Name = "fpnLineNgaySinh"
        Me.fpnLineNgaySinh.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLineNgaySinh.Size = New System.Drawing.Size(522, 26)
        Me.fpnLineNgaySinh.TabIndex = 3
        Me.fpnLineNgaySinh.Visible = False

    End Sub

End Class
