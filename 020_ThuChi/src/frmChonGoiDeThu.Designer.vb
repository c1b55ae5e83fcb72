<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChonGoiDeThu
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChonGoiDeThu))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.pnlTimPhieu = New System.Windows.Forms.FlowLayoutPanel
        Me.lblTimPhieu = New System.Windows.Forms.Label
        Me.dtgContent = New System.Windows.Forms.DataGridView
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.grsTimPhieu = New LrSystemCore.GridSearch
        Me.btnThoat = New LrSystemCore.SplitButton
        Me.btnChon = New LrSystemCore.SplitButton
        Me.expCheck = New LrSystemCore.GridMultiCheckProvider
        Me.dtcChon = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.dtcTenGoi = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoPhieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNgay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcButton = New System.Windows.Forms.DataGridViewButtonColumn
        Me.pnlFooter.SuspendLayout()
        Me.pnlTimPhieu.SuspendLayout()
        CType(Me.dtgContent, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fpnButons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.pnlTimPhieu)
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 209)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(451, 36)
        Me.pnlFooter.TabIndex = 2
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
        Me.pnlTimPhieu.Size = New System.Drawing.Size(163, 36)
        Me.pnlTimPhieu.TabIndex = 498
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
        'dtgContent
        '
        Me.dtgContent.AllowUserToAddRows = False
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
        Me.dtgContent.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcChon, Me.dtcTenGoi, Me.dtcSoPhieu, Me.dtcNgay, Me.dtcButton})
        Me.dtgContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgContent.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.dtgContent.EnableHeadersVisualStyles = False
        Me.dtgContent.Location = New System.Drawing.Point(0, 0)
        Me.dtgContent.Name = "dtgContent"
        Me.dtgContent.ReadOnly = True
        Me.dtgContent.RowHeadersVisible = False
        Me.dtgContent.Size = New System.Drawing.Size(451, 209)
        Me.dtgContent.TabIndex = 3
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnChon)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(373, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(78, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "tengoi"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Tên gói"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Tên gói chi phí"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn2.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 85
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngay"
        DataGridViewCellStyle2.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle2
        Me.DataGridViewTextBoxColumn3.FillWeight = 115.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Width = 115
        '
        'grsTimPhieu
        '
        Me.grsTimPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimPhieu.DataGridView = Me.dtgContent
        Me.grsTimPhieu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimPhieu.Location = New System.Drawing.Point(40, 7)
        Me.grsTimPhieu.Margin = New System.Windows.Forms.Padding(3, 7, 0, 3)
        Me.grsTimPhieu.Name = "grsTimPhieu"
        Me.grsTimPhieu.Size = New System.Drawing.Size(120, 22)
        Me.grsTimPhieu.TabIndex = 1
        Me.grsTimPhieu.WatermarkText = "Tìm gói..."
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = My.Resources.Resources.Thoat
        Me.btnThoat.Location = New System.Drawing.Point(40, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(35, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 5
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnChon
        '
        Me.btnChon.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChon.Image = My.Resources.Resources.Done
        Me.btnChon.Location = New System.Drawing.Point(3, 3)
        Me.btnChon.Name = "btnChon"
        Me.btnChon.Size = New System.Drawing.Size(34, 30)
        Me.btnChon.SplitButtonVisible = False
        Me.btnChon.SplitImage = CType(resources.GetObject("btnChon.SplitImage"), System.Drawing.Image)
        Me.btnChon.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnChon, "Chọn (F2)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Chọn gói chi phí")
        Me.btnChon.UseVisualStyleBackColor = True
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
        Me.dtcChon.ToolTipText = "Chọn / bỏ chọn tất cả"
        Me.dtcChon.Width = 41
        '
        'dtcTenGoi
        '
        Me.dtcTenGoi.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTenGoi.DataPropertyName = "tengoi"
        Me.dtcTenGoi.HeaderText = "Tên gói"
        Me.dtcTenGoi.Name = "dtcTenGoi"
        Me.dtcTenGoi.ReadOnly = True
        Me.dtcTenGoi.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcTenGoi.ToolTipText = "Tên gói chi phí"
        '
        'dtcSoPhieu
        '
        Me.dtcSoPhieu.DataPropertyName = "sophieu"
        Me.dtcSoPhieu.FillWeight = 85.0!
        Me.dtcSoPhieu.HeaderText = "Số phiếu"
        Me.dtcSoPhieu.Name = "dtcSoPhieu"
        Me.dtcSoPhieu.ReadOnly = True
        Me.dtcSoPhieu.Width = 85
        '
        'dtcNgay
        '
        Me.dtcNgay.DataPropertyName = "ngay"
        DataGridViewCellStyle3.Format = "dd/MM/yyyy HH:mm"
        Me.dtcNgay.DefaultCellStyle = DataGridViewCellStyle3
        Me.dtcNgay.FillWeight = 115.0!
        Me.dtcNgay.HeaderText = "Ngày"
        Me.dtcNgay.Name = "dtcNgay"
        Me.dtcNgay.ReadOnly = True
        Me.dtcNgay.Width = 115
        '
        'dtcButton
        '
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.dtcButton.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtcButton.FillWeight = 40.0!
        Me.dtcButton.HeaderText = "Thu"
        Me.dtcButton.Name = "dtcButton"
        Me.dtcButton.ReadOnly = True
        Me.dtcButton.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcButton.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcButton.Text = ""
        Me.dtcButton.ToolTipText = "Chọn nhanh chỉ gói tương ứng để thu"
        Me.dtcButton.Width = 40
        '
        'frmChonGoiDeThu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(451, 245)
        Me.Controls.Add(Me.dtgContent)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmChonGoiDeThu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Chọn gói chi phí để thu"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.pnlTimPhieu.ResumeLayout(False)
        Me.pnlTimPhieu.PerformLayout()
        CType(Me.dtgContent, System.ComponentModel.ISupportInitialize).EndInit()
        Me.fpnButons.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlTimPhieu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTimPhieu As System.Windows.Forms.Label
    Friend WithEvents grsTimPhieu As LrSystemCore.GridSearch
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As LrSystemCore.SplitButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnChon As LrSystemCore.SplitButton
    Friend WithEvents dtgContent As System.Windows.Forms.DataGridView
    Friend WithEvents expCheck As LrSystemCore.GridMultiCheckProvider
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcTenGoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoPhieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcButton As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
