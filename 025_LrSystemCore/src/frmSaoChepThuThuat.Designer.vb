<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSaoChepThuThuat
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.chkSaoChepAnhLuocDo = New LrSystemCore.LrCheckBox()
        Me.chkLayGioGoc = New LrSystemCore.LrCheckBox()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.lblKeNgang2 = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.chkSaoChepToTrinh = New LrSystemCore.LrCheckBox()
        Me.pnLoc = New System.Windows.Forms.Panel()
        Me.lblSCSoNgay = New System.Windows.Forms.Label()
        Me.txtSoNgay = New LrSystemCore.LrTextNumeric()
        Me.lblKeNgang1 = New System.Windows.Forms.Label()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.txtSoLan = New LrSystemCore.LrTextNumeric()
        Me.lblSoLan = New System.Windows.Forms.Label()
        Me.chkLocNgay = New LrSystemCore.LrCheckBox()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.cboLocNgay = New System.Windows.Forms.ComboBox()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.pnDS = New System.Windows.Forms.Panel()
        Me.dgvDS = New LrSystemCore.LrDataGridView()
        Me.dgvThietLap = New System.Windows.Forms.Panel()
        Me.dgvSCGio = New System.Windows.Forms.DataGridView()
        Me.dgvcGio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvSCNgay = New System.Windows.Forms.DataGridView()
        Me.dgvcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dgvcThu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcNgay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnNutBam.SuspendLayout()
        Me.pnLoc.SuspendLayout()
        Me.pnDS.SuspendLayout()
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.dgvThietLap.SuspendLayout()
        CType(Me.dgvSCGio, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvSCNgay, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.chkSaoChepAnhLuocDo)
        Me.pnNutBam.Controls.Add(Me.chkLayGioGoc)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Controls.Add(Me.lblKeNgang2)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.chkSaoChepToTrinh)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 381)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(818, 40)
        Me.pnNutBam.TabIndex = 2
        '
        'chkSaoChepAnhLuocDo
        '
        Me.chkSaoChepAnhLuocDo.AutoSize = True
        Me.chkSaoChepAnhLuocDo.CheckedNumber = 0
        Me.chkSaoChepAnhLuocDo.Location = New System.Drawing.Point(259, 10)
        Me.chkSaoChepAnhLuocDo.Name = "chkSaoChepAnhLuocDo"
        Me.chkSaoChepAnhLuocDo.Size = New System.Drawing.Size(163, 20)
        Me.chkSaoChepAnhLuocDo.TabIndex = 12
        Me.chkSaoChepAnhLuocDo.Text = "Sao chép ảnh lược đồ?"
        Me.chkSaoChepAnhLuocDo.UseVisualStyleBackColor = True
        '
        'chkLayGioGoc
        '
        Me.chkLayGioGoc.AutoSize = True
        Me.chkLayGioGoc.Checked = True
        Me.chkLayGioGoc.CheckedNumber = 1
        Me.chkLayGioGoc.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLayGioGoc.Location = New System.Drawing.Point(150, 10)
        Me.chkLayGioGoc.Name = "chkLayGioGoc"
        Me.chkLayGioGoc.Size = New System.Drawing.Size(103, 20)
        Me.chkLayGioGoc.TabIndex = 1
        Me.chkLayGioGoc.Text = "Lấy giờ gốc?"
        Me.chkLayGioGoc.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.LrSystemCore.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(605, 5)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(95, 30)
        Me.btnLuu.TabIndex = 2
        Me.btnLuu.Text = "Sao chép"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'lblKeNgang2
        '
        Me.lblKeNgang2.BackColor = System.Drawing.Color.Gainsboro
        Me.lblKeNgang2.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang2.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang2.Name = "lblKeNgang2"
        Me.lblKeNgang2.Size = New System.Drawing.Size(818, 1)
        Me.lblKeNgang2.TabIndex = 11
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(706, 5)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 3
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'chkSaoChepToTrinh
        '
        Me.chkSaoChepToTrinh.AutoSize = True
        Me.chkSaoChepToTrinh.Checked = True
        Me.chkSaoChepToTrinh.CheckedNumber = 1
        Me.chkSaoChepToTrinh.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkSaoChepToTrinh.Location = New System.Drawing.Point(12, 10)
        Me.chkSaoChepToTrinh.Name = "chkSaoChepToTrinh"
        Me.chkSaoChepToTrinh.Size = New System.Drawing.Size(132, 20)
        Me.chkSaoChepToTrinh.TabIndex = 0
        Me.chkSaoChepToTrinh.Text = "Sao chép tờ trình?"
        Me.chkSaoChepToTrinh.UseVisualStyleBackColor = True
        '
        'pnLoc
        '
        Me.pnLoc.Controls.Add(Me.lblSCSoNgay)
        Me.pnLoc.Controls.Add(Me.txtSoNgay)
        Me.pnLoc.Controls.Add(Me.lblKeNgang1)
        Me.pnLoc.Controls.Add(Me.txtDenNgay)
        Me.pnLoc.Controls.Add(Me.txtSoLan)
        Me.pnLoc.Controls.Add(Me.lblSoLan)
        Me.pnLoc.Controls.Add(Me.chkLocNgay)
        Me.pnLoc.Controls.Add(Me.lblDenNgay)
        Me.pnLoc.Controls.Add(Me.lblTuNgay)
        Me.pnLoc.Controls.Add(Me.cboLocNgay)
        Me.pnLoc.Controls.Add(Me.txtTuNgay)
        Me.pnLoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnLoc.Location = New System.Drawing.Point(0, 0)
        Me.pnLoc.Name = "pnLoc"
        Me.pnLoc.Size = New System.Drawing.Size(818, 38)
        Me.pnLoc.TabIndex = 0
        '
        'lblSCSoNgay
        '
        Me.lblSCSoNgay.AutoSize = True
        Me.lblSCSoNgay.Location = New System.Drawing.Point(232, 11)
        Me.lblSCSoNgay.Name = "lblSCSoNgay"
        Me.lblSCSoNgay.Size = New System.Drawing.Size(60, 16)
        Me.lblSCSoNgay.TabIndex = 2
        Me.lblSCSoNgay.Text = "Số ngày:"
        '
        'txtSoNgay
        '
        Me.txtSoNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoNgay.Location = New System.Drawing.Point(301, 8)
        Me.txtSoNgay.LrDinhDangNhap = "###"
        Me.txtSoNgay.LrGiaTri = 3.0R
        Me.txtSoNgay.LrPhanCachNhom = " "
        Me.txtSoNgay.Name = "txtSoNgay"
        Me.txtSoNgay.Size = New System.Drawing.Size(22, 22)
        Me.txtSoNgay.TabIndex = 3
        Me.txtSoNgay.Text = "3"
        Me.txtSoNgay.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblKeNgang1
        '
        Me.lblKeNgang1.BackColor = System.Drawing.Color.Gainsboro
        Me.lblKeNgang1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblKeNgang1.Location = New System.Drawing.Point(0, 37)
        Me.lblKeNgang1.Name = "lblKeNgang1"
        Me.lblKeNgang1.Size = New System.Drawing.Size(818, 1)
        Me.lblKeNgang1.TabIndex = 12
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(570, 8)
        Me.txtDenNgay.LrBatBuoc = True
        Me.txtDenNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.Ngay
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(87, 22)
        Me.txtDenNgay.TabIndex = 7
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'txtSoLan
        '
        Me.txtSoLan.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoLan.Location = New System.Drawing.Point(788, 8)
        Me.txtSoLan.LrDinhDangNhap = "##"
        Me.txtSoLan.LrGiaTri = 1
        Me.txtSoLan.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtSoLan.LrNhapSoAm = False
        Me.txtSoLan.LrPhanCachNhom = " "
        Me.txtSoLan.Name = "txtSoLan"
        Me.txtSoLan.Size = New System.Drawing.Size(22, 22)
        Me.txtSoLan.TabIndex = 9
        Me.txtSoLan.Text = "1"
        Me.txtSoLan.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoLan
        '
        Me.lblSoLan.AutoSize = True
        Me.lblSoLan.Location = New System.Drawing.Point(665, 11)
        Me.lblSoLan.Name = "lblSoLan"
        Me.lblSoLan.Size = New System.Drawing.Size(114, 16)
        Me.lblSoLan.TabIndex = 8
        Me.lblSoLan.Text = "Số lần trong ngày:"
        '
        'chkLocNgay
        '
        Me.chkLocNgay.AutoSize = True
        Me.chkLocNgay.Checked = True
        Me.chkLocNgay.CheckedNumber = 1
        Me.chkLocNgay.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLocNgay.Location = New System.Drawing.Point(8, 9)
        Me.chkLocNgay.Name = "chkLocNgay"
        Me.chkLocNgay.Size = New System.Drawing.Size(84, 20)
        Me.chkLocNgay.TabIndex = 0
        Me.chkLocNgay.Text = "Lọc ngày:"
        Me.chkLocNgay.UseVisualStyleBackColor = True
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Location = New System.Drawing.Point(494, 11)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(67, 16)
        Me.lblDenNgay.TabIndex = 6
        Me.lblDenNgay.Text = "Đến ngày:"
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(331, 11)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(59, 16)
        Me.lblTuNgay.TabIndex = 4
        Me.lblTuNgay.Text = "Từ ngày:"
        '
        'cboLocNgay
        '
        Me.cboLocNgay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLocNgay.FormattingEnabled = True
        Me.cboLocNgay.Location = New System.Drawing.Point(101, 7)
        Me.cboLocNgay.Name = "cboLocNgay"
        Me.cboLocNgay.Size = New System.Drawing.Size(123, 24)
        Me.cboLocNgay.TabIndex = 1
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(399, 8)
        Me.txtTuNgay.LrBatBuoc = True
        Me.txtTuNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.Ngay
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(87, 22)
        Me.txtTuNgay.TabIndex = 5
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'pnDS
        '
        Me.pnDS.Controls.Add(Me.dgvDS)
        Me.pnDS.Controls.Add(Me.dgvThietLap)
        Me.pnDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDS.Location = New System.Drawing.Point(0, 38)
        Me.pnDS.Name = "pnDS"
        Me.pnDS.Size = New System.Drawing.Size(818, 343)
        Me.pnDS.TabIndex = 1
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
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dgvDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDS.GridColor = System.Drawing.Color.LightGray
        Me.dgvDS.Location = New System.Drawing.Point(0, 0)
        Me.dgvDS.LrDangVaoDong = False
        Me.dgvDS.LrDangVaoO = False
        Me.dgvDS.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDS.MultiSelect = False
        Me.dgvDS.Name = "dgvDS"
        Me.dgvDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDS.Size = New System.Drawing.Size(638, 343)
        Me.dgvDS.TabIndex = 0
        '
        'dgvThietLap
        '
        Me.dgvThietLap.Controls.Add(Me.dgvSCGio)
        Me.dgvThietLap.Controls.Add(Me.dgvSCNgay)
        Me.dgvThietLap.Dock = System.Windows.Forms.DockStyle.Right
        Me.dgvThietLap.Location = New System.Drawing.Point(638, 0)
        Me.dgvThietLap.Name = "dgvThietLap"
        Me.dgvThietLap.Size = New System.Drawing.Size(180, 343)
        Me.dgvThietLap.TabIndex = 1
        '
        'dgvSCGio
        '
        Me.dgvSCGio.AllowUserToAddRows = False
        Me.dgvSCGio.AllowUserToDeleteRows = False
        Me.dgvSCGio.AllowUserToResizeColumns = False
        Me.dgvSCGio.AllowUserToResizeRows = False
        Me.dgvSCGio.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvSCGio.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvSCGio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSCGio.ColumnHeadersVisible = False
        Me.dgvSCGio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcGio})
        Me.dgvSCGio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvSCGio.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvSCGio.Location = New System.Drawing.Point(0, 135)
        Me.dgvSCGio.Name = "dgvSCGio"
        Me.dgvSCGio.RowHeadersVisible = False
        Me.dgvSCGio.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvSCGio.Size = New System.Drawing.Size(180, 208)
        Me.dgvSCGio.TabIndex = 1
        '
        'dgvcGio
        '
        Me.dgvcGio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcGio.DataPropertyName = "gio"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "dd/MM/yyyy"
        Me.dgvcGio.DefaultCellStyle = DataGridViewCellStyle1
        Me.dgvcGio.HeaderText = "Giờ"
        Me.dgvcGio.Name = "dgvcGio"
        Me.dgvcGio.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'dgvSCNgay
        '
        Me.dgvSCNgay.AllowUserToAddRows = False
        Me.dgvSCNgay.AllowUserToDeleteRows = False
        Me.dgvSCNgay.AllowUserToResizeColumns = False
        Me.dgvSCNgay.AllowUserToResizeRows = False
        Me.dgvSCNgay.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvSCNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvSCNgay.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvSCNgay.ColumnHeadersVisible = False
        Me.dgvSCNgay.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcChon, Me.dgvcThu, Me.dgvcNgay})
        Me.dgvSCNgay.Dock = System.Windows.Forms.DockStyle.Top
        Me.dgvSCNgay.Location = New System.Drawing.Point(0, 0)
        Me.dgvSCNgay.Name = "dgvSCNgay"
        Me.dgvSCNgay.RowHeadersVisible = False
        Me.dgvSCNgay.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.dgvSCNgay.Size = New System.Drawing.Size(180, 135)
        Me.dgvSCNgay.TabIndex = 0
        '
        'dgvcChon
        '
        Me.dgvcChon.DataPropertyName = "chon"
        Me.dgvcChon.HeaderText = "Chọn"
        Me.dgvcChon.Name = "dgvcChon"
        Me.dgvcChon.Width = 30
        '
        'dgvcThu
        '
        Me.dgvcThu.DataPropertyName = "thu"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvcThu.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvcThu.HeaderText = "Thứ"
        Me.dgvcThu.Name = "dgvcThu"
        Me.dgvcThu.ReadOnly = True
        Me.dgvcThu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dgvcThu.Width = 40
        '
        'dgvcNgay
        '
        Me.dgvcNgay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvcNgay.DataPropertyName = "ngay"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.Format = "dd/MM/yyyy"
        Me.dgvcNgay.DefaultCellStyle = DataGridViewCellStyle3
        Me.dgvcNgay.HeaderText = "Ngày"
        Me.dgvcNgay.Name = "dgvcNgay"
        Me.dgvcNgay.ReadOnly = True
        Me.dgvcNgay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'frmSaoChepThuThuat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(818, 421)
        Me.Controls.Add(Me.pnDS)
        Me.Controls.Add(Me.pnLoc)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSaoChepThuThuat"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Sao chép thủ thuật"
        Me.pnNutBam.ResumeLayout(False)
        Me.pnNutBam.PerformLayout()
        Me.pnLoc.ResumeLayout(False)
        Me.pnLoc.PerformLayout()
        Me.pnDS.ResumeLayout(False)
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.dgvThietLap.ResumeLayout(False)
        CType(Me.dgvSCGio, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSCNgay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents lblKeNgang2 As System.Windows.Forms.Label
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents pnLoc As System.Windows.Forms.Panel
    Friend WithEvents txtSoLan As LrSystemCore.LrTextNumeric
    Friend WithEvents lblSoLan As System.Windows.Forms.Label
    Friend WithEvents chkSaoChepToTrinh As LrSystemCore.LrCheckBox
    Friend WithEvents chkLocNgay As LrSystemCore.LrCheckBox
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents cboLocNgay As System.Windows.Forms.ComboBox
    Friend WithEvents txtTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents pnDS As System.Windows.Forms.Panel
    Friend WithEvents txtDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents dgvDS As LrSystemCore.LrDataGridView
    Friend WithEvents dgvThietLap As System.Windows.Forms.Panel
    Friend WithEvents dgvSCGio As System.Windows.Forms.DataGridView
    Friend WithEvents lblKeNgang1 As System.Windows.Forms.Label
    Friend WithEvents dgvSCNgay As System.Windows.Forms.DataGridView
    Friend WithEvents lblSCSoNgay As System.Windows.Forms.Label
    Friend WithEvents txtSoNgay As LrSystemCore.LrTextNumeric
    Friend WithEvents dgvcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dgvcThu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcNgay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcGio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkLayGioGoc As LrSystemCore.LrCheckBox
    Friend WithEvents chkSaoChepAnhLuocDo As LrSystemCore.LrCheckBox
End Class
