<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChonQuariMex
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.lblKeNgang = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.pnQuariMex = New System.Windows.Forms.Panel()
        Me.pnYLenh = New System.Windows.Forms.Panel()
        Me.dgvYLenh = New LrSystemCore.LrDataGridView()
        Me.dgvQuariMex = New LrSystemCore.LrDataGridView()
        Me.pnTieuDe = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblTieuDe = New System.Windows.Forms.Label()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.ucHC = New LrHelperCore.uc_HanhChinh()
        Me.pnQuariMex.SuspendLayout()
        Me.pnYLenh.SuspendLayout()
        CType(Me.dgvYLenh, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvQuariMex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTieuDe.SuspendLayout()
        Me.pnNutBam.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.LrSystemCore.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(710, 2)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(81, 37)
        Me.btnLuu.TabIndex = 3
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.LrSystemCore.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(624, 2)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(84, 37)
        Me.btnSua.TabIndex = 2
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'lblKeNgang
        '
        Me.lblKeNgang.BackColor = System.Drawing.Color.Gainsboro
        Me.lblKeNgang.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblKeNgang.Name = "lblKeNgang"
        Me.lblKeNgang.Size = New System.Drawing.Size(1000, 1)
        Me.lblKeNgang.TabIndex = 11
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(885, 2)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(112, 37)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'pnQuariMex
        '
        Me.pnQuariMex.Controls.Add(Me.pnYLenh)
        Me.pnQuariMex.Controls.Add(Me.dgvQuariMex)
        Me.pnQuariMex.Controls.Add(Me.pnTieuDe)
        Me.pnQuariMex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnQuariMex.Location = New System.Drawing.Point(0, 134)
        Me.pnQuariMex.Margin = New System.Windows.Forms.Padding(4)
        Me.pnQuariMex.Name = "pnQuariMex"
        Me.pnQuariMex.Size = New System.Drawing.Size(1000, 382)
        Me.pnQuariMex.TabIndex = 4
        '
        'pnYLenh
        '
        Me.pnYLenh.Controls.Add(Me.dgvYLenh)
        Me.pnYLenh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnYLenh.Location = New System.Drawing.Point(468, 34)
        Me.pnYLenh.Name = "pnYLenh"
        Me.pnYLenh.Size = New System.Drawing.Size(532, 348)
        Me.pnYLenh.TabIndex = 2
        '
        'dgvYLenh
        '
        Me.dgvYLenh.AllowUserToAddRows = False
        Me.dgvYLenh.AllowUserToDeleteRows = False
        Me.dgvYLenh.AllowUserToResizeColumns = False
        Me.dgvYLenh.AllowUserToResizeRows = False
        Me.dgvYLenh.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvYLenh.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvYLenh.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvYLenh.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvYLenh.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvYLenh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvYLenh.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvYLenh.GridColor = System.Drawing.Color.LightGray
        Me.dgvYLenh.Location = New System.Drawing.Point(0, 0)
        Me.dgvYLenh.LrDangVaoDong = False
        Me.dgvYLenh.LrDangVaoO = False
        Me.dgvYLenh.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvYLenh.MultiSelect = False
        Me.dgvYLenh.Name = "dgvYLenh"
        Me.dgvYLenh.RowHeadersVisible = False
        Me.dgvYLenh.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvYLenh.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvYLenh.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvYLenh.Size = New System.Drawing.Size(532, 348)
        Me.dgvYLenh.TabIndex = 2
        '
        'dgvQuariMex
        '
        Me.dgvQuariMex.AllowUserToAddRows = False
        Me.dgvQuariMex.AllowUserToDeleteRows = False
        Me.dgvQuariMex.AllowUserToResizeColumns = False
        Me.dgvQuariMex.AllowUserToResizeRows = False
        Me.dgvQuariMex.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvQuariMex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvQuariMex.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvQuariMex.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvQuariMex.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvQuariMex.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvQuariMex.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvQuariMex.GridColor = System.Drawing.Color.LightGray
        Me.dgvQuariMex.Location = New System.Drawing.Point(0, 34)
        Me.dgvQuariMex.LrDangVaoDong = False
        Me.dgvQuariMex.LrDangVaoO = False
        Me.dgvQuariMex.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvQuariMex.MultiSelect = False
        Me.dgvQuariMex.Name = "dgvQuariMex"
        Me.dgvQuariMex.ReadOnly = True
        Me.dgvQuariMex.RowHeadersVisible = False
        Me.dgvQuariMex.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvQuariMex.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvQuariMex.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvQuariMex.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvQuariMex.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvQuariMex.Size = New System.Drawing.Size(468, 348)
        Me.dgvQuariMex.TabIndex = 1
        '
        'pnTieuDe
        '
        Me.pnTieuDe.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe.Controls.Add(Me.Label1)
        Me.pnTieuDe.Controls.Add(Me.lblTieuDe)
        Me.pnTieuDe.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe.ForeColor = System.Drawing.Color.White
        Me.pnTieuDe.Location = New System.Drawing.Point(0, 0)
        Me.pnTieuDe.Margin = New System.Windows.Forms.Padding(4)
        Me.pnTieuDe.Name = "pnTieuDe"
        Me.pnTieuDe.Size = New System.Drawing.Size(1000, 34)
        Me.pnTieuDe.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(680, 5)
        Me.Label1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(67, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Y LỆNH"
        '
        'lblTieuDe
        '
        Me.lblTieuDe.AutoSize = True
        Me.lblTieuDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe.Location = New System.Drawing.Point(139, 5)
        Me.lblTieuDe.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblTieuDe.Name = "lblTieuDe"
        Me.lblTieuDe.Size = New System.Drawing.Size(141, 18)
        Me.lblTieuDe.TabIndex = 0
        Me.lblTieuDe.Text = "DIỄN BIẾN BỆNH"
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.LrSystemCore.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(793, 2)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(4)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(90, 37)
        Me.btnXoa.TabIndex = 4
        Me.btnXoa.Text = "Xoá (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.btnSua)
        Me.pnNutBam.Controls.Add(Me.lblKeNgang)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 516)
        Me.pnNutBam.Margin = New System.Windows.Forms.Padding(4)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(1000, 41)
        Me.pnNutBam.TabIndex = 5
        '
        'ucHC
        '
        Me.ucHC.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucHC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucHC.Location = New System.Drawing.Point(0, 0)
        Me.ucHC.LrHienKiemTra = False
        Me.ucHC.LrHienPhongBenh = False
        Me.ucHC.LrHienTheDiaChi = False
        Me.ucHC.LrHienTheSo = False
        Me.ucHC.LrHienVien = "0001"
        Me.ucHC.Margin = New System.Windows.Forms.Padding(4, 5, 4, 5)
        Me.ucHC.Name = "ucHC"
        Me.ucHC.Size = New System.Drawing.Size(1000, 134)
        Me.ucHC.TabIndex = 3
        '
        'frmChonQuariMex
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 557)
        Me.Controls.Add(Me.pnQuariMex)
        Me.Controls.Add(Me.ucHC)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmChonQuariMex"
        Me.ShowInTaskbar = False
        Me.Text = "Chọn Diễn Biến"
        Me.pnQuariMex.ResumeLayout(False)
        Me.pnYLenh.ResumeLayout(False)
        CType(Me.dgvYLenh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvQuariMex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTieuDe.ResumeLayout(False)
        Me.pnTieuDe.PerformLayout()
        Me.pnNutBam.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents lblKeNgang As System.Windows.Forms.Label
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents pnQuariMex As System.Windows.Forms.Panel
    Friend WithEvents dgvQuariMex As LrSystemCore.LrDataGridView
    Friend WithEvents pnTieuDe As System.Windows.Forms.Panel
    Friend WithEvents lblTieuDe As System.Windows.Forms.Label
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents ucHC As LrHelperCore.uc_HanhChinh
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnYLenh As System.Windows.Forms.Panel
    Friend WithEvents dgvYLenh As LrSystemCore.LrDataGridView
End Class
