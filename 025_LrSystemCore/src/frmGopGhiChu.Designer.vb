<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGopGhiChu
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
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dgvYLenh = New LrSystemCore.LrDataGridView()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.lblKeNgang = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.oGridGrouper = New LrSystemCore.GridGrouper(Me.components)
        CType(Me.dgvYLenh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnNutBam.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgvYLenh
        '
        Me.dgvYLenh.AllowUserToAddRows = False
        Me.dgvYLenh.AllowUserToDeleteRows = False
        Me.dgvYLenh.AllowUserToResizeColumns = False
        Me.dgvYLenh.AllowUserToResizeRows = False
        Me.dgvYLenh.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvYLenh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvYLenh.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvYLenh.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        Me.dgvYLenh.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvYLenh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvYLenh.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvYLenh.GridColor = System.Drawing.Color.LightGray
        Me.dgvYLenh.Location = New System.Drawing.Point(0, 0)
        Me.dgvYLenh.LrDangVaoDong = False
        Me.dgvYLenh.LrDangVaoO = False
        Me.dgvYLenh.LrDanhSoDong = False
        Me.dgvYLenh.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvYLenh.MultiSelect = False
        Me.dgvYLenh.Name = "dgvYLenh"
        Me.dgvYLenh.RowHeadersWidth = 24
        Me.dgvYLenh.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvYLenh.Size = New System.Drawing.Size(788, 355)
        Me.dgvYLenh.TabIndex = 0
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.lblKeNgang)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 355)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(788, 40)
        Me.pnNutBam.TabIndex = 1
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.LrSystemCore.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(566, 5)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(110, 30)
        Me.btnXoa.TabIndex = 2
        Me.btnXoa.Text = "Xoá gộp (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'lblKeNgang
        '
        Me.lblKeNgang.BackColor = System.Drawing.Color.Gainsboro
        Me.lblKeNgang.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang.Name = "lblKeNgang"
        Me.lblKeNgang.Size = New System.Drawing.Size(788, 1)
        Me.lblKeNgang.TabIndex = 0
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(676, 5)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 3
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.LrSystemCore.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(456, 5)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(110, 30)
        Me.btnLuu.TabIndex = 1
        Me.btnLuu.Text = "Lưu gộp (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'oGridGrouper
        '
        Me.oGridGrouper.DataGridView = Me.dgvYLenh
        Me.oGridGrouper.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.oGridGrouper.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.oGridGrouper.GroupHeaderContentCellsHandled = LrSystemCore.GridGrouper.ContentCelllHandeds.HasHeader
        Me.oGridGrouper.GroupHeaderContentColumns = "dgvcchon"
        Me.oGridGrouper.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.oGridGrouper.GroupHeaderTextOffset = 40
        Me.oGridGrouper.GroupOn = "magop"
        Me.oGridGrouper.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'frmGopGhiChu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(788, 395)
        Me.Controls.Add(Me.dgvYLenh)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmGopGhiChu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Gộp nhóm ghi chú"
        CType(Me.dgvYLenh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnNutBam.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dgvYLenh As LrSystemCore.LrDataGridView
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents lblKeNgang As System.Windows.Forms.Label
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents oGridGrouper As LrSystemCore.GridGrouper
End Class
