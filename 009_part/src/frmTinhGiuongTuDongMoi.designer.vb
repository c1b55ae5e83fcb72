<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTinhGiuongTuDongMoi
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTinhGiuongTuDongMoi))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnThongTin = New System.Windows.Forms.Panel
        Me.txtmakcb = New LrSystemCore.LrTextBox
        Me.txttenphai = New System.Windows.Forms.TextBox
        Me.lbltenphai = New System.Windows.Forms.Label
        Me.txthoten = New System.Windows.Forms.TextBox
        Me.lblhoten = New System.Windows.Forms.Label
        Me.lblmakcb = New System.Windows.Forms.Label
        Me.pnTinhToan = New System.Windows.Forms.Panel
        Me.dgvXP = New LrSystemCore.LrDataGridView
        Me.panText1 = New System.Windows.Forms.Panel
        Me.lblText1 = New System.Windows.Forms.Label
        Me.panButton = New System.Windows.Forms.Panel
        Me.btnAuto = New System.Windows.Forms.Button
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.panText2 = New System.Windows.Forms.Panel
        Me.lblText2 = New System.Windows.Forms.Label
        Me.dgvCP = New LrSystemCore.LrDataGridView
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnThongTin.SuspendLayout()
        Me.pnTinhToan.SuspendLayout()
        CType(Me.dgvXP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panText1.SuspendLayout()
        Me.panButton.SuspendLayout()
        Me.panText2.SuspendLayout()
        CType(Me.dgvCP, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnThongTin
        '
        Me.pnThongTin.Controls.Add(Me.txtmakcb)
        Me.pnThongTin.Controls.Add(Me.txttenphai)
        Me.pnThongTin.Controls.Add(Me.lbltenphai)
        Me.pnThongTin.Controls.Add(Me.txthoten)
        Me.pnThongTin.Controls.Add(Me.lblhoten)
        Me.pnThongTin.Controls.Add(Me.lblmakcb)
        Me.pnThongTin.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnThongTin.Location = New System.Drawing.Point(0, 0)
        Me.pnThongTin.Name = "pnThongTin"
        Me.pnThongTin.Size = New System.Drawing.Size(1034, 28)
        Me.pnThongTin.TabIndex = 0
        '
        'txtmakcb
        '
        Me.txtmakcb.BackColor = System.Drawing.SystemColors.Window
        Me.txtmakcb.Location = New System.Drawing.Point(63, 3)
        Me.txtmakcb.LrCotGiaTri = "makcb"
        Me.txtmakcb.LrCotHienThi = "makcb"
        Me.txtmakcb.LrCotTimKiem = "makcb"
        Me.txtmakcb.LrDinhDangTieuDe = "makcb|H=Mã KCB|W=80;hoten|H=Tên bệnh nhân|W=FILL;tuoi|H=Tuổi|W=80"
        Me.txtmakcb.LrKichThuocLuoi = New System.Drawing.Size(400, 133)
        Me.txtmakcb.LrThongBao = ""
        Me.txtmakcb.LrTimKhongDau = False
        Me.txtmakcb.LrTuDongLaynguon = False
        Me.txtmakcb.LrXoDeChon = False
        Me.txtmakcb.MaxLength = 10
        Me.txtmakcb.Name = "txtmakcb"
        Me.txtmakcb.Size = New System.Drawing.Size(87, 22)
        Me.txtmakcb.TabIndex = 1
        Me.txtmakcb.Tag = resources.GetObject("txtmakcb.Tag")
        Me.txtmakcb.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txttenphai
        '
        Me.txttenphai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txttenphai.BackColor = System.Drawing.SystemColors.Window
        Me.txttenphai.Location = New System.Drawing.Point(906, 3)
        Me.txttenphai.Name = "txttenphai"
        Me.txttenphai.ReadOnly = True
        Me.txttenphai.Size = New System.Drawing.Size(124, 22)
        Me.txttenphai.TabIndex = 5
        Me.txttenphai.TabStop = False
        '
        'lbltenphai
        '
        Me.lbltenphai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbltenphai.AutoSize = True
        Me.lbltenphai.Location = New System.Drawing.Point(848, 6)
        Me.lbltenphai.Name = "lbltenphai"
        Me.lbltenphai.Size = New System.Drawing.Size(58, 16)
        Me.lbltenphai.TabIndex = 4
        Me.lbltenphai.Text = "Giới tính:"
        '
        'txthoten
        '
        Me.txthoten.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txthoten.BackColor = System.Drawing.SystemColors.Window
        Me.txthoten.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txthoten.Location = New System.Drawing.Point(250, 3)
        Me.txthoten.Name = "txthoten"
        Me.txthoten.ReadOnly = True
        Me.txthoten.Size = New System.Drawing.Size(598, 22)
        Me.txthoten.TabIndex = 3
        Me.txthoten.TabStop = False
        '
        'lblhoten
        '
        Me.lblhoten.AutoSize = True
        Me.lblhoten.Location = New System.Drawing.Point(150, 6)
        Me.lblhoten.Name = "lblhoten"
        Me.lblhoten.Size = New System.Drawing.Size(100, 16)
        Me.lblhoten.TabIndex = 2
        Me.lblhoten.Text = "Tên bệnh nhân:"
        '
        'lblmakcb
        '
        Me.lblmakcb.AutoSize = True
        Me.lblmakcb.Location = New System.Drawing.Point(4, 6)
        Me.lblmakcb.Name = "lblmakcb"
        Me.lblmakcb.Size = New System.Drawing.Size(59, 16)
        Me.lblmakcb.TabIndex = 0
        Me.lblmakcb.Text = "Mã KCB:"
        '
        'pnTinhToan
        '
        Me.pnTinhToan.Controls.Add(Me.dgvXP)
        Me.pnTinhToan.Controls.Add(Me.panText1)
        Me.pnTinhToan.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTinhToan.Location = New System.Drawing.Point(0, 28)
        Me.pnTinhToan.Name = "pnTinhToan"
        Me.pnTinhToan.Size = New System.Drawing.Size(1034, 165)
        Me.pnTinhToan.TabIndex = 1
        '
        'dgvXP
        '
        Me.dgvXP.AllowUserToAddRows = False
        Me.dgvXP.AllowUserToDeleteRows = False
        Me.dgvXP.AllowUserToResizeColumns = False
        Me.dgvXP.AllowUserToResizeRows = False
        Me.dgvXP.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvXP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvXP.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvXP.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvXP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvXP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvXP.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvXP.GridColor = System.Drawing.Color.LightGray
        Me.dgvXP.Location = New System.Drawing.Point(0, 26)
        Me.dgvXP.LrDangVaoDong = False
        Me.dgvXP.LrDangVaoO = False
        Me.dgvXP.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvXP.MultiSelect = False
        Me.dgvXP.Name = "dgvXP"
        Me.dgvXP.ReadOnly = True
        Me.dgvXP.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvXP.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvXP.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvXP.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvXP.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvXP.Size = New System.Drawing.Size(1034, 139)
        Me.dgvXP.TabIndex = 1
        '
        'panText1
        '
        Me.panText1.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.panText1.Controls.Add(Me.lblText1)
        Me.panText1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panText1.Location = New System.Drawing.Point(0, 0)
        Me.panText1.Name = "panText1"
        Me.panText1.Size = New System.Drawing.Size(1034, 26)
        Me.panText1.TabIndex = 0
        '
        'lblText1
        '
        Me.lblText1.AutoSize = True
        Me.lblText1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText1.ForeColor = System.Drawing.Color.White
        Me.lblText1.Location = New System.Drawing.Point(5, 4)
        Me.lblText1.Name = "lblText1"
        Me.lblText1.Size = New System.Drawing.Size(275, 18)
        Me.lblText1.TabIndex = 0
        Me.lblText1.Text = "THÔNG TIN XẾP PHÒNG GIƯỜNG"
        '
        'panButton
        '
        Me.panButton.Controls.Add(Me.btnAuto)
        Me.panButton.Controls.Add(Me.btnEdit)
        Me.panButton.Controls.Add(Me.btnDelete)
        Me.panButton.Controls.Add(Me.btnClose)
        Me.panButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panButton.Location = New System.Drawing.Point(0, 545)
        Me.panButton.Name = "panButton"
        Me.panButton.Padding = New System.Windows.Forms.Padding(3)
        Me.panButton.Size = New System.Drawing.Size(1034, 36)
        Me.panButton.TabIndex = 3
        '
        'btnAuto
        '
        Me.btnAuto.AutoSize = True
        Me.btnAuto.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnAuto.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnAuto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAuto.Image = Global.My.Resources.Resources.magic
        Me.btnAuto.Location = New System.Drawing.Point(619, 3)
        Me.btnAuto.Name = "btnAuto"
        Me.btnAuto.Size = New System.Drawing.Size(135, 30)
        Me.btnAuto.TabIndex = 0
        Me.btnAuto.Text = "Tính tự động (F6)"
        Me.btnAuto.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnAuto.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.AutoSize = True
        Me.btnEdit.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Image = Global.My.Resources.Resources.Edit
        Me.btnEdit.Location = New System.Drawing.Point(754, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(86, 30)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Sửa (F4)"
        Me.btnEdit.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.AutoSize = True
        Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Image = Global.My.Resources.Resources.Xoa
        Me.btnDelete.Location = New System.Drawing.Point(840, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(86, 30)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Xóa (F8)"
        Me.btnDelete.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip1.SetToolTip(Me.btnDelete, "Dữ thêm Ctrl để xóa hết")
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.AutoSize = True
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = Global.My.Resources.Resources.Thoat
        Me.btnClose.Location = New System.Drawing.Point(926, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(105, 30)
        Me.btnClose.TabIndex = 3
        Me.btnClose.Text = "&Thoát (Esc)"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'panText2
        '
        Me.panText2.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.panText2.Controls.Add(Me.lblText2)
        Me.panText2.Dock = System.Windows.Forms.DockStyle.Top
        Me.panText2.Location = New System.Drawing.Point(0, 193)
        Me.panText2.Name = "panText2"
        Me.panText2.Size = New System.Drawing.Size(1034, 26)
        Me.panText2.TabIndex = 1
        '
        'lblText2
        '
        Me.lblText2.AutoSize = True
        Me.lblText2.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblText2.ForeColor = System.Drawing.Color.White
        Me.lblText2.Location = New System.Drawing.Point(5, 4)
        Me.lblText2.Name = "lblText2"
        Me.lblText2.Size = New System.Drawing.Size(236, 18)
        Me.lblText2.TabIndex = 0
        Me.lblText2.Text = "CHI PHÍ THEO KHOA PHÒNG"
        '
        'dgvCP
        '
        Me.dgvCP.AllowUserToAddRows = False
        Me.dgvCP.AllowUserToDeleteRows = False
        Me.dgvCP.AllowUserToResizeColumns = False
        Me.dgvCP.AllowUserToResizeRows = False
        Me.dgvCP.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvCP.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvCP.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvCP.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvCP.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvCP.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvCP.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvCP.GridColor = System.Drawing.Color.LightGray
        Me.dgvCP.Location = New System.Drawing.Point(0, 219)
        Me.dgvCP.LrDangVaoDong = False
        Me.dgvCP.LrDangVaoO = False
        Me.dgvCP.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvCP.MultiSelect = False
        Me.dgvCP.Name = "dgvCP"
        Me.dgvCP.ReadOnly = True
        Me.dgvCP.RowHeadersWidth = 24
        Me.dgvCP.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvCP.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvCP.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvCP.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvCP.Size = New System.Drawing.Size(1034, 326)
        Me.dgvCP.TabIndex = 2
        '
        'frmTinhGiuongTuDongMoi
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1034, 581)
        Me.Controls.Add(Me.dgvCP)
        Me.Controls.Add(Me.panText2)
        Me.Controls.Add(Me.panButton)
        Me.Controls.Add(Me.pnTinhToan)
        Me.Controls.Add(Me.pnThongTin)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTinhGiuongTuDongMoi"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tính tiền giường tự động"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnThongTin.ResumeLayout(False)
        Me.pnThongTin.PerformLayout()
        Me.pnTinhToan.ResumeLayout(False)
        CType(Me.dgvXP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panText1.ResumeLayout(False)
        Me.panText1.PerformLayout()
        Me.panButton.ResumeLayout(False)
        Me.panButton.PerformLayout()
        Me.panText2.ResumeLayout(False)
        Me.panText2.PerformLayout()
        CType(Me.dgvCP, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnThongTin As System.Windows.Forms.Panel
    Friend WithEvents txtmakcb As LrSystemCore.LrTextBox
    Friend WithEvents txttenphai As System.Windows.Forms.TextBox
    Friend WithEvents lbltenphai As System.Windows.Forms.Label
    Friend WithEvents txthoten As System.Windows.Forms.TextBox
    Friend WithEvents lblhoten As System.Windows.Forms.Label
    Friend WithEvents lblmakcb As System.Windows.Forms.Label
    Friend WithEvents pnTinhToan As System.Windows.Forms.Panel
    Friend WithEvents panText1 As System.Windows.Forms.Panel
    Friend WithEvents lblText1 As System.Windows.Forms.Label
    Friend WithEvents dgvXP As LrSystemCore.LrDataGridView
    Friend WithEvents panButton As System.Windows.Forms.Panel
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnAuto As System.Windows.Forms.Button
    Friend WithEvents panText2 As System.Windows.Forms.Panel
    Friend WithEvents lblText2 As System.Windows.Forms.Label
    Friend WithEvents dgvCP As LrSystemCore.LrDataGridView
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
End Class
