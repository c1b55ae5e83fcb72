<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhieuTheoDoiCNSVaoRa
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhieuTheoDoiCNSVaoRa))
        Me.grbVaoVien = New System.Windows.Forms.GroupBox()
        Me.txtVVBMI = New System.Windows.Forms.TextBox()
        Me.lblVVBMIDV = New System.Windows.Forms.Label()
        Me.lblVVBMI = New LrSystemCore.uc_DauNhac()
        Me.lblVVChieuCao = New LrSystemCore.uc_DauNhac()
        Me.txtVVChieuCao = New LrSystemCore.LrTextNumeric()
        Me.lblVVChieuCaoDV = New System.Windows.Forms.Label()
        Me.lblVVHuyetAp = New LrSystemCore.uc_DauNhac()
        Me.txtVVHuyetAp = New System.Windows.Forms.TextBox()
        Me.lblVVHuyetApDV = New System.Windows.Forms.Label()
        Me.lblVVNhipTho = New LrSystemCore.uc_DauNhac()
        Me.txtVVNhipTho = New System.Windows.Forms.TextBox()
        Me.lblVVNhietDoDV = New System.Windows.Forms.Label()
        Me.lblVVNhipThoDV = New System.Windows.Forms.Label()
        Me.lblVVNhietDo = New LrSystemCore.uc_DauNhac()
        Me.txtVVNhietDo = New LrSystemCore.LrTextNumeric()
        Me.txtVVMach = New System.Windows.Forms.TextBox()
        Me.lblVVMachDV = New System.Windows.Forms.Label()
        Me.lblVVMach = New LrSystemCore.uc_DauNhac()
        Me.lblVVCanNang = New LrSystemCore.uc_DauNhac()
        Me.txtVVCanNang = New LrSystemCore.LrTextNumeric()
        Me.lblVVCanNangDV = New System.Windows.Forms.Label()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.lblDuongKe = New System.Windows.Forms.Label()
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.grbRaVien = New System.Windows.Forms.GroupBox()
        Me.txtRVBMI = New System.Windows.Forms.TextBox()
        Me.lblRVBMIDV = New System.Windows.Forms.Label()
        Me.lblRVBMI = New LrSystemCore.uc_DauNhac()
        Me.lblRVChieuCao = New LrSystemCore.uc_DauNhac()
        Me.txtRVChieuCao = New LrSystemCore.LrTextNumeric()
        Me.lblRVChieuCaoDV = New System.Windows.Forms.Label()
        Me.lblRVHuyetAp = New LrSystemCore.uc_DauNhac()
        Me.txtRVHuyetAp = New System.Windows.Forms.TextBox()
        Me.lblRVHuyetApDV = New System.Windows.Forms.Label()
        Me.lblRVNhipTho = New LrSystemCore.uc_DauNhac()
        Me.txtRVNhipTho = New System.Windows.Forms.TextBox()
        Me.lblRVNhietDoDV = New System.Windows.Forms.Label()
        Me.lblRVNhipThoDV = New System.Windows.Forms.Label()
        Me.lblRVNhietDo = New LrSystemCore.uc_DauNhac()
        Me.txtRVNhietDo = New LrSystemCore.LrTextNumeric()
        Me.txtRVMach = New System.Windows.Forms.TextBox()
        Me.lblRVMachDV = New System.Windows.Forms.Label()
        Me.lblRVMach = New LrSystemCore.uc_DauNhac()
        Me.lblRVCanNang = New LrSystemCore.uc_DauNhac()
        Me.txtRVCanNang = New LrSystemCore.LrTextNumeric()
        Me.lblRVCanNangDV = New System.Windows.Forms.Label()
        Me.grbVaoVien.SuspendLayout()
        Me.pnNutBam.SuspendLayout()
        Me.grbRaVien.SuspendLayout()
        Me.SuspendLayout()
        '
        'grbVaoVien
        '
        Me.grbVaoVien.Controls.Add(Me.txtVVBMI)
        Me.grbVaoVien.Controls.Add(Me.lblVVBMIDV)
        Me.grbVaoVien.Controls.Add(Me.lblVVBMI)
        Me.grbVaoVien.Controls.Add(Me.lblVVChieuCao)
        Me.grbVaoVien.Controls.Add(Me.txtVVChieuCao)
        Me.grbVaoVien.Controls.Add(Me.lblVVChieuCaoDV)
        Me.grbVaoVien.Controls.Add(Me.lblVVHuyetAp)
        Me.grbVaoVien.Controls.Add(Me.txtVVHuyetAp)
        Me.grbVaoVien.Controls.Add(Me.lblVVHuyetApDV)
        Me.grbVaoVien.Controls.Add(Me.lblVVNhipTho)
        Me.grbVaoVien.Controls.Add(Me.txtVVNhipTho)
        Me.grbVaoVien.Controls.Add(Me.lblVVNhietDoDV)
        Me.grbVaoVien.Controls.Add(Me.lblVVNhipThoDV)
        Me.grbVaoVien.Controls.Add(Me.lblVVNhietDo)
        Me.grbVaoVien.Controls.Add(Me.txtVVNhietDo)
        Me.grbVaoVien.Controls.Add(Me.txtVVMach)
        Me.grbVaoVien.Controls.Add(Me.lblVVMachDV)
        Me.grbVaoVien.Controls.Add(Me.lblVVMach)
        Me.grbVaoVien.Controls.Add(Me.lblVVCanNang)
        Me.grbVaoVien.Controls.Add(Me.txtVVCanNang)
        Me.grbVaoVien.Controls.Add(Me.lblVVCanNangDV)
        Me.grbVaoVien.Location = New System.Drawing.Point(12, 12)
        Me.grbVaoVien.Name = "grbVaoVien"
        Me.grbVaoVien.Size = New System.Drawing.Size(273, 201)
        Me.grbVaoVien.TabIndex = 0
        Me.grbVaoVien.TabStop = False
        Me.grbVaoVien.Text = "Chỉ số sinh tồn vào viện"
        '
        'txtVVBMI
        '
        Me.txtVVBMI.BackColor = System.Drawing.SystemColors.Window
        Me.txtVVBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVVBMI.Location = New System.Drawing.Point(102, 146)
        Me.txtVVBMI.Name = "txtVVBMI"
        Me.txtVVBMI.ReadOnly = True
        Me.txtVVBMI.Size = New System.Drawing.Size(75, 22)
        Me.txtVVBMI.TabIndex = 16
        Me.txtVVBMI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVVBMIDV
        '
        Me.lblVVBMIDV.AutoSize = True
        Me.lblVVBMIDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVBMIDV.Location = New System.Drawing.Point(185, 149)
        Me.lblVVBMIDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVBMIDV.Name = "lblVVBMIDV"
        Me.lblVVBMIDV.Size = New System.Drawing.Size(46, 17)
        Me.lblVVBMIDV.TabIndex = 17
        Me.lblVVBMIDV.Text = "kg/m2"
        '
        'lblVVBMI
        '
        Me.lblVVBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVBMI.Location = New System.Drawing.Point(9, 149)
        Me.lblVVBMI.LrHienDauNhac = False
        Me.lblVVBMI.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVBMI.Name = "lblVVBMI"
        Me.lblVVBMI.Size = New System.Drawing.Size(35, 17)
        Me.lblVVBMI.TabIndex = 15
        Me.lblVVBMI.Text = "BMI:"
        '
        'lblVVChieuCao
        '
        Me.lblVVChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVChieuCao.Location = New System.Drawing.Point(9, 124)
        Me.lblVVChieuCao.LrHienDauNhac = False
        Me.lblVVChieuCao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVChieuCao.Name = "lblVVChieuCao"
        Me.lblVVChieuCao.Size = New System.Drawing.Size(75, 17)
        Me.lblVVChieuCao.TabIndex = 12
        Me.lblVVChieuCao.Text = "Chiều cao:"
        '
        'txtVVChieuCao
        '
        Me.txtVVChieuCao.BackColor = System.Drawing.Color.White
        Me.txtVVChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVVChieuCao.Location = New System.Drawing.Point(102, 121)
        Me.txtVVChieuCao.LrDinhDangNhap = "###.##"
        Me.txtVVChieuCao.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVVChieuCao.LrGiaTriKhong = ""
        Me.txtVVChieuCao.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoDuong
        Me.txtVVChieuCao.Name = "txtVVChieuCao"
        Me.txtVVChieuCao.Size = New System.Drawing.Size(75, 22)
        Me.txtVVChieuCao.TabIndex = 13
        Me.txtVVChieuCao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVVChieuCaoDV
        '
        Me.lblVVChieuCaoDV.AutoSize = True
        Me.lblVVChieuCaoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVChieuCaoDV.Location = New System.Drawing.Point(185, 124)
        Me.lblVVChieuCaoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVChieuCaoDV.Name = "lblVVChieuCaoDV"
        Me.lblVVChieuCaoDV.Size = New System.Drawing.Size(26, 17)
        Me.lblVVChieuCaoDV.TabIndex = 14
        Me.lblVVChieuCaoDV.Text = "cm"
        '
        'lblVVHuyetAp
        '
        Me.lblVVHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVHuyetAp.Location = New System.Drawing.Point(9, 74)
        Me.lblVVHuyetAp.LrHienDauNhac = False
        Me.lblVVHuyetAp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVHuyetAp.Name = "lblVVHuyetAp"
        Me.lblVVHuyetAp.Size = New System.Drawing.Size(69, 17)
        Me.lblVVHuyetAp.TabIndex = 6
        Me.lblVVHuyetAp.Text = "Huyết áp:"
        '
        'txtVVHuyetAp
        '
        Me.txtVVHuyetAp.BackColor = System.Drawing.SystemColors.Window
        Me.txtVVHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVVHuyetAp.Location = New System.Drawing.Point(102, 71)
        Me.txtVVHuyetAp.Name = "txtVVHuyetAp"
        Me.txtVVHuyetAp.Size = New System.Drawing.Size(75, 22)
        Me.txtVVHuyetAp.TabIndex = 7
        '
        'lblVVHuyetApDV
        '
        Me.lblVVHuyetApDV.AutoSize = True
        Me.lblVVHuyetApDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVHuyetApDV.Location = New System.Drawing.Point(185, 74)
        Me.lblVVHuyetApDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVHuyetApDV.Name = "lblVVHuyetApDV"
        Me.lblVVHuyetApDV.Size = New System.Drawing.Size(48, 17)
        Me.lblVVHuyetApDV.TabIndex = 8
        Me.lblVVHuyetApDV.Text = "mmHg"
        '
        'lblVVNhipTho
        '
        Me.lblVVNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVNhipTho.Location = New System.Drawing.Point(9, 174)
        Me.lblVVNhipTho.LrHienDauNhac = False
        Me.lblVVNhipTho.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVNhipTho.Name = "lblVVNhipTho"
        Me.lblVVNhipTho.Size = New System.Drawing.Size(65, 17)
        Me.lblVVNhipTho.TabIndex = 18
        Me.lblVVNhipTho.Text = "Nhịp thở:"
        '
        'txtVVNhipTho
        '
        Me.txtVVNhipTho.BackColor = System.Drawing.SystemColors.Window
        Me.txtVVNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVVNhipTho.Location = New System.Drawing.Point(102, 171)
        Me.txtVVNhipTho.Name = "txtVVNhipTho"
        Me.txtVVNhipTho.Size = New System.Drawing.Size(75, 22)
        Me.txtVVNhipTho.TabIndex = 19
        Me.txtVVNhipTho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVVNhietDoDV
        '
        Me.lblVVNhietDoDV.AutoSize = True
        Me.lblVVNhietDoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVNhietDoDV.Location = New System.Drawing.Point(185, 49)
        Me.lblVVNhietDoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVNhietDoDV.Name = "lblVVNhietDoDV"
        Me.lblVVNhietDoDV.Size = New System.Drawing.Size(23, 17)
        Me.lblVVNhietDoDV.TabIndex = 5
        Me.lblVVNhietDoDV.Text = "°C"
        '
        'lblVVNhipThoDV
        '
        Me.lblVVNhipThoDV.AutoSize = True
        Me.lblVVNhipThoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVNhipThoDV.Location = New System.Drawing.Point(185, 174)
        Me.lblVVNhipThoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVNhipThoDV.Name = "lblVVNhipThoDV"
        Me.lblVVNhipThoDV.Size = New System.Drawing.Size(59, 17)
        Me.lblVVNhipThoDV.TabIndex = 20
        Me.lblVVNhipThoDV.Text = "lần/phút"
        '
        'lblVVNhietDo
        '
        Me.lblVVNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVNhietDo.Location = New System.Drawing.Point(9, 49)
        Me.lblVVNhietDo.LrHienDauNhac = False
        Me.lblVVNhietDo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVNhietDo.Name = "lblVVNhietDo"
        Me.lblVVNhietDo.Size = New System.Drawing.Size(65, 17)
        Me.lblVVNhietDo.TabIndex = 3
        Me.lblVVNhietDo.Text = "Nhiệt độ:"
        '
        'txtVVNhietDo
        '
        Me.txtVVNhietDo.BackColor = System.Drawing.SystemColors.Window
        Me.txtVVNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVVNhietDo.Location = New System.Drawing.Point(102, 46)
        Me.txtVVNhietDo.LrDinhDangNhap = "###.#"
        Me.txtVVNhietDo.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVVNhietDo.LrGiaTriKhong = ""
        Me.txtVVNhietDo.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoDuong
        Me.txtVVNhietDo.Name = "txtVVNhietDo"
        Me.txtVVNhietDo.Size = New System.Drawing.Size(75, 22)
        Me.txtVVNhietDo.TabIndex = 4
        Me.txtVVNhietDo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtVVMach
        '
        Me.txtVVMach.BackColor = System.Drawing.SystemColors.Window
        Me.txtVVMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVVMach.Location = New System.Drawing.Point(102, 21)
        Me.txtVVMach.Name = "txtVVMach"
        Me.txtVVMach.Size = New System.Drawing.Size(75, 22)
        Me.txtVVMach.TabIndex = 1
        Me.txtVVMach.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVVMachDV
        '
        Me.lblVVMachDV.AutoSize = True
        Me.lblVVMachDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVMachDV.Location = New System.Drawing.Point(185, 24)
        Me.lblVVMachDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVMachDV.Name = "lblVVMachDV"
        Me.lblVVMachDV.Size = New System.Drawing.Size(59, 17)
        Me.lblVVMachDV.TabIndex = 2
        Me.lblVVMachDV.Text = "lần/phút"
        '
        'lblVVMach
        '
        Me.lblVVMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVMach.Location = New System.Drawing.Point(9, 24)
        Me.lblVVMach.LrHienDauNhac = False
        Me.lblVVMach.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVMach.Name = "lblVVMach"
        Me.lblVVMach.Size = New System.Drawing.Size(46, 17)
        Me.lblVVMach.TabIndex = 0
        Me.lblVVMach.Text = "Mạch:"
        '
        'lblVVCanNang
        '
        Me.lblVVCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVCanNang.Location = New System.Drawing.Point(9, 99)
        Me.lblVVCanNang.LrHienDauNhac = False
        Me.lblVVCanNang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVCanNang.Name = "lblVVCanNang"
        Me.lblVVCanNang.Size = New System.Drawing.Size(73, 17)
        Me.lblVVCanNang.TabIndex = 9
        Me.lblVVCanNang.Text = "Cân nặng:"
        '
        'txtVVCanNang
        '
        Me.txtVVCanNang.BackColor = System.Drawing.Color.White
        Me.txtVVCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVVCanNang.Location = New System.Drawing.Point(102, 96)
        Me.txtVVCanNang.LrDinhDangNhap = "###.##"
        Me.txtVVCanNang.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtVVCanNang.LrGiaTriKhong = ""
        Me.txtVVCanNang.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoDuong
        Me.txtVVCanNang.Name = "txtVVCanNang"
        Me.txtVVCanNang.Size = New System.Drawing.Size(75, 22)
        Me.txtVVCanNang.TabIndex = 10
        Me.txtVVCanNang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblVVCanNangDV
        '
        Me.lblVVCanNangDV.AutoSize = True
        Me.lblVVCanNangDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblVVCanNangDV.Location = New System.Drawing.Point(185, 99)
        Me.lblVVCanNangDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblVVCanNangDV.Name = "lblVVCanNangDV"
        Me.lblVVCanNangDV.Size = New System.Drawing.Size(23, 17)
        Me.lblVVCanNangDV.TabIndex = 11
        Me.lblVVCanNangDV.Text = "kg"
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.lblDuongKe)
        Me.pnNutBam.Controls.Add(Me.btnHuy)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 216)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(579, 38)
        Me.pnNutBam.TabIndex = 2
        '
        'lblDuongKe
        '
        Me.lblDuongKe.BackColor = System.Drawing.Color.LightGray
        Me.lblDuongKe.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDuongKe.Location = New System.Drawing.Point(0, 0)
        Me.lblDuongKe.Name = "lblDuongKe"
        Me.lblDuongKe.Size = New System.Drawing.Size(579, 1)
        Me.lblDuongKe.TabIndex = 2
        '
        'btnHuy
        '
        Me.btnHuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHuy.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnHuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuy.Image = CType(resources.GetObject("btnHuy.Image"), System.Drawing.Image)
        Me.btnHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuy.Location = New System.Drawing.Point(495, 4)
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
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(392, 4)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(100, 30)
        Me.btnLuu.TabIndex = 0
        Me.btnLuu.Text = "&Chấp nhận"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'grbRaVien
        '
        Me.grbRaVien.Controls.Add(Me.txtRVBMI)
        Me.grbRaVien.Controls.Add(Me.lblRVBMIDV)
        Me.grbRaVien.Controls.Add(Me.lblRVBMI)
        Me.grbRaVien.Controls.Add(Me.lblRVChieuCao)
        Me.grbRaVien.Controls.Add(Me.txtRVChieuCao)
        Me.grbRaVien.Controls.Add(Me.lblRVChieuCaoDV)
        Me.grbRaVien.Controls.Add(Me.lblRVHuyetAp)
        Me.grbRaVien.Controls.Add(Me.txtRVHuyetAp)
        Me.grbRaVien.Controls.Add(Me.lblRVHuyetApDV)
        Me.grbRaVien.Controls.Add(Me.lblRVNhipTho)
        Me.grbRaVien.Controls.Add(Me.txtRVNhipTho)
        Me.grbRaVien.Controls.Add(Me.lblRVNhietDoDV)
        Me.grbRaVien.Controls.Add(Me.lblRVNhipThoDV)
        Me.grbRaVien.Controls.Add(Me.lblRVNhietDo)
        Me.grbRaVien.Controls.Add(Me.txtRVNhietDo)
        Me.grbRaVien.Controls.Add(Me.txtRVMach)
        Me.grbRaVien.Controls.Add(Me.lblRVMachDV)
        Me.grbRaVien.Controls.Add(Me.lblRVMach)
        Me.grbRaVien.Controls.Add(Me.lblRVCanNang)
        Me.grbRaVien.Controls.Add(Me.txtRVCanNang)
        Me.grbRaVien.Controls.Add(Me.lblRVCanNangDV)
        Me.grbRaVien.Location = New System.Drawing.Point(293, 12)
        Me.grbRaVien.Name = "grbRaVien"
        Me.grbRaVien.Size = New System.Drawing.Size(273, 201)
        Me.grbRaVien.TabIndex = 1
        Me.grbRaVien.TabStop = False
        Me.grbRaVien.Text = "Chỉ số sinh tồn ra viện"
        '
        'txtRVBMI
        '
        Me.txtRVBMI.BackColor = System.Drawing.SystemColors.Window
        Me.txtRVBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRVBMI.Location = New System.Drawing.Point(102, 146)
        Me.txtRVBMI.Name = "txtRVBMI"
        Me.txtRVBMI.ReadOnly = True
        Me.txtRVBMI.Size = New System.Drawing.Size(75, 22)
        Me.txtRVBMI.TabIndex = 16
        Me.txtRVBMI.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRVBMIDV
        '
        Me.lblRVBMIDV.AutoSize = True
        Me.lblRVBMIDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVBMIDV.Location = New System.Drawing.Point(185, 149)
        Me.lblRVBMIDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVBMIDV.Name = "lblRVBMIDV"
        Me.lblRVBMIDV.Size = New System.Drawing.Size(46, 17)
        Me.lblRVBMIDV.TabIndex = 17
        Me.lblRVBMIDV.Text = "kg/m2"
        '
        'lblRVBMI
        '
        Me.lblRVBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVBMI.Location = New System.Drawing.Point(9, 149)
        Me.lblRVBMI.LrHienDauNhac = False
        Me.lblRVBMI.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVBMI.Name = "lblRVBMI"
        Me.lblRVBMI.Size = New System.Drawing.Size(35, 17)
        Me.lblRVBMI.TabIndex = 15
        Me.lblRVBMI.Text = "BMI:"
        '
        'lblRVChieuCao
        '
        Me.lblRVChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVChieuCao.Location = New System.Drawing.Point(9, 124)
        Me.lblRVChieuCao.LrHienDauNhac = False
        Me.lblRVChieuCao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVChieuCao.Name = "lblRVChieuCao"
        Me.lblRVChieuCao.Size = New System.Drawing.Size(75, 17)
        Me.lblRVChieuCao.TabIndex = 12
        Me.lblRVChieuCao.Text = "Chiều cao:"
        '
        'txtRVChieuCao
        '
        Me.txtRVChieuCao.BackColor = System.Drawing.Color.White
        Me.txtRVChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRVChieuCao.Location = New System.Drawing.Point(102, 121)
        Me.txtRVChieuCao.LrDinhDangNhap = "###.##"
        Me.txtRVChieuCao.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRVChieuCao.LrGiaTriKhong = ""
        Me.txtRVChieuCao.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoDuong
        Me.txtRVChieuCao.Name = "txtRVChieuCao"
        Me.txtRVChieuCao.Size = New System.Drawing.Size(75, 22)
        Me.txtRVChieuCao.TabIndex = 13
        Me.txtRVChieuCao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRVChieuCaoDV
        '
        Me.lblRVChieuCaoDV.AutoSize = True
        Me.lblRVChieuCaoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVChieuCaoDV.Location = New System.Drawing.Point(185, 124)
        Me.lblRVChieuCaoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVChieuCaoDV.Name = "lblRVChieuCaoDV"
        Me.lblRVChieuCaoDV.Size = New System.Drawing.Size(26, 17)
        Me.lblRVChieuCaoDV.TabIndex = 14
        Me.lblRVChieuCaoDV.Text = "cm"
        '
        'lblRVHuyetAp
        '
        Me.lblRVHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVHuyetAp.Location = New System.Drawing.Point(9, 74)
        Me.lblRVHuyetAp.LrHienDauNhac = False
        Me.lblRVHuyetAp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVHuyetAp.Name = "lblRVHuyetAp"
        Me.lblRVHuyetAp.Size = New System.Drawing.Size(69, 17)
        Me.lblRVHuyetAp.TabIndex = 6
        Me.lblRVHuyetAp.Text = "Huyết áp:"
        '
        'txtRVHuyetAp
        '
        Me.txtRVHuyetAp.BackColor = System.Drawing.SystemColors.Window
        Me.txtRVHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRVHuyetAp.Location = New System.Drawing.Point(102, 71)
        Me.txtRVHuyetAp.Name = "txtRVHuyetAp"
        Me.txtRVHuyetAp.Size = New System.Drawing.Size(75, 22)
        Me.txtRVHuyetAp.TabIndex = 7
        '
        'lblRVHuyetApDV
        '
        Me.lblRVHuyetApDV.AutoSize = True
        Me.lblRVHuyetApDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVHuyetApDV.Location = New System.Drawing.Point(185, 74)
        Me.lblRVHuyetApDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVHuyetApDV.Name = "lblRVHuyetApDV"
        Me.lblRVHuyetApDV.Size = New System.Drawing.Size(48, 17)
        Me.lblRVHuyetApDV.TabIndex = 8
        Me.lblRVHuyetApDV.Text = "mmHg"
        '
        'lblRVNhipTho
        '
        Me.lblRVNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVNhipTho.Location = New System.Drawing.Point(9, 174)
        Me.lblRVNhipTho.LrHienDauNhac = False
        Me.lblRVNhipTho.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVNhipTho.Name = "lblRVNhipTho"
        Me.lblRVNhipTho.Size = New System.Drawing.Size(65, 17)
        Me.lblRVNhipTho.TabIndex = 18
        Me.lblRVNhipTho.Text = "Nhịp thở:"
        '
        'txtRVNhipTho
        '
        Me.txtRVNhipTho.BackColor = System.Drawing.SystemColors.Window
        Me.txtRVNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRVNhipTho.Location = New System.Drawing.Point(102, 171)
        Me.txtRVNhipTho.Name = "txtRVNhipTho"
        Me.txtRVNhipTho.Size = New System.Drawing.Size(75, 22)
        Me.txtRVNhipTho.TabIndex = 19
        Me.txtRVNhipTho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRVNhietDoDV
        '
        Me.lblRVNhietDoDV.AutoSize = True
        Me.lblRVNhietDoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVNhietDoDV.Location = New System.Drawing.Point(185, 49)
        Me.lblRVNhietDoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVNhietDoDV.Name = "lblRVNhietDoDV"
        Me.lblRVNhietDoDV.Size = New System.Drawing.Size(23, 17)
        Me.lblRVNhietDoDV.TabIndex = 5
        Me.lblRVNhietDoDV.Text = "°C"
        '
        'lblRVNhipThoDV
        '
        Me.lblRVNhipThoDV.AutoSize = True
        Me.lblRVNhipThoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVNhipThoDV.Location = New System.Drawing.Point(185, 174)
        Me.lblRVNhipThoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVNhipThoDV.Name = "lblRVNhipThoDV"
        Me.lblRVNhipThoDV.Size = New System.Drawing.Size(59, 17)
        Me.lblRVNhipThoDV.TabIndex = 20
        Me.lblRVNhipThoDV.Text = "lần/phút"
        '
        'lblRVNhietDo
        '
        Me.lblRVNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVNhietDo.Location = New System.Drawing.Point(9, 49)
        Me.lblRVNhietDo.LrHienDauNhac = False
        Me.lblRVNhietDo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVNhietDo.Name = "lblRVNhietDo"
        Me.lblRVNhietDo.Size = New System.Drawing.Size(65, 17)
        Me.lblRVNhietDo.TabIndex = 3
        Me.lblRVNhietDo.Text = "Nhiệt độ:"
        '
        'txtRVNhietDo
        '
        Me.txtRVNhietDo.BackColor = System.Drawing.SystemColors.Window
        Me.txtRVNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRVNhietDo.Location = New System.Drawing.Point(102, 46)
        Me.txtRVNhietDo.LrDinhDangNhap = "###.#"
        Me.txtRVNhietDo.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRVNhietDo.LrGiaTriKhong = ""
        Me.txtRVNhietDo.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoDuong
        Me.txtRVNhietDo.Name = "txtRVNhietDo"
        Me.txtRVNhietDo.Size = New System.Drawing.Size(75, 22)
        Me.txtRVNhietDo.TabIndex = 4
        Me.txtRVNhietDo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtRVMach
        '
        Me.txtRVMach.BackColor = System.Drawing.SystemColors.Window
        Me.txtRVMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRVMach.Location = New System.Drawing.Point(102, 21)
        Me.txtRVMach.Name = "txtRVMach"
        Me.txtRVMach.Size = New System.Drawing.Size(75, 22)
        Me.txtRVMach.TabIndex = 1
        Me.txtRVMach.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRVMachDV
        '
        Me.lblRVMachDV.AutoSize = True
        Me.lblRVMachDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVMachDV.Location = New System.Drawing.Point(185, 24)
        Me.lblRVMachDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVMachDV.Name = "lblRVMachDV"
        Me.lblRVMachDV.Size = New System.Drawing.Size(59, 17)
        Me.lblRVMachDV.TabIndex = 2
        Me.lblRVMachDV.Text = "lần/phút"
        '
        'lblRVMach
        '
        Me.lblRVMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVMach.Location = New System.Drawing.Point(9, 24)
        Me.lblRVMach.LrHienDauNhac = False
        Me.lblRVMach.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVMach.Name = "lblRVMach"
        Me.lblRVMach.Size = New System.Drawing.Size(46, 17)
        Me.lblRVMach.TabIndex = 0
        Me.lblRVMach.Text = "Mạch:"
        '
        'lblRVCanNang
        '
        Me.lblRVCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVCanNang.Location = New System.Drawing.Point(9, 99)
        Me.lblRVCanNang.LrHienDauNhac = False
        Me.lblRVCanNang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVCanNang.Name = "lblRVCanNang"
        Me.lblRVCanNang.Size = New System.Drawing.Size(73, 17)
        Me.lblRVCanNang.TabIndex = 9
        Me.lblRVCanNang.Text = "Cân nặng:"
        '
        'txtRVCanNang
        '
        Me.txtRVCanNang.BackColor = System.Drawing.Color.White
        Me.txtRVCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtRVCanNang.Location = New System.Drawing.Point(102, 96)
        Me.txtRVCanNang.LrDinhDangNhap = "###.##"
        Me.txtRVCanNang.LrGiaTri = New Decimal(New Integer() {0, 0, 0, 0})
        Me.txtRVCanNang.LrGiaTriKhong = ""
        Me.txtRVCanNang.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoDuong
        Me.txtRVCanNang.Name = "txtRVCanNang"
        Me.txtRVCanNang.Size = New System.Drawing.Size(75, 22)
        Me.txtRVCanNang.TabIndex = 10
        Me.txtRVCanNang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblRVCanNangDV
        '
        Me.lblRVCanNangDV.AutoSize = True
        Me.lblRVCanNangDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblRVCanNangDV.Location = New System.Drawing.Point(185, 99)
        Me.lblRVCanNangDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblRVCanNangDV.Name = "lblRVCanNangDV"
        Me.lblRVCanNangDV.Size = New System.Drawing.Size(23, 17)
        Me.lblRVCanNangDV.TabIndex = 11
        Me.lblRVCanNangDV.Text = "kg"
        '
        'frmPhieuTheoDoiCNSVaoRa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(579, 254)
        Me.Controls.Add(Me.grbRaVien)
        Me.Controls.Add(Me.pnNutBam)
        Me.Controls.Add(Me.grbVaoVien)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPhieuTheoDoiCNSVaoRa"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chỉ số sinh tồn vào viện, ra viện"
        Me.grbVaoVien.ResumeLayout(False)
        Me.grbVaoVien.PerformLayout()
        Me.pnNutBam.ResumeLayout(False)
        Me.grbRaVien.ResumeLayout(False)
        Me.grbRaVien.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents grbVaoVien As System.Windows.Forms.GroupBox
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents lblDuongKe As System.Windows.Forms.Label
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents grbRaVien As System.Windows.Forms.GroupBox
    Friend WithEvents lblVVHuyetAp As LrSystemCore.uc_DauNhac
    Friend WithEvents txtVVHuyetAp As System.Windows.Forms.TextBox
    Friend WithEvents lblVVHuyetApDV As System.Windows.Forms.Label
    Friend WithEvents lblVVNhipTho As LrSystemCore.uc_DauNhac
    Friend WithEvents txtVVNhipTho As System.Windows.Forms.TextBox
    Friend WithEvents lblVVNhietDoDV As System.Windows.Forms.Label
    Friend WithEvents lblVVNhipThoDV As System.Windows.Forms.Label
    Friend WithEvents lblVVNhietDo As LrSystemCore.uc_DauNhac
    Friend WithEvents txtVVNhietDo As LrSystemCore.LrTextNumeric
    Friend WithEvents txtVVMach As System.Windows.Forms.TextBox
    Friend WithEvents lblVVMachDV As System.Windows.Forms.Label
    Friend WithEvents lblVVMach As LrSystemCore.uc_DauNhac
    Friend WithEvents lblVVCanNang As LrSystemCore.uc_DauNhac
    Friend WithEvents txtVVCanNang As LrSystemCore.LrTextNumeric
    Friend WithEvents lblVVCanNangDV As System.Windows.Forms.Label
    Friend WithEvents txtVVBMI As System.Windows.Forms.TextBox
    Friend WithEvents lblVVBMIDV As System.Windows.Forms.Label
    Friend WithEvents lblVVBMI As LrSystemCore.uc_DauNhac
    Friend WithEvents lblVVChieuCao As LrSystemCore.uc_DauNhac
    Friend WithEvents txtVVChieuCao As LrSystemCore.LrTextNumeric
    Friend WithEvents lblVVChieuCaoDV As System.Windows.Forms.Label
    Friend WithEvents txtRVBMI As System.Windows.Forms.TextBox
    Friend WithEvents lblRVBMIDV As System.Windows.Forms.Label
    Friend WithEvents lblRVBMI As LrSystemCore.uc_DauNhac
    Friend WithEvents lblRVChieuCao As LrSystemCore.uc_DauNhac
    Friend WithEvents txtRVChieuCao As LrSystemCore.LrTextNumeric
    Friend WithEvents lblRVChieuCaoDV As System.Windows.Forms.Label
    Friend WithEvents lblRVHuyetAp As LrSystemCore.uc_DauNhac
    Friend WithEvents txtRVHuyetAp As System.Windows.Forms.TextBox
    Friend WithEvents lblRVHuyetApDV As System.Windows.Forms.Label
    Friend WithEvents lblRVNhipTho As LrSystemCore.uc_DauNhac
    Friend WithEvents txtRVNhipTho As System.Windows.Forms.TextBox
    Friend WithEvents lblRVNhietDoDV As System.Windows.Forms.Label
    Friend WithEvents lblRVNhipThoDV As System.Windows.Forms.Label
    Friend WithEvents lblRVNhietDo As LrSystemCore.uc_DauNhac
    Friend WithEvents txtRVNhietDo As LrSystemCore.LrTextNumeric
    Friend WithEvents txtRVMach As System.Windows.Forms.TextBox
    Friend WithEvents lblRVMachDV As System.Windows.Forms.Label
    Friend WithEvents lblRVMach As LrSystemCore.uc_DauNhac
    Friend WithEvents lblRVCanNang As LrSystemCore.uc_DauNhac
    Friend WithEvents txtRVCanNang As LrSystemCore.LrTextNumeric
    Friend WithEvents lblRVCanNangDV As System.Windows.Forms.Label
End Class
