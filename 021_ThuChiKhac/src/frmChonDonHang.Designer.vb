<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChonDonHang
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChonDonHang))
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
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnThoat = New LrSystemCore.SplitButton()
        Me.btnThem = New LrSystemCore.SplitButton()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.spcContainer = New System.Windows.Forms.SplitContainer()
        Me.dtgDsPhieu = New System.Windows.Forms.DataGridView()
        Me.fpnDieuKien = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnLine1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.dtgChiTiet = New System.Windows.Forms.DataGridView()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtpTuNgay = New CommonComponents.DateTimePickerX(Me.components)
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.dtpDenNgay = New CommonComponents.DateTimePickerX(Me.components)
        Me.pnlTimPhieu = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTimPhieu = New System.Windows.Forms.Label()
        Me.grsTimPhieu = New LrSystemCore.GridSearch()
        Me.expCheck = New CommonComponents.GridMultiCheckProvider()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNguoiLap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grgDsPhieu = New CommonComponents.GridGrouper(Me.components)
        Me.dtcSoPhieuCt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcTenHangHoa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonViTinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoLuongTcKhac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDonGiaTcKhac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcThanhTienTcKhac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        CType(Me.spcContainer, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.spcContainer.Panel1.SuspendLayout()
        Me.spcContainer.Panel2.SuspendLayout()
        Me.spcContainer.SuspendLayout()
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fpnDieuKien.SuspendLayout()
        Me.fpnLine1.SuspendLayout()
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.pnlTimPhieu.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(111, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.Text = "Hủy (&Esc)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThoat, "Hủy (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnThem
        '
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.Image = My.Resources.Resources.Done
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(3, 3)
        Me.btnThem.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnThem.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(105, 30)
        Me.btnThem.SplitButtonVisible = False
        Me.btnThem.SplitImage = CType(resources.GetObject("btnThem.SplitImage"), System.Drawing.Image)
        Me.btnThem.TabIndex = 0
        Me.btnThem.Text = "&OK (F2)"
        Me.btnThem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThem, "OK (F2 hoặc Control + S)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Xác nhận chọn phiếu bán hàng.")
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pnlTimPhieu)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 575)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(1064, 36)
        Me.pnlFooter.TabIndex = 3
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnThem)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(845, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(219, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'spcContainer
        '
        Me.spcContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcContainer.Location = New System.Drawing.Point(0, 0)
        Me.spcContainer.Name = "spcContainer"
        '
        'spcContainer.Panel1
        '
        Me.spcContainer.Panel1.Controls.Add(Me.dtgDsPhieu)
        Me.spcContainer.Panel1.Controls.Add(Me.fpnDieuKien)
        '
        'spcContainer.Panel2
        '
        Me.spcContainer.Panel2.Controls.Add(Me.dtgChiTiet)
        Me.spcContainer.Size = New System.Drawing.Size(1064, 575)
        Me.spcContainer.SplitterDistance = 388
        Me.spcContainer.TabIndex = 4
        '
        'dtgDsPhieu
        '
        Me.dtgDsPhieu.AllowUserToAddRows = False
        Me.dtgDsPhieu.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dtgDsPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDsPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgDsPhieu.ColumnHeadersHeight = 28
        Me.dtgDsPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDsPhieu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcSoPhieu, Me.dtcNgayLap, Me.dtcNguoiLap})
        Me.dtgDsPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDsPhieu.EnableHeadersVisualStyles = False
        Me.dtgDsPhieu.Location = New System.Drawing.Point(0, 0)
        Me.dtgDsPhieu.Name = "dtgDsPhieu"
        Me.dtgDsPhieu.ReadOnly = True
        Me.dtgDsPhieu.RowHeadersVisible = False
        Me.dtgDsPhieu.RowHeadersWidth = 24
        Me.dtgDsPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDsPhieu.Size = New System.Drawing.Size(388, 512)
        Me.dtgDsPhieu.TabIndex = 15
        '
        'fpnDieuKien
        '
        Me.fpnDieuKien.AutoSize = True
        Me.fpnDieuKien.Controls.Add(Me.fpnLine1)
        Me.fpnDieuKien.Controls.Add(Me.FlowLayoutPanel1)
        Me.fpnDieuKien.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.fpnDieuKien.Location = New System.Drawing.Point(0, 512)
        Me.fpnDieuKien.Name = "fpnDieuKien"
        Me.fpnDieuKien.Size = New System.Drawing.Size(388, 63)
        Me.fpnDieuKien.TabIndex = 16
        '
        'fpnLine1
        '
        Me.fpnLine1.Controls.Add(Me.lblTuNgay)
        Me.fpnLine1.Controls.Add(Me.dtpTuNgay)
        Me.fpnLine1.Location = New System.Drawing.Point(3, 3)
        Me.fpnLine1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLine1.Name = "fpnLine1"
        Me.fpnLine1.Size = New System.Drawing.Size(353, 27)
        Me.fpnLine1.TabIndex = 0
        '
        'dtgChiTiet
        '
        Me.dtgChiTiet.AllowUserToAddRows = False
        Me.dtgChiTiet.AllowUserToResizeRows = False
        Me.dtgChiTiet.BackgroundColor = System.Drawing.SystemColors.Control
        Me.dtgChiTiet.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiTiet.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dtgChiTiet.ColumnHeadersHeight = 28
        Me.dtgChiTiet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiTiet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcSoPhieuCt, Me.dtcTenHangHoa, Me.dtcDonViTinh, Me.dtcSoLuongTcKhac, Me.dtcDonGiaTcKhac, Me.dtcThanhTienTcKhac})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiTiet.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtgChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTiet.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTiet.EnableHeadersVisualStyles = False
        Me.dtgChiTiet.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiTiet.Location = New System.Drawing.Point(0, 0)
        Me.dtgChiTiet.MultiSelect = False
        Me.dtgChiTiet.Name = "dtgChiTiet"
        Me.dtgChiTiet.ReadOnly = True
        Me.dtgChiTiet.RowHeadersVisible = False
        Me.dtgChiTiet.RowHeadersWidth = 24
        Me.dtgChiTiet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTiet.Size = New System.Drawing.Size(672, 575)
        Me.dtgChiTiet.TabIndex = 21
        '
        'lblTuNgay
        '
        Me.lblTuNgay.Location = New System.Drawing.Point(3, 5)
        Me.lblTuNgay.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(80, 17)
        Me.lblTuNgay.TabIndex = 0
        Me.lblTuNgay.Text = "Từ ngày"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "khachhang"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Khách hàng"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngay"
        DataGridViewCellStyle4.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn3.FillWeight = 110.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày lập"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 110
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "sohoadon"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Số hóa đơn"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "makcb"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Mã KCB"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "soluong"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn6.FillWeight = 75.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Số lượng"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn6.Width = 75
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "dongia"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn7.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Đơn giá"
        Me.DataGridViewTextBoxColumn7.Width = 85
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "thanhtien"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn8.FillWeight = 115.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Thành tiền"
        Me.DataGridViewTextBoxColumn8.Width = 115
        '
        'dtpTuNgay
        '
        Me.dtpTuNgay.EmptyTextValidateAction = CommonComponents.DateTimePickerX.EmptyTextValidateActions.ReFormat
        Me.dtpTuNgay.Location = New System.Drawing.Point(89, 3)
        Me.dtpTuNgay.Name = "dtpTuNgay"
        Me.dtpTuNgay.Size = New System.Drawing.Size(131, 22)
        Me.dtpTuNgay.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.lblDenNgay)
        Me.FlowLayoutPanel1.Controls.Add(Me.dtpDenNgay)
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(3, 33)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(353, 27)
        Me.FlowLayoutPanel1.TabIndex = 1
        '
        'lblDenNgay
        '
        Me.lblDenNgay.Location = New System.Drawing.Point(3, 5)
        Me.lblDenNgay.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(80, 17)
        Me.lblDenNgay.TabIndex = 0
        Me.lblDenNgay.Text = "Đến ngày"
        '
        'dtpDenNgay
        '
        Me.dtpDenNgay.EmptyTextValidateAction = CommonComponents.DateTimePickerX.EmptyTextValidateActions.ReFormat
        Me.dtpDenNgay.Location = New System.Drawing.Point(89, 3)
        Me.dtpDenNgay.Name = "dtpDenNgay"
        Me.dtpDenNgay.Size = New System.Drawing.Size(131, 22)
        Me.dtpDenNgay.TabIndex = 1
        '
        'pnlTimPhieu
        '
        Me.pnlTimPhieu.AutoSize = True
        Me.pnlTimPhieu.Controls.Add(Me.lblTimPhieu)
        Me.pnlTimPhieu.Controls.Add(Me.grsTimPhieu)
        Me.pnlTimPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTimPhieu.Location = New System.Drawing.Point(0, 0)
        Me.pnlTimPhieu.Name = "pnlTimPhieu"
        Me.pnlTimPhieu.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.pnlTimPhieu.Size = New System.Drawing.Size(166, 36)
        Me.pnlTimPhieu.TabIndex = 499
        Me.pnlTimPhieu.WrapContents = False
        '
        'lblTimPhieu
        '
        Me.lblTimPhieu.AutoSize = True
        Me.lblTimPhieu.Location = New System.Drawing.Point(3, 9)
        Me.lblTimPhieu.Margin = New System.Windows.Forms.Padding(0, 9, 3, 0)
        Me.lblTimPhieu.Name = "lblTimPhieu"
        Me.lblTimPhieu.Size = New System.Drawing.Size(31, 16)
        Me.lblTimPhieu.TabIndex = 500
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
        Me.grsTimPhieu.Size = New System.Drawing.Size(120, 22)
        Me.grsTimPhieu.TabIndex = 1
        Me.grsTimPhieu.WatermarkText = "Tìm phiếu..."
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = False
        '
        'dtcChon
        '
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 41.0!
        Me.dtcChon.HeaderText = "Chọn"
        Me.dtcChon.Name = "dtcChon"
        Me.dtcChon.ReadOnly = True
        Me.dtcChon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcChon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcChon.Width = 41
        '
        'dtcSoPhieu
        '
        Me.dtcSoPhieu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.MinimumWidth = 85
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = True
        Me.dtcSoPhieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dtcNgayLap
        '
        Me.dtcNgayLap.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dtcNgayLap.DataPropertyName = "ngay"
        DataGridViewCellStyle8.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayLap.DefaultCellStyle = DataGridViewCellStyle8
        Me.dtcNgayLap.FillWeight = 110.0!
        Me.dtcNgayLap.HeaderText = "Ngày lập"
        Me.dtcNgayLap.Name = "dtcNgayLap"
        Me.dtcNgayLap.ReadOnly = True
        Me.dtcNgayLap.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayLap.Width = 110
        '
        'dtcNguoiLap
        '
        Me.dtcNguoiLap.DataPropertyName = "tennv"
        Me.dtcNguoiLap.FillWeight = 150.0!
        Me.dtcNguoiLap.HeaderText = "Người lập"
        Me.dtcNguoiLap.Name = "dtcNguoiLap"
        Me.dtcNguoiLap.ReadOnly = True
        Me.dtcNguoiLap.ToolTipText = "Người lập phiếu bán hàng"
        Me.dtcNguoiLap.Width = 150
        '
        'grgDsPhieu
        '
        Me.grgDsPhieu.DataGridView = Me.dtgDsPhieu
        Me.grgDsPhieu.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDsPhieu.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'dtcSoPhieuCt
        '
        Me.dtcSoPhieuCt.DataPropertyName = "sophieu"
        Me.dtcSoPhieuCt.HeaderText = "Số phiếu"
        Me.dtcSoPhieuCt.Name = "dtcSoPhieuCt"
        Me.dtcSoPhieuCt.ReadOnly = True
        Me.dtcSoPhieuCt.ToolTipText = "Số phiếu bán hàng"
        '
        'dtcTenHangHoa
        '
        Me.dtcTenHangHoa.DataPropertyName = "tenhanghoa"
        Me.dtcTenHangHoa.FillWeight = 210.0!
        Me.dtcTenHangHoa.HeaderText = "Tên hàng hóa"
        Me.dtcTenHangHoa.Name = "dtcTenHangHoa"
        Me.dtcTenHangHoa.ReadOnly = True
        Me.dtcTenHangHoa.Width = 210
        '
        'dtcDonViTinh
        '
        Me.dtcDonViTinh.DataPropertyName = "donvitinh"
        Me.dtcDonViTinh.FillWeight = 85.0!
        Me.dtcDonViTinh.HeaderText = "Đơn vị tính"
        Me.dtcDonViTinh.Name = "dtcDonViTinh"
        Me.dtcDonViTinh.ReadOnly = True
        Me.dtcDonViTinh.Width = 85
        '
        'dtcSoLuongTcKhac
        '
        Me.dtcSoLuongTcKhac.DataPropertyName = "soluong"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcSoLuongTcKhac.DefaultCellStyle = DataGridViewCellStyle9
        Me.dtcSoLuongTcKhac.FillWeight = 50.0!
        Me.dtcSoLuongTcKhac.HeaderText = "SL"
        Me.dtcSoLuongTcKhac.Name = "dtcSoLuongTcKhac"
        Me.dtcSoLuongTcKhac.ReadOnly = True
        Me.dtcSoLuongTcKhac.ToolTipText = "Số lượng"
        Me.dtcSoLuongTcKhac.Width = 50
        '
        'dtcDonGiaTcKhac
        '
        Me.dtcDonGiaTcKhac.DataPropertyName = "dongia"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcDonGiaTcKhac.DefaultCellStyle = DataGridViewCellStyle10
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
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcThanhTienTcKhac.DefaultCellStyle = DataGridViewCellStyle11
        Me.dtcThanhTienTcKhac.FillWeight = 115.0!
        Me.dtcThanhTienTcKhac.HeaderText = "Thành tiền"
        Me.dtcThanhTienTcKhac.Name = "dtcThanhTienTcKhac"
        Me.dtcThanhTienTcKhac.ReadOnly = True
        Me.dtcThanhTienTcKhac.ToolTipText = "Thành tiền"
        Me.dtcThanhTienTcKhac.Width = 115
        '
        'frmChonDonHang
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(1064, 611)
        Me.Controls.Add(Me.spcContainer)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "frmChonDonHang"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chọn đơn hàng"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        Me.spcContainer.Panel1.ResumeLayout(False)
        Me.spcContainer.Panel1.PerformLayout()
        Me.spcContainer.Panel2.ResumeLayout(False)
        CType(Me.spcContainer, System.ComponentModel.ISupportInitialize).EndInit()
        Me.spcContainer.ResumeLayout(False)
        CType(Me.dtgDsPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fpnDieuKien.ResumeLayout(False)
        Me.fpnLine1.ResumeLayout(False)
        CType(Me.dtgChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.pnlTimPhieu.ResumeLayout(False)
        Me.pnlTimPhieu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As LrSystemCore.SplitButton
    Friend WithEvents btnThem As LrSystemCore.SplitButton
    Friend WithEvents spcContainer As System.Windows.Forms.SplitContainer
    Friend WithEvents dtgChiTiet As System.Windows.Forms.DataGridView
    Friend WithEvents dtgDsPhieu As System.Windows.Forms.DataGridView
    Friend WithEvents fpnDieuKien As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnLine1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents dtpTuNgay As CommonComponents.DateTimePickerX
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents dtpDenNgay As CommonComponents.DateTimePickerX
    Friend WithEvents pnlTimPhieu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTimPhieu As System.Windows.Forms.Label
    Friend WithEvents grsTimPhieu As LrSystemCore.GridSearch
    Friend WithEvents expCheck As CommonComponents.GridMultiCheckProvider
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcSoPhieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayLap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNguoiLap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grgDsPhieu As CommonComponents.GridGrouper
    Friend WithEvents dtcSoPhieuCt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTenHangHoa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonViTinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoLuongTcKhac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonGiaTcKhac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThanhTienTcKhac As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
