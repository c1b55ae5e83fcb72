<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKetThucTM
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmKetThucTM))
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.lblDuongKe = New System.Windows.Forms.Label()
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.lblSoLuongYCDVT = New System.Windows.Forms.Label()
        Me.lblSoLuongTTDVT = New System.Windows.Forms.Label()
        Me.lblSoPhieu = New System.Windows.Forms.Label()
        Me.txtSoPhieu = New System.Windows.Forms.TextBox()
        Me.txtTenNguoiCho = New System.Windows.Forms.TextBox()
        Me.lblTenNguoiCho = New System.Windows.Forms.Label()
        Me.txtLoaiChePham = New System.Windows.Forms.TextBox()
        Me.lblLoaiChePham = New System.Windows.Forms.Label()
        Me.txtHanDung = New System.Windows.Forms.TextBox()
        Me.lblHanDung = New System.Windows.Forms.Label()
        Me.lblSoLuongTT = New LrSystemCore.uc_DauNhac()
        Me.lblSoLuongYC = New LrSystemCore.uc_DauNhac()
        Me.txtSoLuongTT = New LrSystemCore.LrTextNumeric()
        Me.txtSoLuongYC = New LrSystemCore.LrTextNumeric()
        Me.lblNgayKT = New LrSystemCore.uc_DauNhac()
        Me.txtNgayKT = New LrSystemCore.uc_NgayGio()
        Me.txtMaBSKT = New LrSystemCore.LrTextBox()
        Me.lblMaBSKT = New LrSystemCore.uc_DauNhac()
        Me.txtMaDDKT = New LrSystemCore.LrTextBox()
        Me.lblMaDDKT = New LrSystemCore.uc_DauNhac()
        Me.lblNhanXet = New System.Windows.Forms.Label()
        Me.txtNhanXet = New LrSystemCore.uc_NhapNhieuDong()
        Me.pnNutBam.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.lblDuongKe)
        Me.pnNutBam.Controls.Add(Me.btnHuy)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 243)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(668, 38)
        Me.pnNutBam.TabIndex = 22
        '
        'btnXoa
        '
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(4, 4)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(88, 30)
        Me.btnXoa.TabIndex = 4
        Me.btnXoa.Text = "Xoá (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'lblDuongKe
        '
        Me.lblDuongKe.BackColor = System.Drawing.Color.LightGray
        Me.lblDuongKe.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDuongKe.Location = New System.Drawing.Point(0, 0)
        Me.lblDuongKe.Name = "lblDuongKe"
        Me.lblDuongKe.Size = New System.Drawing.Size(668, 1)
        Me.lblDuongKe.TabIndex = 0
        '
        'btnHuy
        '
        Me.btnHuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHuy.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnHuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuy.Image = Global.My.Resources.Resources.Huy
        Me.btnHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuy.Location = New System.Drawing.Point(584, 4)
        Me.btnHuy.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(80, 30)
        Me.btnHuy.TabIndex = 1
        Me.btnHuy.Text = "&Hủy bỏ"
        Me.btnHuy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHuy.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Ok
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(481, 4)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(100, 30)
        Me.btnLuu.TabIndex = 0
        Me.btnLuu.Text = "&Chấp nhận"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'lblSoLuongYCDVT
        '
        Me.lblSoLuongYCDVT.AutoSize = True
        Me.lblSoLuongYCDVT.Location = New System.Drawing.Point(526, 58)
        Me.lblSoLuongYCDVT.Name = "lblSoLuongYCDVT"
        Me.lblSoLuongYCDVT.Size = New System.Drawing.Size(21, 16)
        Me.lblSoLuongYCDVT.TabIndex = 16
        Me.lblSoLuongYCDVT.Text = "ml"
        '
        'lblSoLuongTTDVT
        '
        Me.lblSoLuongTTDVT.AutoSize = True
        Me.lblSoLuongTTDVT.Location = New System.Drawing.Point(526, 83)
        Me.lblSoLuongTTDVT.Name = "lblSoLuongTTDVT"
        Me.lblSoLuongTTDVT.Size = New System.Drawing.Size(21, 16)
        Me.lblSoLuongTTDVT.TabIndex = 19
        Me.lblSoLuongTTDVT.Text = "ml"
        '
        'lblSoPhieu
        '
        Me.lblSoPhieu.AutoSize = True
        Me.lblSoPhieu.Location = New System.Drawing.Point(8, 8)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(63, 16)
        Me.lblSoPhieu.TabIndex = 0
        Me.lblSoPhieu.Text = "Số phiếu:"
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoPhieu.Location = New System.Drawing.Point(126, 5)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.ReadOnly = True
        Me.txtSoPhieu.Size = New System.Drawing.Size(100, 22)
        Me.txtSoPhieu.TabIndex = 1
        Me.txtSoPhieu.TabStop = False
        '
        'txtTenNguoiCho
        '
        Me.txtTenNguoiCho.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenNguoiCho.Location = New System.Drawing.Point(126, 80)
        Me.txtTenNguoiCho.Name = "txtTenNguoiCho"
        Me.txtTenNguoiCho.ReadOnly = True
        Me.txtTenNguoiCho.Size = New System.Drawing.Size(170, 22)
        Me.txtTenNguoiCho.TabIndex = 7
        Me.txtTenNguoiCho.TabStop = False
        '
        'lblTenNguoiCho
        '
        Me.lblTenNguoiCho.AutoSize = True
        Me.lblTenNguoiCho.Location = New System.Drawing.Point(8, 83)
        Me.lblTenNguoiCho.Name = "lblTenNguoiCho"
        Me.lblTenNguoiCho.Size = New System.Drawing.Size(95, 16)
        Me.lblTenNguoiCho.TabIndex = 6
        Me.lblTenNguoiCho.Text = "Tên người cho:"
        '
        'txtLoaiChePham
        '
        Me.txtLoaiChePham.BackColor = System.Drawing.SystemColors.Window
        Me.txtLoaiChePham.Location = New System.Drawing.Point(126, 30)
        Me.txtLoaiChePham.Name = "txtLoaiChePham"
        Me.txtLoaiChePham.ReadOnly = True
        Me.txtLoaiChePham.Size = New System.Drawing.Size(170, 22)
        Me.txtLoaiChePham.TabIndex = 3
        Me.txtLoaiChePham.TabStop = False
        '
        'lblLoaiChePham
        '
        Me.lblLoaiChePham.AutoSize = True
        Me.lblLoaiChePham.Location = New System.Drawing.Point(8, 33)
        Me.lblLoaiChePham.Name = "lblLoaiChePham"
        Me.lblLoaiChePham.Size = New System.Drawing.Size(98, 16)
        Me.lblLoaiChePham.TabIndex = 2
        Me.lblLoaiChePham.Text = "Loại chế phẩm:"
        '
        'txtHanDung
        '
        Me.txtHanDung.BackColor = System.Drawing.SystemColors.Window
        Me.txtHanDung.Location = New System.Drawing.Point(126, 55)
        Me.txtHanDung.Name = "txtHanDung"
        Me.txtHanDung.ReadOnly = True
        Me.txtHanDung.Size = New System.Drawing.Size(100, 22)
        Me.txtHanDung.TabIndex = 5
        Me.txtHanDung.TabStop = False
        '
        'lblHanDung
        '
        Me.lblHanDung.AutoSize = True
        Me.lblHanDung.Location = New System.Drawing.Point(8, 58)
        Me.lblHanDung.Name = "lblHanDung"
        Me.lblHanDung.Size = New System.Drawing.Size(68, 16)
        Me.lblHanDung.TabIndex = 4
        Me.lblHanDung.Text = "Hạn dùng:"
        '
        'lblSoLuongTT
        '
        Me.lblSoLuongTT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoLuongTT.Location = New System.Drawing.Point(312, 83)
        Me.lblSoLuongTT.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSoLuongTT.Name = "lblSoLuongTT"
        Me.lblSoLuongTT.Size = New System.Drawing.Size(113, 16)
        Me.lblSoLuongTT.TabIndex = 17
        Me.lblSoLuongTT.Text = "Số lượng thực tế:"
        '
        'lblSoLuongYC
        '
        Me.lblSoLuongYC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoLuongYC.Location = New System.Drawing.Point(312, 58)
        Me.lblSoLuongYC.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSoLuongYC.Name = "lblSoLuongYC"
        Me.lblSoLuongYC.Size = New System.Drawing.Size(122, 16)
        Me.lblSoLuongYC.TabIndex = 14
        Me.lblSoLuongYC.Text = "Số lượng yêu cầu:"
        '
        'txtSoLuongTT
        '
        Me.txtSoLuongTT.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoLuongTT.Location = New System.Drawing.Point(468, 80)
        Me.txtSoLuongTT.LrDinhDangNhap = "######"
        Me.txtSoLuongTT.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtSoLuongTT.LrPhanCachNhom = "."
        Me.txtSoLuongTT.Name = "txtSoLuongTT"
        Me.txtSoLuongTT.Size = New System.Drawing.Size(50, 22)
        Me.txtSoLuongTT.TabIndex = 18
        Me.txtSoLuongTT.Text = "0"
        Me.txtSoLuongTT.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSoLuongYC
        '
        Me.txtSoLuongYC.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoLuongYC.Location = New System.Drawing.Point(468, 55)
        Me.txtSoLuongYC.LrDinhDangNhap = "######"
        Me.txtSoLuongYC.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtSoLuongYC.LrPhanCachNhom = "."
        Me.txtSoLuongYC.Name = "txtSoLuongYC"
        Me.txtSoLuongYC.Size = New System.Drawing.Size(50, 22)
        Me.txtSoLuongYC.TabIndex = 15
        Me.txtSoLuongYC.Text = "0"
        Me.txtSoLuongYC.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNgayKT
        '
        Me.lblNgayKT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNgayKT.Location = New System.Drawing.Point(8, 108)
        Me.lblNgayKT.Margin = New System.Windows.Forms.Padding(0)
        Me.lblNgayKT.Name = "lblNgayKT"
        Me.lblNgayKT.Size = New System.Drawing.Size(100, 16)
        Me.lblNgayKT.TabIndex = 8
        Me.lblNgayKT.Text = "Ngày kết thúc:"
        '
        'txtNgayKT
        '
        Me.txtNgayKT.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayKT.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayKT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayKT.Location = New System.Drawing.Point(126, 105)
        Me.txtNgayKT.LrBatBuoc = True
        Me.txtNgayKT.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayKT.Name = "txtNgayKT"
        Me.txtNgayKT.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayKT.TabIndex = 9
        Me.txtNgayKT.Value = New Date(CType(0, Long))
        '
        'txtMaBSKT
        '
        Me.txtMaBSKT.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaBSKT.Location = New System.Drawing.Point(468, 5)
        Me.txtMaBSKT.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaBSKT.LrCotGiaTri = "manv"
        Me.txtMaBSKT.LrCotHienThi = "tennv"
        Me.txtMaBSKT.LrCotJaldetro = "nghiviec"
        Me.txtMaBSKT.LrCotTimKiem = "manv,tennv"
        Me.txtMaBSKT.LrCotTimKiemEn = "tennv"
        Me.txtMaBSKT.LrCuonChuot = True
        Me.txtMaBSKT.LrDinhDangTieuDe = "manv|H=Mã|W=40;tennv|H=Tên|W=FILL"
        Me.txtMaBSKT.LrKichThuocLuoi = New System.Drawing.Size(200, 133)
        Me.txtMaBSKT.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaBSKT.Name = "txtMaBSKT"
        Me.txtMaBSKT.Size = New System.Drawing.Size(170, 22)
        Me.txtMaBSKT.TabIndex = 11
        Me.txtMaBSKT.Tag = resources.GetObject("txtMaBSKT.Tag")
        '
        'lblMaBSKT
        '
        Me.lblMaBSKT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaBSKT.Location = New System.Drawing.Point(312, 8)
        Me.lblMaBSKT.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaBSKT.Name = "lblMaBSKT"
        Me.lblMaBSKT.Size = New System.Drawing.Size(115, 16)
        Me.lblMaBSKT.TabIndex = 10
        Me.lblMaBSKT.Text = "Bác sỹ thực hiện:"
        '
        'txtMaDDKT
        '
        Me.txtMaDDKT.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaDDKT.Location = New System.Drawing.Point(468, 30)
        Me.txtMaDDKT.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaDDKT.LrCotGiaTri = "manv"
        Me.txtMaDDKT.LrCotHienThi = "tennv"
        Me.txtMaDDKT.LrCotJaldetro = "nghiviec"
        Me.txtMaDDKT.LrCotTimKiem = "manv,tennv"
        Me.txtMaDDKT.LrCotTimKiemEn = "tennv"
        Me.txtMaDDKT.LrCuonChuot = True
        Me.txtMaDDKT.LrDinhDangTieuDe = "manv|H=Mã|W=40;tennv|H=Tên|W=FILL"
        Me.txtMaDDKT.LrKichThuocLuoi = New System.Drawing.Size(200, 133)
        Me.txtMaDDKT.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaDDKT.Name = "txtMaDDKT"
        Me.txtMaDDKT.Size = New System.Drawing.Size(170, 22)
        Me.txtMaDDKT.TabIndex = 13
        Me.txtMaDDKT.Tag = resources.GetObject("txtMaDDKT.Tag")
        '
        'lblMaDDKT
        '
        Me.lblMaDDKT.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMaDDKT.Location = New System.Drawing.Point(312, 33)
        Me.lblMaDDKT.Margin = New System.Windows.Forms.Padding(0)
        Me.lblMaDDKT.Name = "lblMaDDKT"
        Me.lblMaDDKT.Size = New System.Drawing.Size(135, 16)
        Me.lblMaDDKT.TabIndex = 12
        Me.lblMaDDKT.Text = "Điều dưỡng kết thúc:"
        '
        'lblNhanXet
        '
        Me.lblNhanXet.AutoSize = True
        Me.lblNhanXet.Location = New System.Drawing.Point(8, 133)
        Me.lblNhanXet.Name = "lblNhanXet"
        Me.lblNhanXet.Size = New System.Drawing.Size(62, 16)
        Me.lblNhanXet.TabIndex = 20
        Me.lblNhanXet.Text = "Nhận xét:"
        '
        'txtNhanXet
        '
        Me.txtNhanXet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhanXet.Location = New System.Drawing.Point(126, 130)
        Me.txtNhanXet.LrCaoDau = 110
        Me.txtNhanXet.LrDuoi = False
        Me.txtNhanXet.LrPhongToHien = True
        Me.txtNhanXet.Margin = New System.Windows.Forms.Padding(0)
        Me.txtNhanXet.Name = "txtNhanXet"
        Me.txtNhanXet.Size = New System.Drawing.Size(534, 110)
        Me.txtNhanXet.TabIndex = 21
        '
        'frmKetThucTM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(668, 281)
        Me.Controls.Add(Me.txtNhanXet)
        Me.Controls.Add(Me.lblNhanXet)
        Me.Controls.Add(Me.txtMaDDKT)
        Me.Controls.Add(Me.lblMaDDKT)
        Me.Controls.Add(Me.txtHanDung)
        Me.Controls.Add(Me.lblHanDung)
        Me.Controls.Add(Me.txtLoaiChePham)
        Me.Controls.Add(Me.lblLoaiChePham)
        Me.Controls.Add(Me.txtTenNguoiCho)
        Me.Controls.Add(Me.lblTenNguoiCho)
        Me.Controls.Add(Me.txtSoPhieu)
        Me.Controls.Add(Me.lblSoPhieu)
        Me.Controls.Add(Me.lblSoLuongTTDVT)
        Me.Controls.Add(Me.lblSoLuongYCDVT)
        Me.Controls.Add(Me.lblSoLuongTT)
        Me.Controls.Add(Me.lblSoLuongYC)
        Me.Controls.Add(Me.txtSoLuongTT)
        Me.Controls.Add(Me.txtSoLuongYC)
        Me.Controls.Add(Me.lblNgayKT)
        Me.Controls.Add(Me.txtNgayKT)
        Me.Controls.Add(Me.txtMaBSKT)
        Me.Controls.Add(Me.lblMaBSKT)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmKetThucTM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Kết thúc truyền máu"
        Me.pnNutBam.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents lblDuongKe As System.Windows.Forms.Label
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents lblMaBSKT As LrSystemCore.uc_DauNhac
    Friend WithEvents txtMaBSKT As LrSystemCore.LrTextBox
    Friend WithEvents txtNgayKT As LrSystemCore.uc_NgayGio
    Friend WithEvents lblNgayKT As LrSystemCore.uc_DauNhac
    Friend WithEvents txtSoLuongYC As LrSystemCore.LrTextNumeric
    Friend WithEvents txtSoLuongTT As LrSystemCore.LrTextNumeric
    Friend WithEvents lblSoLuongYC As LrSystemCore.uc_DauNhac
    Friend WithEvents lblSoLuongTT As LrSystemCore.uc_DauNhac
    Friend WithEvents lblSoLuongYCDVT As System.Windows.Forms.Label
    Friend WithEvents lblSoLuongTTDVT As System.Windows.Forms.Label
    Friend WithEvents lblSoPhieu As System.Windows.Forms.Label
    Friend WithEvents txtSoPhieu As System.Windows.Forms.TextBox
    Friend WithEvents txtTenNguoiCho As System.Windows.Forms.TextBox
    Friend WithEvents lblTenNguoiCho As System.Windows.Forms.Label
    Friend WithEvents txtLoaiChePham As System.Windows.Forms.TextBox
    Friend WithEvents lblLoaiChePham As System.Windows.Forms.Label
    Friend WithEvents txtHanDung As System.Windows.Forms.TextBox
    Friend WithEvents lblHanDung As System.Windows.Forms.Label
    Friend WithEvents txtMaDDKT As LrSystemCore.LrTextBox
    Friend WithEvents lblMaDDKT As LrSystemCore.uc_DauNhac
    Friend WithEvents lblNhanXet As System.Windows.Forms.Label
    Friend WithEvents txtNhanXet As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents btnXoa As System.Windows.Forms.Button
End Class
