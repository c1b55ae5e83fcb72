<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTimKiemNangCao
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.GridSearchTraLai = New LrSystemCore.GridSearch
        Me.dtgNoiDung = New System.Windows.Forms.DataGridView
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.btnLuaChon = New System.Windows.Forms.Button
        Me.btnThoat = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio
        Me.Label4 = New System.Windows.Forms.Label
        Me.GridGrouperNoiDung = New LrSystemCore.GridGrouper(Me.components)
        Me.matralai = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.makcb = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sophieu = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ngay = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.maview = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tenhh = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.soluong = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tennguoinhan = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tennguoitra = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.sptonghop = New System.Windows.Forms.DataGridViewTextBoxColumn
        CType(Me.dtgNoiDung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GridSearchTraLai
        '
        Me.GridSearchTraLai.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.GridSearchTraLai.BackColor = System.Drawing.SystemColors.Window
        Me.GridSearchTraLai.DataGridView = Me.dtgNoiDung
        Me.GridSearchTraLai.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridSearchTraLai.Location = New System.Drawing.Point(422, 3)
        Me.GridSearchTraLai.Name = "GridSearchTraLai"
        Me.GridSearchTraLai.Size = New System.Drawing.Size(317, 22)
        Me.GridSearchTraLai.TabIndex = 0
        Me.GridSearchTraLai.TargetColumns = "matralai, sophieu, makcb, ngay, tennguoitra, tennguoinhan, maview, tenhh, soluong," & _
            " sptonghop"
        '
        'dtgNoiDung
        '
        Me.dtgNoiDung.AllowUserToAddRows = False
        Me.dtgNoiDung.AllowUserToDeleteRows = False
        Me.dtgNoiDung.BackgroundColor = System.Drawing.Color.White
        Me.dtgNoiDung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgNoiDung.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.matralai, Me.makcb, Me.sophieu, Me.ngay, Me.maview, Me.tenhh, Me.soluong, Me.tennguoinhan, Me.tennguoitra, Me.sptonghop})
        Me.dtgNoiDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgNoiDung.Location = New System.Drawing.Point(0, 28)
        Me.dtgNoiDung.MultiSelect = False
        Me.dtgNoiDung.Name = "dtgNoiDung"
        Me.dtgNoiDung.ReadOnly = True
        Me.dtgNoiDung.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgNoiDung.Size = New System.Drawing.Size(942, 428)
        Me.dtgNoiDung.TabIndex = 1
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnLuaChon)
        Me.Panel1.Controls.Add(Me.btnThoat)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtTuNgay)
        Me.Panel1.Controls.Add(Me.txtDenNgay)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.GridSearchTraLai)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(942, 28)
        Me.Panel1.TabIndex = 2
        '
        'btnLuaChon
        '
        Me.btnLuaChon.BackColor = System.Drawing.Color.Gainsboro
        Me.btnLuaChon.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLuaChon.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLuaChon.Image = Global.My.Resources.Resources.Luu
        Me.btnLuaChon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuaChon.Location = New System.Drawing.Point(746, 0)
        Me.btnLuaChon.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLuaChon.Name = "btnLuaChon"
        Me.btnLuaChon.Size = New System.Drawing.Size(91, 28)
        Me.btnLuaChon.TabIndex = 13
        Me.btnLuaChon.Text = "Lựa chọn"
        Me.btnLuaChon.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuaChon.UseVisualStyleBackColor = False
        '
        'btnThoat
        '
        Me.btnThoat.BackColor = System.Drawing.Color.Gainsboro
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(837, 0)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 28)
        Me.btnThoat.TabIndex = 12
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 8
        Me.Label3.Text = "Ngày trả từ"
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(78, 3)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 9
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(292, 3)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 11
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(204, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 16)
        Me.Label4.TabIndex = 10
        Me.Label4.Text = "Ngày trả đến"
        '
        'GridGrouperNoiDung
        '
        Me.GridGrouperNoiDung.CopyDataSource = False
        Me.GridGrouperNoiDung.DataGridView = Me.dtgNoiDung
        Me.GridGrouperNoiDung.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.GridGrouperNoiDung.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperNoiDung.GroupOn = "makcb, sophieu, ngay, matralai"
        Me.GridGrouperNoiDung.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'matralai
        '
        Me.matralai.HeaderText = "Mã TL"
        Me.matralai.Name = "matralai"
        Me.matralai.ReadOnly = True
        Me.matralai.Visible = False
        '
        'makcb
        '
        Me.makcb.DataPropertyName = "makcb"
        Me.makcb.FillWeight = 150.0!
        Me.makcb.HeaderText = "Mã KCB"
        Me.makcb.Name = "makcb"
        Me.makcb.ReadOnly = True
        Me.makcb.Visible = False
        '
        'sophieu
        '
        Me.sophieu.DataPropertyName = "sophieu"
        Me.sophieu.FillWeight = 150.0!
        Me.sophieu.HeaderText = "Số phiếu"
        Me.sophieu.Name = "sophieu"
        Me.sophieu.ReadOnly = True
        Me.sophieu.Visible = False
        '
        'ngay
        '
        Me.ngay.DataPropertyName = "ngay"
        DataGridViewCellStyle3.Format = "dd/MM/yyyy HH:mm"
        Me.ngay.DefaultCellStyle = DataGridViewCellStyle3
        Me.ngay.FillWeight = 150.0!
        Me.ngay.HeaderText = "Ngày"
        Me.ngay.Name = "ngay"
        Me.ngay.ReadOnly = True
        Me.ngay.Visible = False
        '
        'maview
        '
        Me.maview.DataPropertyName = "maview"
        Me.maview.FillWeight = 150.0!
        Me.maview.HeaderText = "Mã view"
        Me.maview.MinimumWidth = 150
        Me.maview.Name = "maview"
        Me.maview.ReadOnly = True
        Me.maview.Width = 150
        '
        'tenhh
        '
        Me.tenhh.DataPropertyName = "tenhh"
        Me.tenhh.FillWeight = 150.0!
        Me.tenhh.HeaderText = "Tên thuốc"
        Me.tenhh.MinimumWidth = 150
        Me.tenhh.Name = "tenhh"
        Me.tenhh.ReadOnly = True
        Me.tenhh.Width = 150
        '
        'soluong
        '
        Me.soluong.DataPropertyName = "soluong"
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.soluong.DefaultCellStyle = DataGridViewCellStyle4
        Me.soluong.FillWeight = 150.0!
        Me.soluong.HeaderText = "Số lượng"
        Me.soluong.MinimumWidth = 150
        Me.soluong.Name = "soluong"
        Me.soluong.ReadOnly = True
        Me.soluong.Width = 150
        '
        'tennguoinhan
        '
        Me.tennguoinhan.DataPropertyName = "tennguoinhan"
        Me.tennguoinhan.FillWeight = 200.0!
        Me.tennguoinhan.HeaderText = "Tên người nhận"
        Me.tennguoinhan.MinimumWidth = 200
        Me.tennguoinhan.Name = "tennguoinhan"
        Me.tennguoinhan.ReadOnly = True
        Me.tennguoinhan.Width = 200
        '
        'tennguoitra
        '
        Me.tennguoitra.DataPropertyName = "tennguoitra"
        Me.tennguoitra.FillWeight = 200.0!
        Me.tennguoitra.HeaderText = "Tên người trả"
        Me.tennguoitra.MinimumWidth = 200
        Me.tennguoitra.Name = "tennguoitra"
        Me.tennguoitra.ReadOnly = True
        Me.tennguoitra.Width = 200
        '
        'sptonghop
        '
        Me.sptonghop.DataPropertyName = "sptonghop"
        Me.sptonghop.FillWeight = 200.0!
        Me.sptonghop.HeaderText = "Sp Tổng hơp"
        Me.sptonghop.MinimumWidth = 150
        Me.sptonghop.Name = "sptonghop"
        Me.sptonghop.ReadOnly = True
        Me.sptonghop.Width = 150
        '
        'frmTimKiemNangCao
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(942, 456)
        Me.Controls.Add(Me.dtgNoiDung)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTimKiemNangCao"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tìm kiếm nâng cao"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dtgNoiDung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GridSearchTraLai As LrSystemCore.GridSearch
    Friend WithEvents dtgNoiDung As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents txtDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GridGrouperNoiDung As LrSystemCore.GridGrouper
    Friend WithEvents btnLuaChon As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents matralai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents makcb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents soluong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tennguoinhan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tennguoitra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sptonghop As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
