<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDsDeNghiTamUng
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
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDsDeNghiTamUng))
        Me.pnlButton = New System.Windows.Forms.Panel()
        Me.FlowLayoutPanel2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnChon = New System.Windows.Forms.Button()
        Me.btnExcel = New LrSystemCore.ExPanelSplitButton()
        Me.btnRefresh = New System.Windows.Forms.Button()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblTim = New System.Windows.Forms.Label()
        Me.grsTimChiTiet = New LrSystemCore.GridSearch()
        Me.dtgContent = New System.Windows.Forms.DataGridView()
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcMaKCB = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcMaBN = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcHoTen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDoiTuong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcKhoa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayDK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNgayDeNghi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcSoTien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcNoiTru = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.dtcBaoHiem = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.cmsOptions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ChọnTấtCảToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BỏChọnTấtCảToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ĐảoNgượcChọnToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.NhómhiệnTạiToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ChọnTấtCảToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.BỏChọnTấtCảToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.NhómTheoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.KhôngGộpNhómToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TheoKhoaToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TheoNgàyĐăngKýToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TheoNgàythanhToánToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TheoDạngĐiềuTrịToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.lblTongSo = New System.Windows.Forms.Label()
        Me.lblSoLuong = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.fpnNgay = New System.Windows.Forms.FlowLayoutPanel()
        Me.fpnLine1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cbxLoaiNgay = New System.Windows.Forms.ComboBox()
        Me.uctTuNgay = New LrSystemCore.uc_NgayGio()
        Me.uctDenNgay = New LrSystemCore.uc_NgayGio()
        Me.fpnLine2 = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblKhoa = New System.Windows.Forms.Label()
        Me.mtsKhoa = New LrSystemCore.MultiSelect()
        Me.FlowLayoutPanel3 = New System.Windows.Forms.FlowLayoutPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.mtsDoiTuong = New LrSystemCore.MultiSelect()
        Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grgGropNhom = New LrSystemCore.GridGrouper(Me.components)
        Me.object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.pnlButton.SuspendLayout()
        Me.FlowLayoutPanel2.SuspendLayout()
        Me.btnExcel.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        CType(Me.dtgContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsOptions.SuspendLayout()
        Me.fpnNgay.SuspendLayout()
        Me.fpnLine1.SuspendLayout()
        Me.fpnLine2.SuspendLayout()
        Me.mtsKhoa.SuspendLayout()
        Me.FlowLayoutPanel3.SuspendLayout()
        Me.mtsDoiTuong.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButton
        '
        Me.pnlButton.Controls.Add(Me.FlowLayoutPanel2)
        Me.pnlButton.Controls.Add(Me.FlowLayoutPanel1)
        Me.pnlButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlButton.Location = New System.Drawing.Point(0, 526)
        Me.pnlButton.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlButton.Name = "pnlButton"
        Me.pnlButton.Size = New System.Drawing.Size(793, 36)
        Me.pnlButton.TabIndex = 2
        '
        'FlowLayoutPanel2
        '
        Me.FlowLayoutPanel2.AutoSize = True
        Me.FlowLayoutPanel2.Controls.Add(Me.btnThoat)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnChon)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnExcel)
        Me.FlowLayoutPanel2.Controls.Add(Me.btnRefresh)
        Me.FlowLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Right
        Me.FlowLayoutPanel2.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel2.Location = New System.Drawing.Point(618, 0)
        Me.FlowLayoutPanel2.Name = "FlowLayoutPanel2"
        Me.FlowLayoutPanel2.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.FlowLayoutPanel2.Size = New System.Drawing.Size(175, 36)
        Me.FlowLayoutPanel2.TabIndex = 6
        Me.FlowLayoutPanel2.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.Location = New System.Drawing.Point(132, 4)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(3, 4, 0, 4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(40, 28)
        Me.btnThoat.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnThoat, "Đóng cửa sổ (Esc)")
        Me.btnThoat.UseVisualStyleBackColor = True
        Me.btnThoat.Visible = False
        '
        'btnChon
        '
        Me.btnChon.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnChon.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChon.Image = My.Resources.Resources.Done
        Me.btnChon.Location = New System.Drawing.Point(89, 4)
        Me.btnChon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 4)
        Me.btnChon.Name = "btnChon"
        Me.btnChon.Size = New System.Drawing.Size(40, 28)
        Me.btnChon.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnChon, "Chọn để lập phiếu tạm thu (F2)")
        Me.btnChon.UseVisualStyleBackColor = True
        '
        'btnExcel
        '
        Me.btnExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.btnExcel.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnExcel.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExcel.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnExcel.ExPanel.Name = "ExPanel"
        Me.btnExcel.ExPanel.Size = New System.Drawing.Size(300, 250)
        Me.btnExcel.ExPanel.TabIndex = 0
        Me.btnExcel.ExPanelSize = New System.Drawing.Size(300, 250)
        Me.btnExcel.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnExcel.Image = My.Resources.Resources.Excel
        Me.btnExcel.Location = New System.Drawing.Point(46, 4)
        Me.btnExcel.Margin = New System.Windows.Forms.Padding(3, 4, 0, 4)
        Me.btnExcel.Name = "btnExcel"
        Me.btnExcel.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnExcel.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnExcel.ShowPopupDirection = LrSystemCore.ShowPopupDirections.TopRight
        Me.btnExcel.Size = New System.Drawing.Size(40, 28)
        Me.btnExcel.SplitButtonVisible = False
        Me.btnExcel.SplitImage = CType(resources.GetObject("btnExcel.SplitImage"), System.Drawing.Image)
        Me.btnExcel.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnExcel, "Xuất danh sách ra Excel (F12)")
        '
        'btnRefresh
        '
        Me.btnRefresh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRefresh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnRefresh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefresh.Image = My.Resources.Resources.Refresh
        Me.btnRefresh.Location = New System.Drawing.Point(3, 4)
        Me.btnRefresh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 4)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(40, 28)
        Me.btnRefresh.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnRefresh, "Làm tươi lại danh sách (F5)")
        Me.btnRefresh.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.AutoSize = True
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTim)
        Me.FlowLayoutPanel1.Controls.Add(Me.grsTimChiTiet)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblTongSo)
        Me.FlowLayoutPanel1.Controls.Add(Me.lblSoLuong)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(278, 36)
        Me.FlowLayoutPanel1.TabIndex = 5
        Me.FlowLayoutPanel1.WrapContents = False
        '
        'lblTim
        '
        Me.lblTim.AutoSize = True
        Me.lblTim.Location = New System.Drawing.Point(3, 9)
        Me.lblTim.Margin = New System.Windows.Forms.Padding(3, 9, 0, 0)
        Me.lblTim.Name = "lblTim"
        Me.lblTim.Size = New System.Drawing.Size(31, 16)
        Me.lblTim.TabIndex = 0
        Me.lblTim.Text = "&Tìm"
        Me.lblTim.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.DataGridView = Me.dtgContent
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(37, 6)
        Me.grsTimChiTiet.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.Size = New System.Drawing.Size(135, 22)
        Me.grsTimChiTiet.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.grsTimChiTiet, "Tìm bệnh nhận (Control + F)")
        '
        'dtgContent
        '
        Me.dtgContent.AllowUserToAddRows = False
        Me.dtgContent.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle55.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle55.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle55.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle55.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle55.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle55.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgContent.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle55
        Me.dtgContent.ColumnHeadersHeight = 28
        Me.dtgContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgContent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcMaKCB, Me.dtcMaBN, Me.dtcHoTen, Me.dtcDoiTuong, Me.dtcKhoa, Me.dtcNgayDK, Me.dtcNgayDeNghi, Me.dtcSoTien, Me.dtcNoiTru, Me.dtcBaoHiem})
        Me.dtgContent.ContextMenuStrip = Me.cmsOptions
        Me.dtgContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgContent.EnableHeadersVisualStyles = False
        Me.dtgContent.Location = New System.Drawing.Point(0, 90)
        Me.dtgContent.Name = "dtgContent"
        Me.dtgContent.RowHeadersWidth = 24
        Me.dtgContent.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgContent.Size = New System.Drawing.Size(793, 436)
        Me.dtgContent.TabIndex = 1
        '
        'dtcChon
        '
        Me.dtcChon.DataPropertyName = "chon"
        Me.dtcChon.FillWeight = 40.0!
        Me.dtcChon.HeaderText = "Chọn"
        Me.expCheck.SetMultiCheckEnabled(Me.dtcChon, False)
        Me.dtcChon.Name = "dtcChon"
        Me.expCheck.SetSelectAllEnabled(Me.dtcChon, False)
        Me.dtcChon.ToolTipText = "Chọn bệnh nhân"
        Me.dtcChon.Width = 40
        '
        'dtcMaKCB
        '
        Me.dtcMaKCB.DataPropertyName = "makcb"
        Me.dtcMaKCB.FillWeight = 80.0!
        Me.dtcMaKCB.HeaderText = "Mã KCB"
        Me.dtcMaKCB.Name = "dtcMaKCB"
        Me.dtcMaKCB.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcMaKCB.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcMaKCB.ToolTipText = "Mã KCB của bệnh nhân"
        Me.dtcMaKCB.Width = 80
        '
        'dtcMaBN
        '
        Me.dtcMaBN.DataPropertyName = "mabn"
        Me.dtcMaBN.FillWeight = 85.0!
        Me.dtcMaBN.HeaderText = "Mã BN"
        Me.dtcMaBN.Name = "dtcMaBN"
        Me.dtcMaBN.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcMaBN.Width = 85
        '
        'dtcHoTen
        '
        Me.dtcHoTen.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcHoTen.DataPropertyName = "hoten"
        Me.dtcHoTen.HeaderText = "Họ và tên"
        Me.dtcHoTen.Name = "dtcHoTen"
        Me.dtcHoTen.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcHoTen.ToolTipText = "Họ và tên bệnh nhân"
        '
        'dtcDoiTuong
        '
        Me.dtcDoiTuong.DataPropertyName = "tendoituong"
        Me.dtcDoiTuong.FillWeight = 150.0!
        Me.dtcDoiTuong.HeaderText = "Đối tượng"
        Me.dtcDoiTuong.Name = "dtcDoiTuong"
        Me.dtcDoiTuong.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcDoiTuong.ToolTipText = "Đối tượng hiện tại của bệnh nhân"
        Me.dtcDoiTuong.Visible = False
        Me.dtcDoiTuong.Width = 150
        '
        'dtcKhoa
        '
        Me.dtcKhoa.DataPropertyName = "tenkk"
        Me.dtcKhoa.FillWeight = 150.0!
        Me.dtcKhoa.HeaderText = "Khoa đề nghị"
        Me.dtcKhoa.Name = "dtcKhoa"
        Me.dtcKhoa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcKhoa.ToolTipText = "Khoa đề nghị"
        Me.dtcKhoa.Visible = False
        Me.dtcKhoa.Width = 150
        '
        'dtcNgayDK
        '
        Me.dtcNgayDK.DataPropertyName = "ngaydk"
        DataGridViewCellStyle62.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayDK.DefaultCellStyle = DataGridViewCellStyle62
        Me.dtcNgayDK.FillWeight = 85.0!
        Me.dtcNgayDK.HeaderText = "Ngày Đ.K"
        Me.dtcNgayDK.Name = "dtcNgayDK"
        Me.dtcNgayDK.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayDK.ToolTipText = "Ngày đăng ký"
        Me.dtcNgayDK.Width = 85
        '
        'dtcNgayDeNghi
        '
        Me.dtcNgayDeNghi.DataPropertyName = "ngaythang"
        DataGridViewCellStyle63.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgayDeNghi.DefaultCellStyle = DataGridViewCellStyle63
        Me.dtcNgayDeNghi.FillWeight = 85.0!
        Me.dtcNgayDeNghi.HeaderText = "Ngày Đ.N"
        Me.dtcNgayDeNghi.Name = "dtcNgayDeNghi"
        Me.dtcNgayDeNghi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcNgayDeNghi.ToolTipText = "Ngày đề nghị tạm ứng"
        Me.dtcNgayDeNghi.Width = 85
        '
        'dtcSoTien
        '
        Me.dtcSoTien.DataPropertyName = "sotiendenghi"
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcSoTien.DefaultCellStyle = DataGridViewCellStyle64
        Me.dtcSoTien.FillWeight = 85.0!
        Me.dtcSoTien.HeaderText = "Số tiền"
        Me.dtcSoTien.Name = "dtcSoTien"
        Me.dtcSoTien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.dtcSoTien.ToolTipText = "Số tiền đề nghị tạm ứng"
        Me.dtcSoTien.Width = 85
        '
        'dtcNoiTru
        '
        Me.dtcNoiTru.DataPropertyName = "noitru"
        Me.dtcNoiTru.FillWeight = 35.0!
        Me.dtcNoiTru.HeaderText = "N.T"
        Me.expCheck.SetMultiCheckEnabled(Me.dtcNoiTru, False)
        Me.dtcNoiTru.Name = "dtcNoiTru"
        Me.expCheck.SetSelectAllEnabled(Me.dtcNoiTru, False)
        Me.dtcNoiTru.ToolTipText = "Trạng thái nội trú"
        Me.dtcNoiTru.Width = 35
        '
        'dtcBaoHiem
        '
        Me.dtcBaoHiem.DataPropertyName = "bhyt"
        Me.dtcBaoHiem.FillWeight = 35.0!
        Me.dtcBaoHiem.HeaderText = "B.H"
        Me.expCheck.SetMultiCheckEnabled(Me.dtcBaoHiem, False)
        Me.dtcBaoHiem.Name = "dtcBaoHiem"
        Me.expCheck.SetSelectAllEnabled(Me.dtcBaoHiem, False)
        Me.dtcBaoHiem.ToolTipText = "Trạng thái BHYT"
        Me.dtcBaoHiem.Width = 35
        '
        'cmsOptions
        '
        Me.cmsOptions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChọnTấtCảToolStripMenuItem, Me.BỏChọnTấtCảToolStripMenuItem, Me.ĐảoNgượcChọnToolStripMenuItem, Me.ToolStripSeparator1, Me.NhómhiệnTạiToolStripMenuItem, Me.ToolStripSeparator2, Me.NhómTheoToolStripMenuItem})
        Me.cmsOptions.Name = "cmsOptions"
        Me.cmsOptions.Size = New System.Drawing.Size(163, 126)
        '
        'ChọnTấtCảToolStripMenuItem
        '
        Me.ChọnTấtCảToolStripMenuItem.AccessibleName = "chon"
        Me.ChọnTấtCảToolStripMenuItem.Name = "ChọnTấtCảToolStripMenuItem"
        Me.ChọnTấtCảToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ChọnTấtCảToolStripMenuItem.Text = "&Chọn tất cả"
        '
        'BỏChọnTấtCảToolStripMenuItem
        '
        Me.BỏChọnTấtCảToolStripMenuItem.AccessibleName = "chon"
        Me.BỏChọnTấtCảToolStripMenuItem.Name = "BỏChọnTấtCảToolStripMenuItem"
        Me.BỏChọnTấtCảToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.BỏChọnTấtCảToolStripMenuItem.Text = "&Bỏ chọn tất cả"
        '
        'ĐảoNgượcChọnToolStripMenuItem
        '
        Me.ĐảoNgượcChọnToolStripMenuItem.AccessibleName = "chon"
        Me.ĐảoNgượcChọnToolStripMenuItem.Name = "ĐảoNgượcChọnToolStripMenuItem"
        Me.ĐảoNgượcChọnToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.ĐảoNgượcChọnToolStripMenuItem.Text = "&Đảo ngược chọn"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.AccessibleName = "chon"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(159, 6)
        '
        'NhómhiệnTạiToolStripMenuItem
        '
        Me.NhómhiệnTạiToolStripMenuItem.AccessibleName = "chon"
        Me.NhómhiệnTạiToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ChọnTấtCảToolStripMenuItem1, Me.BỏChọnTấtCảToolStripMenuItem1})
        Me.NhómhiệnTạiToolStripMenuItem.Name = "NhómhiệnTạiToolStripMenuItem"
        Me.NhómhiệnTạiToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.NhómhiệnTạiToolStripMenuItem.Text = "Nhóm &hiện tại"
        '
        'ChọnTấtCảToolStripMenuItem1
        '
        Me.ChọnTấtCảToolStripMenuItem1.Name = "ChọnTấtCảToolStripMenuItem1"
        Me.ChọnTấtCảToolStripMenuItem1.Size = New System.Drawing.Size(150, 22)
        Me.ChọnTấtCảToolStripMenuItem1.Text = "&Chọn tất cả"
        '
        'BỏChọnTấtCảToolStripMenuItem1
        '
        Me.BỏChọnTấtCảToolStripMenuItem1.Name = "BỏChọnTấtCảToolStripMenuItem1"
        Me.BỏChọnTấtCảToolStripMenuItem1.Size = New System.Drawing.Size(150, 22)
        Me.BỏChọnTấtCảToolStripMenuItem1.Text = "&Bỏ chọn tất cả"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AccessibleName = "chon"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(159, 6)
        '
        'NhómTheoToolStripMenuItem
        '
        Me.NhómTheoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.KhôngGộpNhómToolStripMenuItem, Me.TheoKhoaToolStripMenuItem, Me.TheoNgàyĐăngKýToolStripMenuItem, Me.TheoNgàythanhToánToolStripMenuItem, Me.TheoDạngĐiềuTrịToolStripMenuItem})
        Me.NhómTheoToolStripMenuItem.Name = "NhómTheoToolStripMenuItem"
        Me.NhómTheoToolStripMenuItem.Size = New System.Drawing.Size(162, 22)
        Me.NhómTheoToolStripMenuItem.Text = "&Nhóm theo"
        '
        'KhôngGộpNhómToolStripMenuItem
        '
        Me.KhôngGộpNhómToolStripMenuItem.Name = "KhôngGộpNhómToolStripMenuItem"
        Me.KhôngGộpNhómToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.KhôngGộpNhómToolStripMenuItem.Text = "&Không gộp nhóm"
        '
        'TheoKhoaToolStripMenuItem
        '
        Me.TheoKhoaToolStripMenuItem.Checked = True
        Me.TheoKhoaToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.TheoKhoaToolStripMenuItem.Name = "TheoKhoaToolStripMenuItem"
        Me.TheoKhoaToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.TheoKhoaToolStripMenuItem.Text = "&Theo khoa"
        '
        'TheoNgàyĐăngKýToolStripMenuItem
        '
        Me.TheoNgàyĐăngKýToolStripMenuItem.Name = "TheoNgàyĐăngKýToolStripMenuItem"
        Me.TheoNgàyĐăngKýToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.TheoNgàyĐăngKýToolStripMenuItem.Text = "&Theo ngày đăng ký"
        '
        'TheoNgàythanhToánToolStripMenuItem
        '
        Me.TheoNgàythanhToánToolStripMenuItem.Name = "TheoNgàythanhToánToolStripMenuItem"
        Me.TheoNgàythanhToánToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.TheoNgàythanhToánToolStripMenuItem.Text = "Theo ngày &thanh toán"
        '
        'TheoDạngĐiềuTrịToolStripMenuItem
        '
        Me.TheoDạngĐiềuTrịToolStripMenuItem.Name = "TheoDạngĐiềuTrịToolStripMenuItem"
        Me.TheoDạngĐiềuTrịToolStripMenuItem.Size = New System.Drawing.Size(191, 22)
        Me.TheoDạngĐiềuTrịToolStripMenuItem.Text = "Theo &dạng điều trị"
        '
        'lblTongSo
        '
        Me.lblTongSo.AutoSize = True
        Me.lblTongSo.Location = New System.Drawing.Point(178, 9)
        Me.lblTongSo.Margin = New System.Windows.Forms.Padding(3, 9, 0, 0)
        Me.lblTongSo.Name = "lblTongSo"
        Me.lblTongSo.Size = New System.Drawing.Size(61, 16)
        Me.lblTongSo.TabIndex = 3
        Me.lblTongSo.Text = "Tổng số:"
        Me.lblTongSo.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblTongSo, "Tổng số bệnh nhân trong danh sách")
        '
        'lblSoLuong
        '
        Me.lblSoLuong.AutoSize = True
        Me.lblSoLuong.ForeColor = System.Drawing.Color.Red
        Me.lblSoLuong.Location = New System.Drawing.Point(239, 9)
        Me.lblSoLuong.Margin = New System.Windows.Forms.Padding(0, 9, 3, 0)
        Me.lblSoLuong.Name = "lblSoLuong"
        Me.lblSoLuong.Size = New System.Drawing.Size(36, 16)
        Me.lblSoLuong.TabIndex = 2
        Me.lblSoLuong.Text = "9999"
        Me.lblSoLuong.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.ToolTip.SetToolTip(Me.lblSoLuong, "Tổng số bệnh nhân trong danh sách")
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Location = New System.Drawing.Point(276, 5)
        Me.lblDenNgay.Margin = New System.Windows.Forms.Padding(0, 5, 0, 0)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(65, 16)
        Me.lblDenNgay.TabIndex = 3
        Me.lblDenNgay.Text = "Đến &ngày"
        Me.ToolTip.SetToolTip(Me.lblDenNgay, "Đến ngày")
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(129, 5)
        Me.lblTuNgay.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(57, 16)
        Me.lblTuNgay.TabIndex = 1
        Me.lblTuNgay.Text = "&Từ ngày"
        Me.ToolTip.SetToolTip(Me.lblTuNgay, "Từ ngày")
        '
        'fpnNgay
        '
        Me.fpnNgay.AutoSize = True
        Me.fpnNgay.Controls.Add(Me.fpnLine1)
        Me.fpnNgay.Controls.Add(Me.fpnLine2)
        Me.fpnNgay.Controls.Add(Me.FlowLayoutPanel3)
        Me.fpnNgay.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnNgay.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.fpnNgay.Location = New System.Drawing.Point(0, 0)
        Me.fpnNgay.Name = "fpnNgay"
        Me.fpnNgay.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.fpnNgay.Size = New System.Drawing.Size(793, 90)
        Me.fpnNgay.TabIndex = 4
        Me.fpnNgay.WrapContents = False
        '
        'fpnLine1
        '
        Me.fpnLine1.Controls.Add(Me.cbxLoaiNgay)
        Me.fpnLine1.Controls.Add(Me.lblTuNgay)
        Me.fpnLine1.Controls.Add(Me.uctTuNgay)
        Me.fpnLine1.Controls.Add(Me.lblDenNgay)
        Me.fpnLine1.Controls.Add(Me.uctDenNgay)
        Me.fpnLine1.Location = New System.Drawing.Point(3, 3)
        Me.fpnLine1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLine1.Name = "fpnLine1"
        Me.fpnLine1.Size = New System.Drawing.Size(786, 26)
        Me.fpnLine1.TabIndex = 6
        Me.fpnLine1.WrapContents = False
        '
        'cbxLoaiNgay
        '
        Me.cbxLoaiNgay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbxLoaiNgay.FormattingEnabled = True
        Me.cbxLoaiNgay.Items.AddRange(New Object() {"Ngày đăng ký", "Ngày đề nghị"})
        Me.cbxLoaiNgay.Location = New System.Drawing.Point(3, 1)
        Me.cbxLoaiNgay.Margin = New System.Windows.Forms.Padding(3, 1, 3, 3)
        Me.cbxLoaiNgay.Name = "cbxLoaiNgay"
        Me.cbxLoaiNgay.Size = New System.Drawing.Size(120, 24)
        Me.cbxLoaiNgay.TabIndex = 5
        '
        'uctTuNgay
        '
        Me.uctTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctTuNgay.Location = New System.Drawing.Point(186, 2)
        Me.uctTuNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.KieuChung
        Me.uctTuNgay.Margin = New System.Windows.Forms.Padding(0, 2, 3, 4)
        Me.uctTuNgay.Name = "uctTuNgay"
        Me.uctTuNgay.Size = New System.Drawing.Size(87, 22)
        Me.uctTuNgay.TabIndex = 3
        Me.uctTuNgay.Value = New Date(CType(0, Long))
        '
        'uctDenNgay
        '
        Me.uctDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.uctDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.uctDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctDenNgay.Location = New System.Drawing.Point(341, 2)
        Me.uctDenNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.KieuChung
        Me.uctDenNgay.Margin = New System.Windows.Forms.Padding(0, 2, 3, 4)
        Me.uctDenNgay.Name = "uctDenNgay"
        Me.uctDenNgay.Size = New System.Drawing.Size(87, 22)
        Me.uctDenNgay.TabIndex = 3
        Me.uctDenNgay.Value = New Date(CType(0, Long))
        '
        'fpnLine2
        '
        Me.fpnLine2.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLine2.Controls.Add(Me.lblKhoa)
        Me.fpnLine2.Controls.Add(Me.mtsKhoa)
        Me.fpnLine2.Location = New System.Drawing.Point(3, 32)
        Me.fpnLine2.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLine2.Name = "fpnLine2"
        Me.fpnLine2.Size = New System.Drawing.Size(786, 26)
        Me.fpnLine2.TabIndex = 7
        Me.fpnLine2.WrapContents = False
        '
        'lblKhoa
        '
        Me.lblKhoa.AutoSize = True
        Me.lblKhoa.Location = New System.Drawing.Point(3, 4)
        Me.lblKhoa.Margin = New System.Windows.Forms.Padding(3, 4, 0, 0)
        Me.lblKhoa.Name = "lblKhoa"
        Me.lblKhoa.Padding = New System.Windows.Forms.Padding(0, 0, 26, 0)
        Me.lblKhoa.Size = New System.Drawing.Size(65, 16)
        Me.lblKhoa.TabIndex = 1
        Me.lblKhoa.Text = "&Khoa"
        '
        'mtsKhoa
        '
        Me.mtsKhoa.DataSource = Nothing
        Me.mtsKhoa.DisplayColumnHeaderText = "Khoa"
        Me.mtsKhoa.DisplayMember = "tenkk"
        Me.mtsKhoa.Location = New System.Drawing.Point(71, 2)
        Me.mtsKhoa.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsKhoa.Name = "mtsKhoa"
        Me.mtsKhoa.Size = New System.Drawing.Size(357, 22)
        Me.mtsKhoa.TabIndex = 2
        Me.mtsKhoa.Text = "Không chọn"
        Me.mtsKhoa.ValueMember = "makk"
        '
        'FlowLayoutPanel3
        '
        Me.FlowLayoutPanel3.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FlowLayoutPanel3.Controls.Add(Me.Label1)
        Me.FlowLayoutPanel3.Controls.Add(Me.mtsDoiTuong)
        Me.FlowLayoutPanel3.Location = New System.Drawing.Point(3, 61)
        Me.FlowLayoutPanel3.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.FlowLayoutPanel3.Name = "FlowLayoutPanel3"
        Me.FlowLayoutPanel3.Size = New System.Drawing.Size(786, 26)
        Me.FlowLayoutPanel3.TabIndex = 8
        Me.FlowLayoutPanel3.WrapContents = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 4)
        Me.Label1.Margin = New System.Windows.Forms.Padding(3, 4, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Đối tượn&g"
        '
        'mtsDoiTuong
        '
        Me.mtsDoiTuong.DataSource = Nothing
        Me.mtsDoiTuong.DisplayColumnHeaderText = "Đối tượng"
        Me.mtsDoiTuong.DisplayMember = "tendoituong"
        Me.mtsDoiTuong.Location = New System.Drawing.Point(70, 2)
        Me.mtsDoiTuong.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.mtsDoiTuong.Name = "mtsDoiTuong"
        Me.mtsDoiTuong.Size = New System.Drawing.Size(358, 22)
        Me.mtsDoiTuong.TabIndex = 2
        Me.mtsDoiTuong.Text = "Không chọn"
        Me.mtsDoiTuong.ValueMember = "madoituong"
        '
        'object_e30c84f1_b636_4c57_b7b8_04efb67d6143
        '
        Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143.DataPropertyName = "chon"
        Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143.HeaderText = "Chọn"
        Me.expCheck.SetMultiCheckEnabled(Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143, False)
        Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143.Name = "object_e30c84f1_b636_4c57_b7b8_04efb67d6143"
        Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143.ReadOnly = True
        Me.expCheck.SetSelectAllEnabled(Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143, False)
        Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_e30c84f1_b636_4c57_b7b8_04efb67d6143.Width = 31
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "makcb"
        Me.DataGridViewTextBoxColumn1.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mã KCB"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Mã KCB của bệnh nhân"
        Me.DataGridViewTextBoxColumn1.Width = 85
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "hoten"
        Me.DataGridViewTextBoxColumn2.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Họ và tên"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Họ và tên bệnh nhân"
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngay"
        DataGridViewCellStyle65.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridViewTextBoxColumn3.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Ngày"
        Me.DataGridViewTextBoxColumn3.Visible = False
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "ngaydk"
        DataGridViewCellStyle66.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle66
        Me.DataGridViewTextBoxColumn4.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Ngày Đ.K"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Ngày đăng ký"
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 85
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "ngaytt"
        DataGridViewCellStyle67.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle67
        Me.DataGridViewTextBoxColumn5.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Ngày T.T"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Ngày thanh toán"
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 85
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "ngay"
        DataGridViewCellStyle68.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn6.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Chuyển từ"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Ngày chuyển"
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 85
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "ngaydk"
        DataGridViewCellStyle69.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridViewTextBoxColumn7.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Chuyển sang"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.ToolTipText = "Ngày đăng ký"
        Me.DataGridViewTextBoxColumn7.Width = 85
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "ngaytt"
        DataGridViewCellStyle70.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle70
        Me.DataGridViewTextBoxColumn8.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Ngày T.T"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Ngày thanh toán"
        Me.DataGridViewTextBoxColumn8.Width = 85
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "ngaytt"
        DataGridViewCellStyle71.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle71
        Me.DataGridViewTextBoxColumn9.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Ngày T.T"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Ngày thanh toán"
        Me.DataGridViewTextBoxColumn9.Width = 85
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "ngaytt"
        DataGridViewCellStyle72.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle72
        Me.DataGridViewTextBoxColumn10.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Ngày T.T"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Ngày thanh toán"
        Me.DataGridViewTextBoxColumn10.Width = 85
        '
        'grgGropNhom
        '
        Me.grgGropNhom.DataGridView = Me.dtgContent
        Me.grgGropNhom.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgGropNhom.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgGropNhom.GroupHeaderRowSelectable = False
        Me.grgGropNhom.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgGropNhom.GroupOn = "tenkk"
        Me.grgGropNhom.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1
        '
        Me.object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1.DataPropertyName = "tenkk"
        Me.object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1.HeaderText = "Khoa"
        Me.object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1.Name = "object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1"
        Me.object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1.ReadOnly = True
        Me.object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = False
        '
        'frmDsDeNghiTamUng
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(793, 562)
        Me.Controls.Add(Me.dtgContent)
        Me.Controls.Add(Me.fpnNgay)
        Me.Controls.Add(Me.pnlButton)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MinimumSize = New System.Drawing.Size(365, 300)
        Me.Name = "frmDsDeNghiTamUng"
        Me.ShowInTaskbar = False
        Me.Text = "Danh sách đề nghị tạm thu"
        Me.pnlButton.ResumeLayout(False)
        Me.pnlButton.PerformLayout()
        Me.FlowLayoutPanel2.ResumeLayout(False)
        Me.btnExcel.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.FlowLayoutPanel1.PerformLayout()
        CType(Me.dtgContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsOptions.ResumeLayout(False)
        Me.fpnNgay.ResumeLayout(False)
        Me.fpnLine1.ResumeLayout(False)
        Me.fpnLine1.PerformLayout()
        Me.fpnLine2.ResumeLayout(False)
        Me.fpnLine2.PerformLayout()
        Me.mtsKhoa.ResumeLayout(False)
        Me.FlowLayoutPanel3.ResumeLayout(False)
        Me.FlowLayoutPanel3.PerformLayout()
        Me.mtsDoiTuong.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlButton As System.Windows.Forms.Panel
    Friend WithEvents btnChon As System.Windows.Forms.Button
    Friend WithEvents btnExcel As LrSystemCore.ExPanelSplitButton
    Friend WithEvents dtgContent As System.Windows.Forms.DataGridView
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents grsTimChiTiet As LrSystemCore.GridSearch
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grgGropNhom As LrSystemCore.GridGrouper
    Friend WithEvents btnRefresh As System.Windows.Forms.Button
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Friend WithEvents uctTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents uctDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents fpnNgay As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTongSo As System.Windows.Forms.Label
    Friend WithEvents lblTim As System.Windows.Forms.Label
    Friend WithEvents cbxLoaiNgay As System.Windows.Forms.ComboBox
    Friend WithEvents cmsOptions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NhómTheoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KhôngGộpNhómToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TheoKhoaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TheoNgàyĐăngKýToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChọnTấtCảToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BỏChọnTấtCảToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents NhómhiệnTạiToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ChọnTấtCảToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BỏChọnTấtCảToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents TheoNgàythanhToánToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ĐảoNgượcChọnToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents TheoDạngĐiềuTrịToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpnLine1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fpnLine2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblKhoa As System.Windows.Forms.Label
    Friend WithEvents mtsKhoa As LrSystemCore.MultiSelect
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents mtsDoiTuong As LrSystemCore.MultiSelect
    Friend WithEvents object_e30c84f1_b636_4c57_b7b8_04efb67d6143 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_8d7fe7a5_c098_4e6a_bc65_c36c67dd9bf1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents expCheck As LrSystemCore.GridMultiCheckProvider
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcMaKCB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcMaBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcHoTen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDoiTuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayDK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayDeNghi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoTien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNoiTru As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcBaoHiem As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
