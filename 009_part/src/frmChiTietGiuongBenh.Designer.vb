<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChiTietGiuongBenh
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChiTietGiuongBenh))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnNutBam = New System.Windows.Forms.Panel
        Me.btnThoat = New System.Windows.Forms.Button
        Me.btnSuaLoi = New System.Windows.Forms.Button
        Me.pnLoc = New System.Windows.Forms.Panel
        Me.btnTaiLai = New System.Windows.Forms.Button
        Me.lblMaDonEvrofen = New LrSystemCore.uc_DauNhac
        Me.txtMaDonEvrofen = New LrSystemCore.LrTextBox
        Me.txtMaKk = New LrSystemCore.LrTextBox
        Me.lblMaKk = New LrSystemCore.uc_DauNhac
        Me.txtMaPhong = New LrSystemCore.LrTextBox
        Me.lblMaPhong = New LrSystemCore.uc_DauNhac
        Me.lblMaGiuong = New LrSystemCore.uc_DauNhac
        Me.txtMaGiuong = New LrSystemCore.LrTextBox
        Me.dgvDS = New LrSystemCore.LrDataGridView
        Me.pnNutBam.SuspendLayout()
        Me.pnLoc.SuspendLayout()
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnSuaLoi)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 286)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(984, 38)
        Me.pnNutBam.TabIndex = 2
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(870, 4)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(110, 30)
        Me.btnThoat.TabIndex = 1
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnSuaLoi
        '
        Me.btnSuaLoi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSuaLoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaLoi.Image = Global.My.Resources.Resources.magic
        Me.btnSuaLoi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSuaLoi.Location = New System.Drawing.Point(4, 4)
        Me.btnSuaLoi.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnSuaLoi.Name = "btnSuaLoi"
        Me.btnSuaLoi.Size = New System.Drawing.Size(80, 30)
        Me.btnSuaLoi.TabIndex = 0
        Me.btnSuaLoi.Text = "Sửa lỗi"
        Me.btnSuaLoi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSuaLoi.UseVisualStyleBackColor = True
        '
        'pnLoc
        '
        Me.pnLoc.Controls.Add(Me.btnTaiLai)
        Me.pnLoc.Controls.Add(Me.lblMaDonEvrofen)
        Me.pnLoc.Controls.Add(Me.txtMaDonEvrofen)
        Me.pnLoc.Controls.Add(Me.txtMaKk)
        Me.pnLoc.Controls.Add(Me.lblMaKk)
        Me.pnLoc.Controls.Add(Me.txtMaPhong)
        Me.pnLoc.Controls.Add(Me.lblMaPhong)
        Me.pnLoc.Controls.Add(Me.lblMaGiuong)
        Me.pnLoc.Controls.Add(Me.txtMaGiuong)
        Me.pnLoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnLoc.Location = New System.Drawing.Point(0, 0)
        Me.pnLoc.Name = "pnLoc"
        Me.pnLoc.Size = New System.Drawing.Size(984, 38)
        Me.pnLoc.TabIndex = 0
        '
        'btnTaiLai
        '
        Me.btnTaiLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
        Me.btnTaiLai.Location = New System.Drawing.Point(950, 4)
        Me.btnTaiLai.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnTaiLai.Name = "btnTaiLai"
        Me.btnTaiLai.Size = New System.Drawing.Size(30, 30)
        Me.btnTaiLai.TabIndex = 8
        Me.btnTaiLai.UseVisualStyleBackColor = True
        '
        'lblMaDonEvrofen
        '
        Me.lblMaDonEvrofen.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaDonEvrofen.Location = New System.Drawing.Point(282, 11)
        Me.lblMaDonEvrofen.LrHienDauNhac = False
        Me.lblMaDonEvrofen.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaDonEvrofen.Name = "lblMaDonEvrofen"
        Me.lblMaDonEvrofen.Size = New System.Drawing.Size(82, 16)
        Me.lblMaDonEvrofen.TabIndex = 2
        Me.lblMaDonEvrofen.Text = "Đơn nguyên:"
        '
        'txtMaDonEvrofen
        '
        Me.txtMaDonEvrofen.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaDonEvrofen.Location = New System.Drawing.Point(372, 8)
        Me.txtMaDonEvrofen.LrCauLenhNguon = "spgetdmdonnguyen @tatca = 1"
        Me.txtMaDonEvrofen.LrChuyenDieuKhien = False
        Me.txtMaDonEvrofen.LrCotGiaTri = "madonnguyen"
        Me.txtMaDonEvrofen.LrCotHienThi = "tendonnguyen"
        Me.txtMaDonEvrofen.LrCotJaldetro = "jaldetro"
        Me.txtMaDonEvrofen.LrCotTimKiem = "madonnguyen,tendonnguyen"
        Me.txtMaDonEvrofen.LrCotTimKiemEn = "tendonnguyen"
        Me.txtMaDonEvrofen.LrDinhDangTieuDe = "tendonnguyen|H=Tên|W=FILL;madonnguyen|H=Mã|W=40|A=32;"
        Me.txtMaDonEvrofen.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtMaDonEvrofen.LrTenBang = "dmdonnguyen"
        Me.txtMaDonEvrofen.Name = "txtMaDonEvrofen"
        Me.txtMaDonEvrofen.Size = New System.Drawing.Size(124, 22)
        Me.txtMaDonEvrofen.TabIndex = 3
        Me.txtMaDonEvrofen.Tag = resources.GetObject("txtMaDonEvrofen.Tag")
        '
        'txtMaKk
        '
        Me.txtMaKk.BackColor = System.Drawing.Color.White
        Me.txtMaKk.Location = New System.Drawing.Point(54, 8)
        Me.txtMaKk.LrCauLenhNguon = "spgetdmkksd @maloaikk = 2, @thietlap = '19'"
        Me.txtMaKk.LrCotGiaTri = "makk"
        Me.txtMaKk.LrCotHienThi = "tenkk"
        Me.txtMaKk.LrCotTimKiem = "makk,tenkk"
        Me.txtMaKk.LrDinhDangTieuDe = "tenkk|H=Tên|W=FILL;makk|H=Mã|W=40|A=32;"
        Me.txtMaKk.LrKhoaBoSung = "2-19"
        Me.txtMaKk.LrKichThuocLuoi = New System.Drawing.Size(260, 221)
        Me.txtMaKk.LrSoDongHienThi = 10
        Me.txtMaKk.LrTenBang = "dmkk,dmkksd"
        Me.txtMaKk.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaKk.Name = "txtMaKk"
        Me.txtMaKk.Size = New System.Drawing.Size(220, 22)
        Me.txtMaKk.TabIndex = 1
        Me.txtMaKk.Tag = resources.GetObject("txtMaKk.Tag")
        '
        'lblMaKk
        '
        Me.lblMaKk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaKk.Location = New System.Drawing.Point(4, 11)
        Me.lblMaKk.LrHienDauNhac = False
        Me.lblMaKk.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaKk.Name = "lblMaKk"
        Me.lblMaKk.Size = New System.Drawing.Size(42, 16)
        Me.lblMaKk.TabIndex = 0
        Me.lblMaKk.Text = "Khoa:"
        '
        'txtMaPhong
        '
        Me.txtMaPhong.BackColor = System.Drawing.Color.White
        Me.txtMaPhong.Location = New System.Drawing.Point(562, 8)
        Me.txtMaPhong.LrCauLenhNguon = "spgetdmphong @thietlap = '19'"
        Me.txtMaPhong.LrCotGiaTri = "maphong"
        Me.txtMaPhong.LrCotHienThi = "tenphong"
        Me.txtMaPhong.LrCotJaldetro = "jaldetro"
        Me.txtMaPhong.LrCotTimKiem = "maphong,tenphong"
        Me.txtMaPhong.LrDieuKienLoc = "1 = 2"
        Me.txtMaPhong.LrDinhDangTieuDe = "tenphong|H=Tên|W=FILL;maphong|H=Mã|W=40|A=32;"
        Me.txtMaPhong.LrKhoaBoSung = "19"
        Me.txtMaPhong.LrKichThuocLuoi = New System.Drawing.Size(210, 221)
        Me.txtMaPhong.LrSoDongHienThi = 10
        Me.txtMaPhong.LrTenBang = "dmphong,dmloaiphong,dmkk,dmchuyenkhoa"
        Me.txtMaPhong.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaPhong.Name = "txtMaPhong"
        Me.txtMaPhong.Size = New System.Drawing.Size(170, 22)
        Me.txtMaPhong.TabIndex = 5
        Me.txtMaPhong.Tag = resources.GetObject("txtMaPhong.Tag")
        '
        'lblMaPhong
        '
        Me.lblMaPhong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaPhong.Location = New System.Drawing.Point(504, 11)
        Me.lblMaPhong.LrHienDauNhac = False
        Me.lblMaPhong.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaPhong.Name = "lblMaPhong"
        Me.lblMaPhong.Size = New System.Drawing.Size(50, 16)
        Me.lblMaPhong.TabIndex = 4
        Me.lblMaPhong.Text = "Phòng:"
        '
        'lblMaGiuong
        '
        Me.lblMaGiuong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaGiuong.Location = New System.Drawing.Point(740, 11)
        Me.lblMaGiuong.LrHienDauNhac = False
        Me.lblMaGiuong.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaGiuong.Name = "lblMaGiuong"
        Me.lblMaGiuong.Size = New System.Drawing.Size(54, 16)
        Me.lblMaGiuong.TabIndex = 6
        Me.lblMaGiuong.Text = "Giường:"
        '
        'txtMaGiuong
        '
        Me.txtMaGiuong.BackColor = System.Drawing.Color.White
        Me.txtMaGiuong.Location = New System.Drawing.Point(802, 8)
        Me.txtMaGiuong.LrCauLenhNguon = "spgetdmgiuong"
        Me.txtMaGiuong.LrCotGiaTri = "magiuong"
        Me.txtMaGiuong.LrCotHienThi = "sogiuong"
        Me.txtMaGiuong.LrCotJaldetro = "jaldetro"
        Me.txtMaGiuong.LrCotTimKiem = "magiuong,sogiuong"
        Me.txtMaGiuong.LrDieuKienLoc = "1 = 2"
        Me.txtMaGiuong.LrDinhDangTieuDe = "magiuong|H=Mã|W=40;sogiuong|H=Tên|W=FILL"
        Me.txtMaGiuong.LrKichThuocLuoi = New System.Drawing.Size(150, 221)
        Me.txtMaGiuong.LrSoDongHienThi = 10
        Me.txtMaGiuong.LrTenBang = "dmgiuong,dmdichvu,dmloaigiuong,dmnhomgiuong"
        Me.txtMaGiuong.Margin = New System.Windows.Forms.Padding(4)
        Me.txtMaGiuong.Name = "txtMaGiuong"
        Me.txtMaGiuong.Size = New System.Drawing.Size(124, 22)
        Me.txtMaGiuong.TabIndex = 7
        Me.txtMaGiuong.Tag = resources.GetObject("txtMaGiuong.Tag")
        '
        'dgvDS
        '
        Me.dgvDS.AllowUserToAddRows = False
        Me.dgvDS.AllowUserToDeleteRows = False
        Me.dgvDS.AllowUserToResizeColumns = False
        Me.dgvDS.AllowUserToResizeRows = False
        Me.dgvDS.BackgroundColor = System.Drawing.Color.White
        Me.dgvDS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDS.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDS.GridColor = System.Drawing.Color.LightGray
        Me.dgvDS.Location = New System.Drawing.Point(0, 38)
        Me.dgvDS.LrDangVaoDong = False
        Me.dgvDS.LrDangVaoO = False
        Me.dgvDS.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDS.MultiSelect = False
        Me.dgvDS.Name = "dgvDS"
        Me.dgvDS.RowHeadersVisible = False
        Me.dgvDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDS.Size = New System.Drawing.Size(984, 248)
        Me.dgvDS.TabIndex = 1
        '
        'frmChiTietGiuongBenh
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(984, 324)
        Me.Controls.Add(Me.dgvDS)
        Me.Controls.Add(Me.pnLoc)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmChiTietGiuongBenh"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chi tiết giường bệnh"
        Me.pnNutBam.ResumeLayout(False)
        Me.pnLoc.ResumeLayout(False)
        Me.pnLoc.PerformLayout()
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents btnSuaLoi As System.Windows.Forms.Button
    Friend WithEvents pnLoc As System.Windows.Forms.Panel
    Friend WithEvents dgvDS As LrSystemCore.LrDataGridView
    Friend WithEvents lblMaDonEvrofen As LrSystemCore.uc_DauNhac
    Friend WithEvents txtMaDonEvrofen As LrSystemCore.LrTextBox
    Friend WithEvents txtMaKk As LrSystemCore.LrTextBox
    Friend WithEvents lblMaKk As LrSystemCore.uc_DauNhac
    Friend WithEvents txtMaPhong As LrSystemCore.LrTextBox
    Friend WithEvents lblMaPhong As LrSystemCore.uc_DauNhac
    Friend WithEvents lblMaGiuong As LrSystemCore.uc_DauNhac
    Friend WithEvents txtMaGiuong As LrSystemCore.LrTextBox
    Friend WithEvents btnTaiLai As System.Windows.Forms.Button
End Class
