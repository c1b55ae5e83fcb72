<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChotSoQuy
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
		Me.components = New System.ComponentModel.Container
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChotSoQuy))
		Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
		Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
		Me.btnThoat = New LrSystemCore.SplitButton
		Me.btnThem = New LrSystemCore.SplitButton
		Me.btnXoa = New LrSystemCore.SplitButton
		Me.btnSua = New LrSystemCore.SplitButton
		Me.btnLuu = New LrSystemCore.SplitButton
		Me.pnlFooter = New System.Windows.Forms.Panel
		Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel
		Me.ExPanel = New LrSystemCore.ExPanel
		Me.dtgContent = New System.Windows.Forms.DataGridView
		Me.dtcKySo = New System.Windows.Forms.DataGridViewButtonColumn
		Me.dtcNgayChot = New CommonComponents.DataGridViewDateTimePickerXColumn
		Me.DataGridViewDateTimePickerXColumn1 = New CommonComponents.DataGridViewDateTimePickerXColumn
		Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
		Me.pnlHeader = New System.Windows.Forms.Panel
		Me.cboLoaiSoQuy = New CommonComponents.ExTextComboBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.cmsActions = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.mnuXemAiLam = New System.Windows.Forms.ToolStripMenuItem
		Me.btnXemLuuVet = New System.Windows.Forms.Button
		Me.pnlFooter.SuspendLayout()
		Me.fpnButons.SuspendLayout()
		CType(Me.dtgContent, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.pnlHeader.SuspendLayout()
		Me.cmsActions.SuspendLayout()
		Me.SuspendLayout()
		'
		'btnThoat
		'
		Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
		Me.btnThoat.Image = My.Resources.Thoat
		Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnThoat.Location = New System.Drawing.Point(435, 3)
		Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
		Me.btnThoat.MaximumSize = New System.Drawing.Size(105, 30)
		Me.btnThoat.MinimumSize = New System.Drawing.Size(105, 30)
		Me.btnThoat.Name = "btnThoat"
		Me.btnThoat.Size = New System.Drawing.Size(105, 30)
		Me.btnThoat.SplitButtonVisible = False
		Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
		Me.btnThoat.TabIndex = 4
		Me.btnThoat.Text = "Thoát (&Esc)"
		Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
		Me.btnThoat.UseVisualStyleBackColor = True
		'
		'btnThem
		'
		Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
		Me.btnThem.Image = My.Resources.Add
		Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnThem.Location = New System.Drawing.Point(3, 3)
		Me.btnThem.MaximumSize = New System.Drawing.Size(105, 30)
		Me.btnThem.MinimumSize = New System.Drawing.Size(105, 30)
		Me.btnThem.Name = "btnThem"
		Me.btnThem.Size = New System.Drawing.Size(105, 30)
		Me.btnThem.SplitButtonVisible = False
		Me.btnThem.SplitImage = CType(resources.GetObject("btnThem.SplitImage"), System.Drawing.Image)
		Me.btnThem.TabIndex = 0
		Me.btnThem.Text = "&Thêm (F3)"
		Me.btnThem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip.SetToolTip(Me.btnThem, "Thêm bản ghi chốt sổ quỹ mới (F3 hoặc Control + N)")
		Me.btnThem.UseVisualStyleBackColor = True
		'
		'btnXoa
		'
		Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
		Me.btnXoa.Image = My.Resources.Xoa
		Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnXoa.Location = New System.Drawing.Point(327, 3)
		Me.btnXoa.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
		Me.btnXoa.MaximumSize = New System.Drawing.Size(105, 30)
		Me.btnXoa.MinimumSize = New System.Drawing.Size(105, 30)
		Me.btnXoa.Name = "btnXoa"
		Me.btnXoa.Size = New System.Drawing.Size(105, 30)
		Me.btnXoa.SplitButtonVisible = False
		Me.btnXoa.SplitImage = CType(resources.GetObject("btnXoa.SplitImage"), System.Drawing.Image)
		Me.btnXoa.TabIndex = 3
		Me.btnXoa.Text = "&Xóa (F8)"
		Me.btnXoa.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip.SetToolTip(Me.btnXoa, "Xóa bản ghi chốt sổ quỹ mới (F8 hoặc Control + Delete)")
		Me.btnXoa.UseVisualStyleBackColor = True
		'
		'btnSua
		'
		Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
		Me.btnSua.Image = My.Resources.Edit
		Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnSua.Location = New System.Drawing.Point(111, 3)
		Me.btnSua.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
		Me.btnSua.MaximumSize = New System.Drawing.Size(105, 30)
		Me.btnSua.MinimumSize = New System.Drawing.Size(105, 30)
		Me.btnSua.Name = "btnSua"
		Me.btnSua.Size = New System.Drawing.Size(105, 30)
		Me.btnSua.SplitButtonVisible = False
		Me.btnSua.SplitImage = CType(resources.GetObject("btnSua.SplitImage"), System.Drawing.Image)
		Me.btnSua.TabIndex = 1
		Me.btnSua.Text = "&Sửa (F4)"
		Me.btnSua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip.SetToolTip(Me.btnSua, "Thêm bản ghi chốt sổ quỹ mới (F3 hoặc Control + N)")
		Me.btnSua.UseVisualStyleBackColor = True
		'
		'btnLuu
		'
		Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
		Me.btnLuu.Image = My.Resources.Luu
		Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.btnLuu.Location = New System.Drawing.Point(219, 3)
		Me.btnLuu.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
		Me.btnLuu.MaximumSize = New System.Drawing.Size(105, 30)
		Me.btnLuu.MinimumSize = New System.Drawing.Size(105, 30)
		Me.btnLuu.Name = "btnLuu"
		Me.btnLuu.Size = New System.Drawing.Size(105, 30)
		Me.btnLuu.SplitButtonVisible = False
		Me.btnLuu.SplitImage = CType(resources.GetObject("btnLuu.SplitImage"), System.Drawing.Image)
		Me.btnLuu.TabIndex = 2
		Me.btnLuu.Text = "&Lưu (F2)"
		Me.btnLuu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
		Me.ToolTip.SetToolTip(Me.btnLuu, "Lưu dữ liệu (F2)")
		Me.btnLuu.UseVisualStyleBackColor = True
		'
		'pnlFooter
		'
		Me.pnlFooter.Controls.Add(Me.fpnButons)
		Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
		Me.pnlFooter.Location = New System.Drawing.Point(0, 525)
		Me.pnlFooter.Name = "pnlFooter"
		Me.pnlFooter.Size = New System.Drawing.Size(884, 36)
		Me.pnlFooter.TabIndex = 2
		'
		'fpnButons
		'
		Me.fpnButons.AutoSize = True
		Me.fpnButons.Controls.Add(Me.btnThoat)
		Me.fpnButons.Controls.Add(Me.btnXoa)
		Me.fpnButons.Controls.Add(Me.btnLuu)
		Me.fpnButons.Controls.Add(Me.btnSua)
		Me.fpnButons.Controls.Add(Me.btnThem)
		Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
		Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
		Me.fpnButons.Location = New System.Drawing.Point(341, 0)
		Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
		Me.fpnButons.Name = "fpnButons"
		Me.fpnButons.Size = New System.Drawing.Size(543, 36)
		Me.fpnButons.TabIndex = 1
		Me.fpnButons.WrapContents = False
		'
		'ExPanel
		'
		Me.ExPanel.BackColor = System.Drawing.SystemColors.Control
		Me.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.ExPanel.Location = New System.Drawing.Point(724, 501)
		Me.ExPanel.Name = "ExPanel"
		Me.ExPanel.Padding = New System.Windows.Forms.Padding(1)
		Me.ExPanel.Size = New System.Drawing.Size(395, 148)
		Me.ExPanel.TabIndex = 0
		'
		'dtgContent
		'
		Me.dtgContent.AllowUserToAddRows = False
		Me.dtgContent.BackgroundColor = System.Drawing.SystemColors.Control
		Me.dtgContent.BorderStyle = System.Windows.Forms.BorderStyle.None
		DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
		DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
		DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
		DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
		DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
		Me.dtgContent.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
		Me.dtgContent.ColumnHeadersHeight = 28
		Me.dtgContent.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
		Me.dtgContent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcKySo, Me.dtcNgayChot})
		Me.dtgContent.Dock = System.Windows.Forms.DockStyle.Fill
		Me.dtgContent.EnableHeadersVisualStyles = False
		Me.dtgContent.Location = New System.Drawing.Point(0, 30)
		Me.dtgContent.Name = "dtgContent"
		Me.dtgContent.ReadOnly = True
		Me.dtgContent.RowHeadersVisible = False
		Me.dtgContent.RowHeadersWidth = 24
		Me.dtgContent.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
		Me.dtgContent.Size = New System.Drawing.Size(884, 495)
		Me.dtgContent.TabIndex = 16
		'
		'dtcKySo
		'
		DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
		DataGridViewCellStyle2.Padding = New System.Windows.Forms.Padding(7, 0, 7, 0)
		Me.dtcKySo.DefaultCellStyle = DataGridViewCellStyle2
		Me.dtcKySo.FillWeight = 60.0!
		Me.dtcKySo.Frozen = True
		Me.dtcKySo.HeaderText = "Ký số"
		Me.dtcKySo.Name = "dtcKySo"
		Me.dtcKySo.ReadOnly = True
		Me.dtcKySo.ToolTipText = "Ký số cho khóa ca"
		Me.dtcKySo.Visible = False
		Me.dtcKySo.Width = 60
		'
		'dtcNgayChot
		'
		Me.dtcNgayChot.DataPropertyName = "ngay"
		DataGridViewCellStyle6.Format = "dd/MM/yyyy HH:mm"
		Me.dtcNgayChot.DefaultCellStyle = DataGridViewCellStyle6
		Me.dtcNgayChot.DisplayStyle = CommonComponents.DataGridViewDateTimePickerXColumn.DisplayStyles.TextAndUpDown
		Me.dtcNgayChot.FillWeight = 150.0!
		Me.dtcNgayChot.Frozen = True
		Me.dtcNgayChot.HeaderText = "Ngày chốt"
		Me.dtcNgayChot.Name = "dtcNgayChot"
		Me.dtcNgayChot.ReadOnly = True
		Me.dtcNgayChot.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.dtcNgayChot.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
		Me.dtcNgayChot.ToolTipText = "Ngày chốt tồn quỹ"
		Me.dtcNgayChot.Width = 150
		'
		'DataGridViewDateTimePickerXColumn1
		'
		Me.DataGridViewDateTimePickerXColumn1.DataPropertyName = "ngay"
		DataGridViewCellStyle4.Format = "dd/MM/yyyy HH:mm:ss"
		Me.DataGridViewDateTimePickerXColumn1.DefaultCellStyle = DataGridViewCellStyle4
		Me.DataGridViewDateTimePickerXColumn1.DisplayStyle = CommonComponents.DataGridViewDateTimePickerXColumn.DisplayStyles.TextAndUpDown
		Me.DataGridViewDateTimePickerXColumn1.FillWeight = 125.0!
		Me.DataGridViewDateTimePickerXColumn1.HeaderText = "Ngày chốt"
		Me.DataGridViewDateTimePickerXColumn1.Name = "DataGridViewDateTimePickerXColumn1"
		Me.DataGridViewDateTimePickerXColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
		Me.DataGridViewDateTimePickerXColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
		Me.DataGridViewDateTimePickerXColumn1.ToolTipText = "Ngày chốt tồn quỹ"
		Me.DataGridViewDateTimePickerXColumn1.Width = 125
		'
		'DataGridViewTextBoxColumn1
		'
		Me.DataGridViewTextBoxColumn1.DataPropertyName = "ngay"
		DataGridViewCellStyle3.Format = "dd/MM/yyyy HH:mm:ss"
		Me.DataGridViewTextBoxColumn1.DefaultCellStyle = DataGridViewCellStyle3
		Me.DataGridViewTextBoxColumn1.FillWeight = 110.0!
		Me.DataGridViewTextBoxColumn1.HeaderText = "Ngày chốt"
		Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
		Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
		Me.DataGridViewTextBoxColumn1.ToolTipText = "Ngày chốt tồn quỹ"
		Me.DataGridViewTextBoxColumn1.Width = 110
		'
		'pnlHeader
		'
		Me.pnlHeader.Controls.Add(Me.btnXemLuuVet)
		Me.pnlHeader.Controls.Add(Me.cboLoaiSoQuy)
		Me.pnlHeader.Controls.Add(Me.Label1)
		Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
		Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
		Me.pnlHeader.Name = "pnlHeader"
		Me.pnlHeader.Size = New System.Drawing.Size(884, 30)
		Me.pnlHeader.TabIndex = 17
		'
		'cboLoaiSoQuy
		'
		Me.cboLoaiSoQuy.BackColor = System.Drawing.SystemColors.Control
		Me.cboLoaiSoQuy.DisplayMember = "description"
		Me.cboLoaiSoQuy.DropDownStyle = CommonComponents.ExTextComboBox.DropDownStyles.DropDownList
		Me.cboLoaiSoQuy.Location = New System.Drawing.Point(117, 3)
		Me.cboLoaiSoQuy.Name = "cboLoaiSoQuy"
		Me.cboLoaiSoQuy.Size = New System.Drawing.Size(223, 22)
		Me.cboLoaiSoQuy.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.StartWithEachWord
		Me.cboLoaiSoQuy.TabIndex = 1
		Me.cboLoaiSoQuy.ValueMember = "intval"
		'
		'Label1
		'
		Me.Label1.AutoSize = True
		Me.Label1.Location = New System.Drawing.Point(6, 7)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(105, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "Loại chốt sổ quỹ"
		'
		'cmsActions
		'
		Me.cmsActions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuXemAiLam})
		Me.cmsActions.Name = "cmsActions"
		Me.cmsActions.Size = New System.Drawing.Size(139, 26)
		'
		'mnuXemAiLam
		'
		Me.mnuXemAiLam.Name = "mnuXemAiLam"
		Me.mnuXemAiLam.Size = New System.Drawing.Size(138, 22)
		Me.mnuXemAiLam.Text = "Xem ai làm?"
		'
		'btnXemLuuVet
		'
		Me.btnXemLuuVet.Anchor = System.Windows.Forms.AnchorStyles.Right
		Me.btnXemLuuVet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
		Me.btnXemLuuVet.FlatAppearance.BorderSize = 0
		Me.btnXemLuuVet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
		Me.btnXemLuuVet.Image = My.Resources.View
		Me.btnXemLuuVet.Location = New System.Drawing.Point(857, 3)
		Me.btnXemLuuVet.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
		Me.btnXemLuuVet.Name = "btnXemLuuVet"
		Me.btnXemLuuVet.Size = New System.Drawing.Size(22, 22)
		Me.btnXemLuuVet.TabIndex = 5
		Me.ToolTip.SetToolTip(Me.btnXemLuuVet, "Xem toàn bộ nội dung lưu vết liên quan đến cửa sổ.")
		Me.btnXemLuuVet.UseVisualStyleBackColor = True
		'
		'frmChotSoQuy
		'
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
		Me.ClientSize = New System.Drawing.Size(884, 561)
		Me.Controls.Add(Me.dtgContent)
		Me.Controls.Add(Me.pnlHeader)
		Me.Controls.Add(Me.pnlFooter)
		Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Margin = New System.Windows.Forms.Padding(4)
		Me.Name = "frmChotSoQuy"
		Me.ShowInTaskbar = False
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Chốt sổ quỹ"
		Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
		Me.pnlFooter.ResumeLayout(False)
		Me.pnlFooter.PerformLayout()
		Me.fpnButons.ResumeLayout(False)
		CType(Me.dtgContent, System.ComponentModel.ISupportInitialize).EndInit()
		Me.pnlHeader.ResumeLayout(False)
		Me.pnlHeader.PerformLayout()
		Me.cmsActions.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
	Friend WithEvents pnlFooter As System.Windows.Forms.Panel
	Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
	Friend WithEvents btnThoat As LrSystemCore.SplitButton
	Friend WithEvents btnThem As LrSystemCore.SplitButton
	Friend WithEvents ExPanel As LrSystemCore.ExPanel
	Friend WithEvents dtgContent As System.Windows.Forms.DataGridView
	Friend WithEvents btnXoa As LrSystemCore.SplitButton
	Friend WithEvents btnSua As LrSystemCore.SplitButton
	Friend WithEvents btnLuu As LrSystemCore.SplitButton
	Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents DataGridViewDateTimePickerXColumn1 As CommonComponents.DataGridViewDateTimePickerXColumn
	Friend WithEvents dtcKySo As System.Windows.Forms.DataGridViewButtonColumn
	Friend WithEvents dtcNgayChot As CommonComponents.DataGridViewDateTimePickerXColumn
	Friend WithEvents pnlHeader As System.Windows.Forms.Panel
	Friend WithEvents cboLoaiSoQuy As CommonComponents.ExTextComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cmsActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuXemAiLam As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents btnXemLuuVet As System.Windows.Forms.Button
End Class
