<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSuaXepPhongGiuong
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
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.dtgChiTietThanhToan = New System.Windows.Forms.DataGridView
        Me.sophieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tenkhoatt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tenphongtt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ngay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label3 = New System.Windows.Forms.Label
        Me.dtgXepPhongGiuong = New System.Windows.Forms.DataGridView
        Me.dtgDieuTri = New System.Windows.Forms.DataGridView
        Me.madieutri = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tenkhoadt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tenphongdt = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tennv = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel
        Me.btnThoatTimKiem = New System.Windows.Forms.Button
        Me.btnLuu = New System.Windows.Forms.Button
        Me.btnSua = New System.Windows.Forms.Button
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.maxep = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.amadieutri = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.makk = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.maphong = New System.Windows.Forms.DataGridViewComboBoxColumn
        Me.tungay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.denngay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.atennv = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.Panel1.SuspendLayout()
        CType(Me.dtgChiTietThanhToan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.dtgXepPhongGiuong, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgDieuTri, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.dtgChiTietThanhToan)
        Me.Panel1.Controls.Add(Me.Panel4)
        Me.Panel1.Controls.Add(Me.dtgXepPhongGiuong)
        Me.Panel1.Controls.Add(Me.dtgDieuTri)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 22)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1124, 325)
        Me.Panel1.TabIndex = 0
        '
        'dtgChiTietThanhToan
        '
        Me.dtgChiTietThanhToan.AllowUserToAddRows = False
        Me.dtgChiTietThanhToan.AllowUserToDeleteRows = False
        Me.dtgChiTietThanhToan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.sophieu, Me.tenkhoatt, Me.tenphongtt, Me.ngay})
        Me.dtgChiTietThanhToan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietThanhToan.Location = New System.Drawing.Point(468, 184)
        Me.dtgChiTietThanhToan.Name = "dtgChiTietThanhToan"
        Me.dtgChiTietThanhToan.ReadOnly = True
        Me.dtgChiTietThanhToan.RowHeadersVisible = False
        Me.dtgChiTietThanhToan.Size = New System.Drawing.Size(656, 141)
        Me.dtgChiTietThanhToan.TabIndex = 3
        '
        'sophieu
        '
        Me.sophieu.DataPropertyName = "sophieu"
        Me.sophieu.HeaderText = "Số phiếu"
        Me.sophieu.Name = "sophieu"
        Me.sophieu.ReadOnly = True
        '
        'tenkhoatt
        '
        Me.tenkhoatt.DataPropertyName = "tenkhoatt"
        Me.tenkhoatt.FillWeight = 200.0!
        Me.tenkhoatt.HeaderText = "Tên khoa"
        Me.tenkhoatt.MinimumWidth = 200
        Me.tenkhoatt.Name = "tenkhoatt"
        Me.tenkhoatt.ReadOnly = True
        Me.tenkhoatt.Width = 200
        '
        'tenphongtt
        '
        Me.tenphongtt.DataPropertyName = "tenphongtt"
        Me.tenphongtt.FillWeight = 200.0!
        Me.tenphongtt.HeaderText = "Tên phòng"
        Me.tenphongtt.MinimumWidth = 200
        Me.tenphongtt.Name = "tenphongtt"
        Me.tenphongtt.ReadOnly = True
        Me.tenphongtt.Width = 200
        '
        'ngay
        '
        Me.ngay.DataPropertyName = "ngay"
        Me.ngay.HeaderText = "Ngày"
        Me.ngay.Name = "ngay"
        Me.ngay.ReadOnly = True
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(468, 161)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(656, 23)
        Me.Panel4.TabIndex = 2
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(3, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(508, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Chi tiết thanh toán bị lệch (Đối chiếu chi tiết này với chi tiết phòng giường)"
        '
        'dtgXepPhongGiuong
        '
        Me.dtgXepPhongGiuong.AllowUserToAddRows = False
        Me.dtgXepPhongGiuong.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.maxep, Me.amadieutri, Me.makk, Me.maphong, Me.tungay, Me.denngay, Me.atennv})
        Me.dtgXepPhongGiuong.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtgXepPhongGiuong.Location = New System.Drawing.Point(468, 0)
        Me.dtgXepPhongGiuong.Name = "dtgXepPhongGiuong"
        Me.dtgXepPhongGiuong.ReadOnly = True
        Me.dtgXepPhongGiuong.RowHeadersVisible = False
        Me.dtgXepPhongGiuong.Size = New System.Drawing.Size(656, 161)
        Me.dtgXepPhongGiuong.TabIndex = 0
        '
        'dtgDieuTri
        '
        Me.dtgDieuTri.AllowUserToAddRows = False
        Me.dtgDieuTri.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDieuTri.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.madieutri, Me.tenkhoadt, Me.tenphongdt, Me.tennv})
        Me.dtgDieuTri.Dock = System.Windows.Forms.DockStyle.Left
        Me.dtgDieuTri.Location = New System.Drawing.Point(0, 0)
        Me.dtgDieuTri.Name = "dtgDieuTri"
        Me.dtgDieuTri.ReadOnly = True
        Me.dtgDieuTri.RowHeadersVisible = False
        Me.dtgDieuTri.Size = New System.Drawing.Size(468, 325)
        Me.dtgDieuTri.TabIndex = 1
        '
        'madieutri
        '
        Me.madieutri.DataPropertyName = "madieutri"
        Me.madieutri.HeaderText = "Mã điều trị"
        Me.madieutri.Name = "madieutri"
        Me.madieutri.ReadOnly = True
        '
        'tenkhoadt
        '
        Me.tenkhoadt.DataPropertyName = "tenkhoadt"
        Me.tenkhoadt.HeaderText = "Mã khoa"
        Me.tenkhoadt.Name = "tenkhoadt"
        Me.tenkhoadt.ReadOnly = True
        '
        'tenphongdt
        '
        Me.tenphongdt.DataPropertyName = "tenphongdt"
        Me.tenphongdt.HeaderText = "Tên phòng"
        Me.tenphongdt.Name = "tenphongdt"
        Me.tenphongdt.ReadOnly = True
        '
        'tennv
        '
        Me.tennv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.tennv.DataPropertyName = "tennv"
        Me.tennv.HeaderText = "Tên Nhân viên"
        Me.tennv.Name = "tennv"
        Me.tennv.ReadOnly = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.FlowLayoutPanel1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 347)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1124, 36)
        Me.Panel2.TabIndex = 1
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.btnThoatTimKiem)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnLuu)
        Me.FlowLayoutPanel1.Controls.Add(Me.btnSua)
        Me.FlowLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlowLayoutPanel1.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FlowLayoutPanel1.Location = New System.Drawing.Point(0, 0)
        Me.FlowLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        Me.FlowLayoutPanel1.Size = New System.Drawing.Size(1124, 36)
        Me.FlowLayoutPanel1.TabIndex = 0
        '
        'btnThoatTimKiem
        '
        Me.btnThoatTimKiem.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoatTimKiem.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThoatTimKiem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoatTimKiem.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoatTimKiem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoatTimKiem.Location = New System.Drawing.Point(1017, 3)
        Me.btnThoatTimKiem.Name = "btnThoatTimKiem"
        Me.btnThoatTimKiem.Size = New System.Drawing.Size(104, 30)
        Me.btnThoatTimKiem.TabIndex = 5
        Me.btnThoatTimKiem.Text = "Thoát (Esc)"
        Me.btnThoatTimKiem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoatTimKiem.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(922, 3)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(89, 30)
        Me.btnLuu.TabIndex = 2
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(829, 3)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(87, 30)
        Me.btnSua.TabIndex = 1
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.Label1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1124, 22)
        Me.Panel3.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(465, 3)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Chi tiết phòng giường"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(132, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Danh sách điều trị"
        '
        'maxep
        '
        Me.maxep.DataPropertyName = "maxep"
        Me.maxep.HeaderText = "Mã xếp"
        Me.maxep.MinimumWidth = 100
        Me.maxep.Name = "maxep"
        Me.maxep.ReadOnly = True
        '
        'amadieutri
        '
        Me.amadieutri.DataPropertyName = "madieutri"
        Me.amadieutri.HeaderText = "Mã điều trị"
        Me.amadieutri.MinimumWidth = 100
        Me.amadieutri.Name = "amadieutri"
        Me.amadieutri.ReadOnly = True
        '
        'makk
        '
        Me.makk.DataPropertyName = "makk"
        Me.makk.DisplayStyleForCurrentCellOnly = True
        Me.makk.HeaderText = "Tên khoa"
        Me.makk.MinimumWidth = 200
        Me.makk.Name = "makk"
        Me.makk.ReadOnly = True
        Me.makk.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.makk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.makk.Width = 200
        '
        'maphong
        '
        Me.maphong.DataPropertyName = "maphong"
        Me.maphong.DisplayStyle = System.Windows.Forms.DataGridViewComboBoxDisplayStyle.ComboBox
        Me.maphong.DisplayStyleForCurrentCellOnly = True
        Me.maphong.FillWeight = 300.0!
        Me.maphong.HeaderText = "Tên phòng"
        Me.maphong.MinimumWidth = 300
        Me.maphong.Name = "maphong"
        Me.maphong.ReadOnly = True
        Me.maphong.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.maphong.Width = 300
        '
        'tungay
        '
        Me.tungay.DataPropertyName = "tungay"
        Me.tungay.HeaderText = "Từ ngày"
        Me.tungay.MinimumWidth = 100
        Me.tungay.Name = "tungay"
        Me.tungay.ReadOnly = True
        '
        'denngay
        '
        Me.denngay.DataPropertyName = "denngay"
        Me.denngay.HeaderText = "Đến ngày"
        Me.denngay.MinimumWidth = 100
        Me.denngay.Name = "denngay"
        Me.denngay.ReadOnly = True
        '
        'atennv
        '
        Me.atennv.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.atennv.DataPropertyName = "tennv"
        Me.atennv.FillWeight = 57.44501!
        Me.atennv.HeaderText = "Tên nhân viên"
        Me.atennv.Name = "atennv"
        Me.atennv.ReadOnly = True
        '
        'frmSuaXepPhongGiuong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1124, 383)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmSuaXepPhongGiuong"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Sửa xếp phòng giường"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        CType(Me.dtgChiTietThanhToan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.dtgXepPhongGiuong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgDieuTri, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoatTimKiem As System.Windows.Forms.Button
    Friend WithEvents dtgXepPhongGiuong As System.Windows.Forms.DataGridView
    Friend WithEvents dtgDieuTri As System.Windows.Forms.DataGridView
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents madieutri As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenkhoadt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenphongdt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tennv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtgChiTietThanhToan As System.Windows.Forms.DataGridView
    Friend WithEvents sophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenkhoatt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenphongtt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maxep As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents amadieutri As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents makk As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents maphong As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents tungay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents denngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents atennv As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
