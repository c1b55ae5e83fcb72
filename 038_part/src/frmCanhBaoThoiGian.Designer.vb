<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCanhBaoThoiGian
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnTieptuc = New System.Windows.Forms.Button()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.dtgShow = New System.Windows.Forms.DataGridView()
        Me.cldv = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clbs = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clktv = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clins = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clmakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clhoten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cltuoi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmaview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cltendichvu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clngayth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clngayLam = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmathanhtoanct = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmahh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1.SuspendLayout()
        CType(Me.dtgShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnTieptuc)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.btnThoat)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 315)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(952, 38)
        Me.Panel1.TabIndex = 0
        '
        'btnTieptuc
        '
        Me.btnTieptuc.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnTieptuc.Image = Global.My.Resources.Resources.Luu
        Me.btnTieptuc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTieptuc.Location = New System.Drawing.Point(754, 0)
        Me.btnTieptuc.Margin = New System.Windows.Forms.Padding(4)
        Me.btnTieptuc.Name = "btnTieptuc"
        Me.btnTieptuc.Size = New System.Drawing.Size(103, 38)
        Me.btnTieptuc.TabIndex = 2
        Me.btnTieptuc.Text = "Tiếp tục"
        Me.btnTieptuc.UseVisualStyleBackColor = True
        Me.btnTieptuc.Visible = False
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.ForeColor = System.Drawing.Color.Red
        Me.lblStatus.Location = New System.Drawing.Point(7, 10)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(410, 16)
        Me.lblStatus.TabIndex = 1
        Me.lblStatus.Text = "Thời gian lập kết quả của dịch vụ này đang trùng với các dịch vụ trên"
        '
        'btnThoat
        '
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(857, 0)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(95, 38)
        Me.btnThoat.TabIndex = 0
        Me.btnThoat.Text = "Thoát"
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'dtgShow
        '
        Me.dtgShow.AllowUserToAddRows = False
        Me.dtgShow.AllowUserToDeleteRows = False
        Me.dtgShow.AllowUserToResizeRows = False
        Me.dtgShow.BackgroundColor = System.Drawing.Color.White
        Me.dtgShow.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgShow.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cldv, Me.clbs, Me.clktv, Me.clins, Me.clmakcb, Me.clhoten, Me.cltuoi, Me.clmaview, Me.cltendichvu, Me.clngayth, Me.clngayLam, Me.clmathanhtoanct, Me.clmahh})
        Me.dtgShow.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgShow.Location = New System.Drawing.Point(0, 0)
        Me.dtgShow.Margin = New System.Windows.Forms.Padding(4)
        Me.dtgShow.Name = "dtgShow"
        Me.dtgShow.ReadOnly = True
        Me.dtgShow.RowHeadersVisible = False
        Me.dtgShow.Size = New System.Drawing.Size(952, 315)
        Me.dtgShow.TabIndex = 1
        '
        'cldv
        '
        Me.cldv.DataPropertyName = "dv"
        Me.cldv.HeaderText = "DV"
        Me.cldv.Name = "cldv"
        Me.cldv.ReadOnly = True
        Me.cldv.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.cldv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.cldv.ToolTipText = "Giãn cách dịch vụ"
        Me.cldv.Width = 40
        '
        'clbs
        '
        Me.clbs.DataPropertyName = "bs"
        Me.clbs.HeaderText = "BS"
        Me.clbs.Name = "clbs"
        Me.clbs.ReadOnly = True
        Me.clbs.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clbs.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clbs.ToolTipText = "Giãn cách bác sỹ"
        Me.clbs.Width = 40
        '
        'clktv
        '
        Me.clktv.DataPropertyName = "ktv"
        Me.clktv.HeaderText = "KTV"
        Me.clktv.Name = "clktv"
        Me.clktv.ReadOnly = True
        Me.clktv.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clktv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clktv.ToolTipText = "giãn cách ktv"
        Me.clktv.Width = 40
        '
        'clins
        '
        Me.clins.DataPropertyName = "ins"
        Me.clins.HeaderText = "INS"
        Me.clins.Name = "clins"
        Me.clins.ReadOnly = True
        Me.clins.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clins.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clins.ToolTipText = "giãn cách máy làm"
        Me.clins.Width = 40
        '
        'clmakcb
        '
        Me.clmakcb.DataPropertyName = "makcb"
        Me.clmakcb.HeaderText = "MaKCB"
        Me.clmakcb.Name = "clmakcb"
        Me.clmakcb.ReadOnly = True
        '
        'clhoten
        '
        Me.clhoten.DataPropertyName = "hoten"
        Me.clhoten.HeaderText = "Họ Tên BN"
        Me.clhoten.Name = "clhoten"
        Me.clhoten.ReadOnly = True
        Me.clhoten.Width = 150
        '
        'cltuoi
        '
        Me.cltuoi.DataPropertyName = "tuoi"
        Me.cltuoi.HeaderText = "Tuổi"
        Me.cltuoi.Name = "cltuoi"
        Me.cltuoi.ReadOnly = True
        Me.cltuoi.Width = 70
        '
        'clmaview
        '
        Me.clmaview.DataPropertyName = "maview"
        Me.clmaview.HeaderText = "Mã View"
        Me.clmaview.Name = "clmaview"
        Me.clmaview.ReadOnly = True
        '
        'cltendichvu
        '
        Me.cltendichvu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cltendichvu.DataPropertyName = "tendichvu"
        Me.cltendichvu.HeaderText = "Tên dịch vụ"
        Me.cltendichvu.MinimumWidth = 232
        Me.cltendichvu.Name = "cltendichvu"
        Me.cltendichvu.ReadOnly = True
        '
        'clngayth
        '
        Me.clngayth.DataPropertyName = "ngayth"
        Me.clngayth.HeaderText = "Ngày BĐ"
        Me.clngayth.Name = "clngayth"
        Me.clngayth.ReadOnly = True
        Me.clngayth.ToolTipText = "Ngày bắt đầu"
        Me.clngayth.Width = 150
        '
        'clngayLam
        '
        Me.clngayLam.DataPropertyName = "ngaylam"
        Me.clngayLam.HeaderText = "Ngày KT"
        Me.clngayLam.Name = "clngayLam"
        Me.clngayLam.ReadOnly = True
        Me.clngayLam.ToolTipText = "Ngày kết thúc"
        Me.clngayLam.Width = 150
        '
        'clmathanhtoanct
        '
        Me.clmathanhtoanct.DataPropertyName = "mathanhtoanct"
        Me.clmathanhtoanct.HeaderText = "Mã TTCT"
        Me.clmathanhtoanct.Name = "clmathanhtoanct"
        Me.clmathanhtoanct.ReadOnly = True
        '
        'clmahh
        '
        Me.clmahh.DataPropertyName = "mahh"
        Me.clmahh.HeaderText = "Mã HH"
        Me.clmahh.Name = "clmahh"
        Me.clmahh.ReadOnly = True
        '
        'frmCanhBaoThoiGian
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(952, 353)
        Me.Controls.Add(Me.dtgShow)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmCheckTimeSave"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Các dịch vụ đã lập gần đây"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dtgShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents dtgShow As System.Windows.Forms.DataGridView
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents cldv As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clbs As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clktv As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clins As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clmakcb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clhoten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltuoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmaview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltendichvu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clngayth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clngayLam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmathanhtoanct As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmahh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnTieptuc As System.Windows.Forms.Button
End Class
