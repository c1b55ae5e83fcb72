<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNguonTienThu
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNguonTienThu))
        Me.pnlFooter = New System.Windows.Forms.Panel
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtgNguonTien = New System.Windows.Forms.DataGridView
        Me.cmsNguonTamThu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuLayTamThu = New System.Windows.Forms.ToolStripMenuItem
        Me.cmsTruTienGoi = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuLayTienGoi = New System.Windows.Forms.ToolStripMenuItem
        Me.grgNguonTien = New CommonComponents.GridGrouper(Me.components)
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcNguonThu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.dtcSoTien = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.btnLuu = New LrSystemCore.ExPanelSplitButton
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        CType(Me.dtgNguonTien, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsNguonTamThu.SuspendLayout()
        Me.cmsTruTienGoi.SuspendLayout()
        Me.btnLuu.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 275)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(341, 36)
        Me.pnlFooter.TabIndex = 2
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnLuu)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(235, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(106, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'dtgNguonTien
        '
        Me.dtgNguonTien.AllowUserToAddRows = False
        Me.dtgNguonTien.AllowUserToResizeRows = False
        Me.dtgNguonTien.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgNguonTien.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgNguonTien.ColumnHeadersHeight = 28
        Me.dtgNguonTien.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgNguonTien.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcNguonThu, Me.dtcSoTien})
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgNguonTien.DefaultCellStyle = DataGridViewCellStyle2
        Me.dtgNguonTien.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgNguonTien.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgNguonTien.EnableHeadersVisualStyles = False
        Me.dtgNguonTien.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgNguonTien.Location = New System.Drawing.Point(0, 0)
        Me.dtgNguonTien.Name = "dtgNguonTien"
        Me.dtgNguonTien.RowHeadersVisible = False
        Me.dtgNguonTien.RowHeadersWidth = 24
        Me.dtgNguonTien.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgNguonTien.Size = New System.Drawing.Size(341, 275)
        Me.dtgNguonTien.TabIndex = 6
        '
        'cmsNguonTamThu
        '
        Me.cmsNguonTamThu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayTamThu})
        Me.cmsNguonTamThu.Name = "cmsNguonTamThu"
        Me.cmsNguonTamThu.Size = New System.Drawing.Size(260, 26)
        '
        'mnuLayTamThu
        '
        Me.mnuLayTamThu.Name = "mnuLayTamThu"
        Me.mnuLayTamThu.Size = New System.Drawing.Size(259, 22)
        Me.mnuLayTamThu.Text = "Lấy tất cả tiền tạm thu chưa đối trừ"
        '
        'cmsTruTienGoi
        '
        Me.cmsTruTienGoi.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuLayTienGoi})
        Me.cmsTruTienGoi.Name = "cmsTruTienGoi"
        Me.cmsTruTienGoi.Size = New System.Drawing.Size(238, 48)
        '
        'mnuLayTienGoi
        '
        Me.mnuLayTienGoi.Name = "mnuLayTienGoi"
        Me.mnuLayTienGoi.Size = New System.Drawing.Size(237, 22)
        Me.mnuLayTienGoi.Text = "Lấy tất cả tiền còn lại trong gói"
        '
        'grgNguonTien
        '
        Me.grgNguonTien.AutoSummary = False
        Me.grgNguonTien.DataGridView = Me.dtgNguonTien
        Me.grgNguonTien.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgNguonTien.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgNguonTien.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "tennguonthu"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Nguồn tiền"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Nguồn tiền"
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "giadichvu"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn2.HeaderText = "Số tiền"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ToolTipText = "Số tiền thu"
        '
        'dtcNguonThu
        '
        Me.dtcNguonThu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcNguonThu.DataPropertyName = "tennguontien"
        Me.dtcNguonThu.HeaderText = "Nguồn tiền"
        Me.dtcNguonThu.Name = "dtcNguonThu"
        Me.dtcNguonThu.ReadOnly = True
        Me.dtcNguonThu.ToolTipText = "Nguồn tiền"
        '
        'dtcSoTien
        '
        Me.dtcSoTien.DataPropertyName = "sotien"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.dtcSoTien.DefaultCellStyle = DataGridViewCellStyle4
        Me.dtcSoTien.HeaderText = "Số tiền"
        Me.dtcSoTien.Name = "dtcSoTien"
        Me.dtcSoTien.ToolTipText = "Số tiền thu"
        '
        'btnLuu
        '
        '
        'btnLuu.ExPanel
        '
        Me.btnLuu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnLuu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLuu.ExPanel.Location = New System.Drawing.Point(305, 12)
        Me.btnLuu.ExPanel.Name = "ExPanel"
        Me.btnLuu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnLuu.ExPanel.Size = New System.Drawing.Size(300, 250)
        Me.btnLuu.ExPanel.TabIndex = 0
        Me.btnLuu.ExPanelSize = New System.Drawing.Size(300, 250)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.Image = My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(3, 3)
        Me.btnLuu.MaximumSize = New System.Drawing.Size(100, 30)
        Me.btnLuu.MinimumSize = New System.Drawing.Size(100, 30)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnLuu.Size = New System.Drawing.Size(100, 30)
        Me.btnLuu.SplitButtonVisible = False
        Me.btnLuu.SplitImage = CType(resources.GetObject("btnLuu.SplitImage"), System.Drawing.Image)
        Me.btnLuu.TabIndex = 3
        Me.btnLuu.Text = "&Lưu (F2)"
        Me.btnLuu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnLuu, "Lưu dữ liệu")
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'frmNguonTienThu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(341, 311)
        Me.Controls.Add(Me.dtgNguonTien)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmNguonTienThu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nguồn tiền thu"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        CType(Me.dtgNguonTien, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsNguonTamThu.ResumeLayout(False)
        Me.cmsTruTienGoi.ResumeLayout(False)
        Me.btnLuu.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnLuu As LrSystemCore.ExPanelSplitButton
    Friend WithEvents dtgNguonTien As System.Windows.Forms.DataGridView
    Friend WithEvents dtcNguonThu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoTien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grgNguonTien As CommonComponents.GridGrouper
    Friend WithEvents cmsNguonTamThu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuLayTamThu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsTruTienGoi As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuLayTienGoi As System.Windows.Forms.ToolStripMenuItem
End Class
