<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThietLapKhungGio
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThietLapKhungGio))
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New LrSystemCore.SplitButton()
        Me.btnOk = New LrSystemCore.SplitButton()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.dtgKhungGio = New System.Windows.Forms.DataGridView()
        Me.dtcTuGio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcDenGio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtcXoa = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        CType(Me.dtgKhungGio, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 206)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(275, 36)
        Me.pnlFooter.TabIndex = 2
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnOk)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(56, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(219, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.Image = My.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(111, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.Text = "Thoát (&Esc)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThoat, "Thoát (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnOk.Image = My.Resources.Done
        Me.btnOk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnOk.Location = New System.Drawing.Point(3, 3)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(105, 30)
        Me.btnOk.SplitButtonVisible = False
        Me.btnOk.SplitImage = CType(resources.GetObject("btnOk.SplitImage"), System.Drawing.Image)
        Me.btnOk.TabIndex = 6
        Me.btnOk.Text = "OK (F2)"
        Me.btnOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnOk, "OK (F2)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Lưu thiết lập khung giờ và đóng cửa sổ.")
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'dtgKhungGio
        '
        Me.dtgKhungGio.AllowUserToResizeRows = False
        Me.dtgKhungGio.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle11.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgKhungGio.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle11
        Me.dtgKhungGio.ColumnHeadersHeight = 28
        Me.dtgKhungGio.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgKhungGio.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcTuGio, Me.dtcDenGio, Me.dtcXoa})
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle13.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgKhungGio.DefaultCellStyle = DataGridViewCellStyle13
        Me.dtgKhungGio.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgKhungGio.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgKhungGio.EnableHeadersVisualStyles = False
        Me.dtgKhungGio.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgKhungGio.Location = New System.Drawing.Point(0, 0)
        Me.dtgKhungGio.Name = "dtgKhungGio"
        Me.dtgKhungGio.RowHeadersVisible = False
        Me.dtgKhungGio.RowHeadersWidth = 24
        Me.dtgKhungGio.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgKhungGio.Size = New System.Drawing.Size(275, 206)
        Me.dtgKhungGio.TabIndex = 4
        '
        'dtcTuGio
        '
        Me.dtcTuGio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcTuGio.DataPropertyName = "tugio"
        Me.dtcTuGio.HeaderText = "Từ giờ"
        Me.dtcTuGio.Name = "dtcTuGio"
        Me.dtcTuGio.ToolTipText = "Từ giờ"
        '
        'dtcDenGio
        '
        Me.dtcDenGio.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dtcDenGio.DataPropertyName = "dengio"
        Me.dtcDenGio.HeaderText = "Đến giờ"
        Me.dtcDenGio.Name = "dtcDenGio"
        Me.dtcDenGio.ToolTipText = "Đến giờ"
        '
        'dtcXoa
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle12.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.dtcXoa.DefaultCellStyle = DataGridViewCellStyle12
        Me.dtcXoa.FillWeight = 40.0!
        Me.dtcXoa.HeaderText = ""
        Me.dtcXoa.Name = "dtcXoa"
        Me.dtcXoa.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcXoa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcXoa.ToolTipText = "Bấm vào nút trên dòng tương ứng để xóa dòng thiết lập"
        Me.dtcXoa.Width = 40
        '
        'frmThietLapKhungGio
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(275, 242)
        Me.Controls.Add(Me.dtgKhungGio)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThietLapKhungGio"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Thiết lập khung giờ"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        CType(Me.dtgKhungGio, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As LrSystemCore.SplitButton
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnOk As LrSystemCore.SplitButton
    Friend WithEvents dtgKhungGio As System.Windows.Forms.DataGridView
    Friend WithEvents dtcTuGio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDenGio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcXoa As System.Windows.Forms.DataGridViewButtonColumn
End Class
