<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTraCuuThucHien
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
        Me.pn1 = New System.Windows.Forms.Panel()
        Me.txtLoaiDV = New LrSystemCore.MultiSelect()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtPhong = New LrSystemCore.MultiSelect()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtKhoa = New LrSystemCore.MultiSelect()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.picRF = New System.Windows.Forms.PictureBox()
        Me.dtgView = New System.Windows.Forms.DataGridView()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblDem = New System.Windows.Forms.Label()
        Me.duketqua = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.makcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hoten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tenphai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tuoi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.diachi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.phong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pn1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picRF, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'pn1
        '
        Me.pn1.Controls.Add(Me.txtLoaiDV)
        Me.pn1.Controls.Add(Me.Label1)
        Me.pn1.Controls.Add(Me.txtDenNgay)
        Me.pn1.Controls.Add(Me.Label5)
        Me.pn1.Controls.Add(Me.txtTuNgay)
        Me.pn1.Controls.Add(Me.Label4)
        Me.pn1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pn1.Location = New System.Drawing.Point(0, 0)
        Me.pn1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.pn1.Name = "pn1"
        Me.pn1.Padding = New System.Windows.Forms.Padding(2)
        Me.pn1.Size = New System.Drawing.Size(1350, 26)
        Me.pn1.TabIndex = 0
        '
        'txtLoaiDV
        '
        Me.txtLoaiDV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtLoaiDV.GridSearchTargetColums = ""
        Me.txtLoaiDV.Location = New System.Drawing.Point(532, 2)
        Me.txtLoaiDV.Name = "txtLoaiDV"
        Me.txtLoaiDV.Size = New System.Drawing.Size(816, 22)
        Me.txtLoaiDV.TabIndex = 1
        Me.txtLoaiDV.Text = "Không chọn"
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(430, 2)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 22)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "  Loại dịch vụ:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(295, 2)
        Me.txtDenNgay.LrGioMacDinh = "23:59"
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(135, 22)
        Me.txtDenNgay.TabIndex = 8
        Me.txtDenNgay.Value = New Date(0L)
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Location = New System.Drawing.Point(210, 2)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 22)
        Me.Label5.TabIndex = 7
        Me.Label5.Text = "  Đến ngày:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(75, 2)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(135, 22)
        Me.txtTuNgay.TabIndex = 6
        Me.txtTuNgay.Value = New Date(0L)
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(2, 2)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 22)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "  Từ ngày:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPhong
        '
        Me.txtPhong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPhong.GridSearchTargetColums = ""
        Me.txtPhong.Location = New System.Drawing.Point(532, 2)
        Me.txtPhong.Name = "txtPhong"
        Me.txtPhong.Size = New System.Drawing.Size(794, 22)
        Me.txtPhong.TabIndex = 5
        Me.txtPhong.Text = "Không chọn"
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label3.Location = New System.Drawing.Point(430, 2)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(102, 22)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "  Phòng:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKhoa
        '
        Me.txtKhoa.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtKhoa.GridSearchTargetColums = ""
        Me.txtKhoa.Location = New System.Drawing.Point(75, 2)
        Me.txtKhoa.Name = "txtKhoa"
        Me.txtKhoa.Size = New System.Drawing.Size(355, 22)
        Me.txtKhoa.TabIndex = 3
        Me.txtKhoa.Text = "Không chọn"
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(2, 2)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 22)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "  Khoa:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtPhong)
        Me.Panel1.Controls.Add(Me.picRF)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtKhoa)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 26)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(2)
        Me.Panel1.Size = New System.Drawing.Size(1350, 26)
        Me.Panel1.TabIndex = 1
        '
        'picRF
        '
        Me.picRF.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picRF.Dock = System.Windows.Forms.DockStyle.Right
        Me.picRF.Image = Global.My.Resources.Resources.Refresh
        Me.picRF.Location = New System.Drawing.Point(1326, 2)
        Me.picRF.Name = "picRF"
        Me.picRF.Size = New System.Drawing.Size(22, 22)
        Me.picRF.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picRF.TabIndex = 6
        Me.picRF.TabStop = False
        '
        'dtgView
        '
        Me.dtgView.AllowUserToAddRows = False
        Me.dtgView.AllowUserToDeleteRows = False
        Me.dtgView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgView.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.duketqua, Me.makcb, Me.hoten, Me.tenphai, Me.tuoi, Me.diachi, Me.tenkk, Me.phong})
        Me.dtgView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgView.Location = New System.Drawing.Point(0, 52)
        Me.dtgView.Name = "dtgView"
        Me.dtgView.ReadOnly = True
        Me.dtgView.RowHeadersVisible = False
        Me.dtgView.Size = New System.Drawing.Size(1350, 646)
        Me.dtgView.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.lblDem)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 698)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1350, 31)
        Me.Panel2.TabIndex = 3
        '
        'lblDem
        '
        Me.lblDem.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDem.Font = New System.Drawing.Font("Times New Roman", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDem.ForeColor = System.Drawing.Color.DarkRed
        Me.lblDem.Location = New System.Drawing.Point(0, 0)
        Me.lblDem.Name = "lblDem"
        Me.lblDem.Size = New System.Drawing.Size(1350, 31)
        Me.lblDem.TabIndex = 3
        Me.lblDem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'duketqua
        '
        Me.duketqua.DataPropertyName = "duketqua"
        Me.duketqua.HeaderText = "TT"
        Me.duketqua.Name = "duketqua"
        Me.duketqua.ReadOnly = True
        Me.duketqua.Width = 40
        '
        'makcb
        '
        Me.makcb.DataPropertyName = "makcb"
        Me.makcb.HeaderText = "Mã KCB"
        Me.makcb.Name = "makcb"
        Me.makcb.ReadOnly = True
        Me.makcb.Width = 120
        '
        'hoten
        '
        Me.hoten.DataPropertyName = "hoten"
        Me.hoten.HeaderText = "Tên BN"
        Me.hoten.Name = "hoten"
        Me.hoten.ReadOnly = True
        Me.hoten.Width = 250
        '
        'tenphai
        '
        Me.tenphai.DataPropertyName = "tenphai"
        Me.tenphai.HeaderText = "Giới tính"
        Me.tenphai.Name = "tenphai"
        Me.tenphai.ReadOnly = True
        Me.tenphai.Width = 90
        '
        'tuoi
        '
        Me.tuoi.DataPropertyName = "tuoi"
        Me.tuoi.HeaderText = "Tuổi"
        Me.tuoi.Name = "tuoi"
        Me.tuoi.ReadOnly = True
        '
        'diachi
        '
        Me.diachi.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.diachi.DataPropertyName = "diachi"
        Me.diachi.HeaderText = "Địa chỉ"
        Me.diachi.Name = "diachi"
        Me.diachi.ReadOnly = True
        '
        'tenkk
        '
        Me.tenkk.DataPropertyName = "tenkk"
        Me.tenkk.HeaderText = "Khoa LP"
        Me.tenkk.Name = "tenkk"
        Me.tenkk.ReadOnly = True
        Me.tenkk.Width = 180
        '
        'phong
        '
        Me.phong.DataPropertyName = "tenphong"
        Me.phong.HeaderText = "Phòng LP"
        Me.phong.Name = "phong"
        Me.phong.ReadOnly = True
        Me.phong.Width = 180
        '
        'frmTraCuuThucHien
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1350, 729)
        Me.Controls.Add(Me.dtgView)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.pn1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTraCuuThucHien"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tra cứu công việc"
        Me.pn1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.picRF, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pn1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtLoaiDV As LrSystemCore.MultiSelect
    Friend WithEvents txtPhong As LrSystemCore.MultiSelect
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtKhoa As LrSystemCore.MultiSelect
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents picRF As System.Windows.Forms.PictureBox
    Friend WithEvents dtgView As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblDem As System.Windows.Forms.Label
    Friend WithEvents duketqua As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents makcb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hoten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenphai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tuoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents diachi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenkk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents phong As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
