Partial Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhieuTheoDoiCNS))
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'txtNhipTho
        '
        Me.txtNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhipTho.Location = New System.Drawing.Point(342, 55)
        Me.txtNhipTho.Name = "txtNhipTho"
        Me.txtNhipTho.Size = New System.Drawing.Size(75, 22)
        Me.txtNhipTho.TabIndex = 15
        Me.txtNhipTho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblBoHuyetAp
        '
        Me.lblBoHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblBoHuyetAp.Location = New System.Drawing.Point(246, 8)
        Me.lblBoHuyetAp.LrHienDauNhac = False
        Me.lblBoHuyetAp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBoHuyetAp.Name = "lblBoHuyetAp"
        Me.lblBoHuyetAp.Size = New System.Drawing.Size(88, 17)
        Me.lblBoHuyetAp.TabIndex = 3
        Me.lblBoHuyetAp.Text = "Bỏ huyết áp:"
        '
        'lblNhietDoDV
        '
        Me.lblNhietDoDV.AutoSize = True
        Me.lblNhietDoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhietDoDV.Location = New System.Drawing.Point(423, 33)
        Me.lblNhietDoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhietDoDV.Name = "lblNhietDoDV"
        Me.lblNhietDoDV.Size = New System.Drawing.Size(23, 17)
        Me.lblNhietDoDV.TabIndex = 10
        Me.lblNhietDoDV.Text = "°C"
        '
        'lblC4
        '
        Me.lblC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC4.Location = New System.Drawing.Point(246, 109)
        Me.lblC4.LrHienDauNhac = False
        Me.lblC4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC4.Name = "lblC4"
        Me.lblC4.Size = New System.Drawing.Size(45, 17)
        Me.lblC4.TabIndex = 17
        Me.lblC4.Text = "Cột 4:"
        '
        'lblCanNang
        '
        Me.lblCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCanNang.Location = New System.Drawing.Point(-1, 58)
        Me.lblCanNang.LrHienDauNhac = False
        Me.lblCanNang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanNang.Name = "lblCanNang"
        Me.lblCanNang.Size = New System.Drawing.Size(73, 17)
        Me.lblCanNang.TabIndex = 11
        Me.lblCanNang.Text = "Cân nặng:"
        '
        'lblHuyetAp
        '
        Me.lblHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblHuyetAp.Location = New System.Drawing.Point(-1, 8)
        Me.lblHuyetAp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHuyetAp.Name = "lblHuyetAp"
        Me.lblHuyetAp.Size = New System.Drawing.Size(79, 17)
        Me.lblHuyetAp.TabIndex = 0
        Me.lblHuyetAp.Text = "Huyết áp:"
        '
        'lblC5
        '
        Me.lblC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC5.Location = New System.Drawing.Point(-1, 134)
        Me.lblC5.LrHienDauNhac = False
        Me.lblC5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC5.Name = "lblC5"
        Me.lblC5.Size = New System.Drawing.Size(45, 17)
        Me.lblC5.TabIndex = 19
        Me.lblC5.Text = "Cột 5:"
        '
        'txtHuyetAp
        '
        Me.txtHuyetAp.BackColor = System.Drawing.SystemColors.Window
        Me.txtHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHuyetAp.Location = New System.Drawing.Point(92, 5)
        Me.txtHuyetAp.Name = "txtHuyetAp"
        Me.txtHuyetAp.Size = New System.Drawing.Size(75, 22)
        Me.txtHuyetAp.TabIndex = 1
        '
        'lblHuyetApDV
        '
        Me.lblHuyetApDV.AutoSize = True
        Me.lblHuyetApDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblHuyetApDV.Location = New System.Drawing.Point(175, 8)
        Me.lblHuyetApDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHuyetApDV.Name = "lblHuyetApDV"
        Me.lblHuyetApDV.Size = New System.Drawing.Size(48, 17)
        Me.lblHuyetApDV.TabIndex = 2
        Me.lblHuyetApDV.Text = "mmHg"
        '
        'lblMachDV
        '
        Me.lblMachDV.AutoSize = True
        Me.lblMachDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblMachDV.Location = New System.Drawing.Point(175, 33)
        Me.lblMachDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMachDV.Name = "lblMachDV"
        Me.lblMachDV.Size = New System.Drawing.Size(59, 17)
        Me.lblMachDV.TabIndex = 7
        Me.lblMachDV.Text = "lần/phút"
        '
        'lblNhipThoDV
        '
        Me.lblNhipThoDV.AutoSize = True
        Me.lblNhipThoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhipThoDV.Location = New System.Drawing.Point(423, 58)
        Me.lblNhipThoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhipThoDV.Name = "lblNhipThoDV"
        Me.lblNhipThoDV.Size = New System.Drawing.Size(59, 17)
        Me.lblNhipThoDV.TabIndex = 16
        Me.lblNhipThoDV.Text = "lần/phút"
        '
        'txtCanNang
        '
        Me.txtCanNang.BackColor = System.Drawing.SystemColors.Window
        Me.txtCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCanNang.Location = New System.Drawing.Point(92, 55)
        Me.txtCanNang.LrDinhDangNhap = "###,##"
        Me.txtCanNang.LrGiaTri = CType(0D, Decimal)
        Me.txtCanNang.LrGiaTriKhong = "0,0"
        Me.txtCanNang.LrKieuNhapSo = LrSystemCore.KieuNhapSo.So_duong
        Me.txtCanNang.LrNhapSoAm = False
        Me.txtCanNang.LrPhanCachNhom = " "
        Me.txtCanNang.MaxLength = 5
        Me.txtCanNang.Name = "txtCanNang"
        Me.txtCanNang.Size = New System.Drawing.Size(75, 22)
        Me.txtCanNang.TabIndex = 12
        Me.txtCanNang.Text = "0,0"
        Me.txtCanNang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNhietDo
        '
        Me.lblNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhietDo.Location = New System.Drawing.Point(246, 33)
        Me.lblNhietDo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhietDo.Name = "lblNhietDo"
        Me.lblNhietDo.Size = New System.Drawing.Size(75, 17)
        Me.lblNhietDo.TabIndex = 8
        Me.lblNhietDo.Text = "Nhiệt độ:"
        '
        'txtC5
        '
        Me.txtC5.BackColor = System.Drawing.SystemColors.Window
        Me.txtC5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC5.Location = New System.Drawing.Point(92, 131)
        Me.txtC5.Name = "txtC5"
        Me.txtC5.ReadOnly = True
        Me.txtC5.Size = New System.Drawing.Size(145, 22)
        Me.txtC5.TabIndex = 20
        '
        'txtNhietDo
        '
        Me.txtNhietDo.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhietDo.Location = New System.Drawing.Point(342, 30)
        Me.txtNhietDo.LrBatBuoc = False
        Me.txtNhietDo.LrNhapTuDo = True
        Me.txtNhietDo.LrXoDeChon = False
        Me.txtNhietDo.Name = "txtNhietDo"
        Me.txtNhietDo.Size = New System.Drawing.Size(75, 22)
        Me.txtNhietDo.TabIndex = 9
        Me.txtNhietDo.Tag = resources.GetObject("txtNhietDo.Tag")
        Me.txtNhietDo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtC4
        '
        Me.txtC4.BackColor = System.Drawing.SystemColors.Window
        Me.txtC4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC4.Location = New System.Drawing.Point(342, 106)
        Me.txtC4.Name = "txtC4"
        Me.txtC4.ReadOnly = True
        Me.txtC4.Size = New System.Drawing.Size(145, 22)
        Me.txtC4.TabIndex = 19
        '
        'lblCanNangDV
        '
        Me.lblCanNangDV.AutoSize = True
        Me.lblCanNangDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCanNangDV.Location = New System.Drawing.Point(175, 58)
        Me.lblCanNangDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanNangDV.Name = "lblCanNangDV"
        Me.lblCanNangDV.Size = New System.Drawing.Size(23, 17)
        Me.lblCanNangDV.TabIndex = 13
        Me.lblCanNangDV.Text = "kg"
        '
        'lblMach
        '
        Me.lblMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblMach.Location = New System.Drawing.Point(-1, 33)
        Me.lblMach.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMach.Name = "lblMach"
        Me.lblMach.Size = New System.Drawing.Size(56, 17)
        Me.lblMach.TabIndex = 5
        Me.lblMach.Text = "Mạch:"
        '
        'tp3in1
        '
        Me.tp3in1.Controls.Add(Me.lblC6)
        Me.tp3in1.Controls.Add(Me.lblC7)
        Me.tp3in1.Controls.Add(Me.txtC7)
        Me.tp3in1.Controls.Add(Me.txtC6)
        Me.tp3in1.Controls.Add(Me.lblC8)
        Me.tp3in1.Controls.Add(Me.txtC8)
        Me.tp3in1.Controls.Add(Me.lblC9)
        Me.tp3in1.Controls.Add(Me.txtC9)
        Me.tp3in1.Controls.Add(Me.lblC18)
        Me.tp3in1.Controls.Add(Me.lblC19)
        Me.tp3in1.Controls.Add(Me.txtC19)
        Me.tp3in1.Controls.Add(Me.txtC18)
        Me.tp3in1.Controls.Add(Me.lblC16)
        Me.tp3in1.Controls.Add(Me.lblC17)
        Me.tp3in1.Controls.Add(Me.txtC17)
        Me.tp3in1.Controls.Add(Me.txtC16)
        Me.tp3in1.Controls.Add(Me.lblC14)
        Me.tp3in1.Controls.Add(Me.lblC15)
        Me.tp3in1.Controls.Add(Me.txtC15)
        Me.tp3in1.Controls.Add(Me.txtC14)
        Me.tp3in1.Controls.Add(Me.lblC12)
        Me.tp3in1.Controls.Add(Me.lblC13)
        Me.tp3in1.Controls.Add(Me.txtC13)
        Me.tp3in1.Controls.Add(Me.txtC12)
        Me.tp3in1.Controls.Add(Me.lblC10)
        Me.tp3in1.Controls.Add(Me.lblC11)
        Me.tp3in1.Controls.Add(Me.txtC11)
        Me.tp3in1.Controls.Add(Me.txtC10)
        Me.tp3in1.Location = New System.Drawing.Point(4, 4)
        Me.tp3in1.Name = "tp3in1"
        Me.tp3in1.Padding = New System.Windows.Forms.Padding(3)
        Me.tp3in1.Size = New System.Drawing.Size(491, 190)
        Me.tp3in1.TabIndex = 6
        Me.tp3in1.Text = "3in1"
        Me.tp3in1.UseVisualStyleBackColor = True
        '
        'lblC6
        '
        Me.lblC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC6.Location = New System.Drawing.Point(-1, 5)
        Me.lblC6.LrHienDauNhac = False
        Me.lblC6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC6.Name = "lblC6"
        Me.lblC6.Size = New System.Drawing.Size(45, 17)
        Me.lblC6.TabIndex = 43
        Me.lblC6.Text = "Cột 6:"
        '
        'lblC7
        '
        Me.lblC7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC7.Location = New System.Drawing.Point(244, 5)
        Me.lblC7.LrHienDauNhac = False
        Me.lblC7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC7.Name = "lblC7"
        Me.lblC7.Size = New System.Drawing.Size(45, 17)
        Me.lblC7.TabIndex = 45
        Me.lblC7.Text = "Cột 7:"
        '
        'txtC7
        '
        Me.txtC7.BackColor = System.Drawing.SystemColors.Window
        Me.txtC7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC7.Location = New System.Drawing.Point(342, 2)
        Me.txtC7.Name = "txtC7"
        Me.txtC7.ReadOnly = True
        Me.txtC7.Size = New System.Drawing.Size(145, 22)
        Me.txtC7.TabIndex = 17
        '
        'txtC6
        '
        Me.txtC6.BackColor = System.Drawing.SystemColors.Window
        Me.txtC6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC6.Location = New System.Drawing.Point(92, 2)
        Me.txtC6.Name = "txtC6"
        Me.txtC6.ReadOnly = True
        Me.txtC6.Size = New System.Drawing.Size(145, 22)
        Me.txtC6.TabIndex = 16
        '
        'lblC8
        '
        Me.lblC8.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC8.Location = New System.Drawing.Point(-1, 29)
        Me.lblC8.LrHienDauNhac = False
        Me.lblC8.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC8.Name = "lblC8"
        Me.lblC8.Size = New System.Drawing.Size(45, 17)
        Me.lblC8.TabIndex = 41
        Me.lblC8.Text = "Cột 8:"
        '
        'txtC8
        '
        Me.txtC8.BackColor = System.Drawing.SystemColors.Window
        Me.txtC8.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC8.Location = New System.Drawing.Point(92, 26)
        Me.txtC8.Name = "txtC8"
        Me.txtC8.ReadOnly = True
        Me.txtC8.Size = New System.Drawing.Size(145, 22)
        Me.txtC8.TabIndex = 19
        '
        'lblC9
        '
        Me.lblC9.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC9.Location = New System.Drawing.Point(244, 29)
        Me.lblC9.LrHienDauNhac = False
        Me.lblC9.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC9.Name = "lblC9"
        Me.lblC9.Size = New System.Drawing.Size(45, 17)
        Me.lblC9.TabIndex = 40
        Me.lblC9.Text = "Cột 9:"
        '
        'txtC9
        '
        Me.txtC9.BackColor = System.Drawing.SystemColors.Window
        Me.txtC9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC9.Location = New System.Drawing.Point(342, 26)
        Me.txtC9.Name = "txtC9"
        Me.txtC9.ReadOnly = True
        Me.txtC9.Size = New System.Drawing.Size(145, 22)
        Me.txtC9.TabIndex = 20
        '
        'lblC18
        '
        Me.lblC18.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC18.Location = New System.Drawing.Point(-1, 144)
        Me.lblC18.LrHienDauNhac = False
        Me.lblC18.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC18.Name = "lblC18"
        Me.lblC18.Size = New System.Drawing.Size(53, 17)
        Me.lblC18.TabIndex = 36
        Me.lblC18.Text = "Cột 18:"
        '
        'lblC19
        '
        Me.lblC19.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC19.Location = New System.Drawing.Point(244, 144)
        Me.lblC19.LrHienDauNhac = False
        Me.lblC19.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC19.Name = "lblC19"
        Me.lblC19.Size = New System.Drawing.Size(53, 17)
        Me.lblC19.TabIndex = 38
        Me.lblC19.Text = "Cột 19:"
        '
        'txtC19
        '
        Me.txtC19.BackColor = System.Drawing.SystemColors.Window
        Me.txtC19.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC19.Location = New System.Drawing.Point(342, 141)
        Me.txtC19.Name = "txtC19"
        Me.txtC19.ReadOnly = True
        Me.txtC19.Size = New System.Drawing.Size(145, 22)
        Me.txtC19.TabIndex = 39
        '
        'txtC18
        '
        Me.txtC18.BackColor = System.Drawing.SystemColors.Window
        Me.txtC18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC18.Location = New System.Drawing.Point(92, 141)
        Me.txtC18.Name = "txtC18"
        Me.txtC18.ReadOnly = True
        Me.txtC18.Size = New System.Drawing.Size(145, 22)
        Me.txtC18.TabIndex = 37
        '
        'lblC16
        '
        Me.lblC16.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC16.Location = New System.Drawing.Point(-1, 121)
        Me.lblC16.LrHienDauNhac = False
        Me.lblC16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC16.Name = "lblC16"
        Me.lblC16.Size = New System.Drawing.Size(53, 17)
        Me.lblC16.TabIndex = 32
        Me.lblC16.Text = "Cột 16:"
        '
        'lblC17
        '
        Me.lblC17.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC17.Location = New System.Drawing.Point(244, 121)
        Me.lblC17.LrHienDauNhac = False
        Me.lblC17.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC17.Name = "lblC17"
        Me.lblC17.Size = New System.Drawing.Size(53, 17)
        Me.lblC17.TabIndex = 34
        Me.lblC17.Text = "Cột 17:"
        '
        'txtC17
        '
        Me.txtC17.BackColor = System.Drawing.SystemColors.Window
        Me.txtC17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC17.Location = New System.Drawing.Point(342, 118)
        Me.txtC17.Name = "txtC17"
        Me.txtC17.ReadOnly = True
        Me.txtC17.Size = New System.Drawing.Size(145, 22)
        Me.txtC17.TabIndex = 35
        '
        'txtC16
        '
        Me.txtC16.BackColor = System.Drawing.SystemColors.Window
        Me.txtC16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC16.Location = New System.Drawing.Point(92, 118)
        Me.txtC16.Name = "txtC16"
        Me.txtC16.ReadOnly = True
        Me.txtC16.Size = New System.Drawing.Size(145, 22)
        Me.txtC16.TabIndex = 33
        '
        'lblC14
        '
        Me.lblC14.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC14.Location = New System.Drawing.Point(-1, 98)
        Me.lblC14.LrHienDauNhac = False
        Me.lblC14.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC14.Name = "lblC14"
        Me.lblC14.Size = New System.Drawing.Size(53, 17)
        Me.lblC14.TabIndex = 28
        Me.lblC14.Text = "Cột 14:"
        '
        'lblC15
        '
        Me.lblC15.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC15.Location = New System.Drawing.Point(244, 98)
        Me.lblC15.LrHienDauNhac = False
        Me.lblC15.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC15.Name = "lblC15"
        Me.lblC15.Size = New System.Drawing.Size(53, 17)
        Me.lblC15.TabIndex = 30
        Me.lblC15.Text = "Cột 15:"
        '
        'txtC15
        '
        Me.txtC15.BackColor = System.Drawing.SystemColors.Window
        Me.txtC15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC15.Location = New System.Drawing.Point(342, 95)
        Me.txtC15.Name = "txtC15"
        Me.txtC15.ReadOnly = True
        Me.txtC15.Size = New System.Drawing.Size(145, 22)
        Me.txtC15.TabIndex = 31
        '
        'txtC14
        '
        Me.txtC14.BackColor = System.Drawing.SystemColors.Window
        Me.txtC14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC14.Location = New System.Drawing.Point(92, 95)
        Me.txtC14.Name = "txtC14"
        Me.txtC14.ReadOnly = True
        Me.txtC14.Size = New System.Drawing.Size(145, 22)
        Me.txtC14.TabIndex = 29
        '
        'lblC12
        '
        Me.lblC12.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC12.Location = New System.Drawing.Point(-1, 75)
        Me.lblC12.LrHienDauNhac = False
        Me.lblC12.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC12.Name = "lblC12"
        Me.lblC12.Size = New System.Drawing.Size(53, 17)
        Me.lblC12.TabIndex = 24
        Me.lblC12.Text = "Cột 12:"
        '
        'lblC13
        '
        Me.lblC13.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC13.Location = New System.Drawing.Point(244, 75)
        Me.lblC13.LrHienDauNhac = False
        Me.lblC13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC13.Name = "lblC13"
        Me.lblC13.Size = New System.Drawing.Size(53, 17)
        Me.lblC13.TabIndex = 26
        Me.lblC13.Text = "Cột 13:"
        '
        'txtC13
        '
        Me.txtC13.BackColor = System.Drawing.SystemColors.Window
        Me.txtC13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC13.Location = New System.Drawing.Point(342, 72)
        Me.txtC13.Name = "txtC13"
        Me.txtC13.ReadOnly = True
        Me.txtC13.Size = New System.Drawing.Size(145, 22)
        Me.txtC13.TabIndex = 27
        '
        'txtC12
        '
        Me.txtC12.BackColor = System.Drawing.SystemColors.Window
        Me.txtC12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC12.Location = New System.Drawing.Point(92, 72)
        Me.txtC12.Name = "txtC12"
        Me.txtC12.ReadOnly = True
        Me.txtC12.Size = New System.Drawing.Size(145, 22)
        Me.txtC12.TabIndex = 25
        '
        'lblC10
        '
        Me.lblC10.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC10.Location = New System.Drawing.Point(-1, 52)
        Me.lblC10.LrHienDauNhac = False
        Me.lblC10.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC10.Name = "lblC10"
        Me.lblC10.Size = New System.Drawing.Size(53, 17)
        Me.lblC10.TabIndex = 20
        Me.lblC10.Text = "Cột 10:"
        '
        'lblC11
        '
        Me.lblC11.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblC11.Location = New System.Drawing.Point(244, 52)
        Me.lblC11.LrHienDauNhac = False
        Me.lblC11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblC11.Name = "lblC11"
        Me.lblC11.Size = New System.Drawing.Size(53, 17)
        Me.lblC11.TabIndex = 22
        Me.lblC11.Text = "Cột 11:"
        '
        'txtC11
        '
        Me.txtC11.BackColor = System.Drawing.SystemColors.Window
        Me.txtC11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC11.Location = New System.Drawing.Point(342, 49)
        Me.txtC11.Name = "txtC11"
        Me.txtC11.ReadOnly = True
        Me.txtC11.Size = New System.Drawing.Size(145, 22)
        Me.txtC11.TabIndex = 23
        '
        'txtC10
        '
        Me.txtC10.BackColor = System.Drawing.SystemColors.Window
        Me.txtC10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtC10.Location = New System.Drawing.Point(92, 49)
        Me.txtC10.Name = "txtC10"
        Me.txtC10.ReadOnly = True
        Me.txtC10.Size = New System.Drawing.Size(145, 22)
        Me.txtC10.TabIndex = 21
        '
        'tpTheoDoi
        '
        Me.tpTheoDoi.Controls.Add(Me.ptbXoaTD)
        Me.tpTheoDoi.Controls.Add(Me.dgvTD)
        Me.tpTheoDoi.Location = New System.Drawing.Point(4, 4)
        Me.tpTheoDoi.Name = "tpTheoDoi"
        Me.tpTheoDoi.Size = New System.Drawing.Size(491, 190)
        Me.tpTheoDoi.TabIndex = 2
        Me.tpTheoDoi.Text = "Theo dõi"
        Me.tpTheoDoi.UseVisualStyleBackColor = True
        '
        'ptbXoaTD
        '
        Me.ptbXoaTD.BackColor = System.Drawing.Color.White
        Me.ptbXoaTD.BackgroundImage = Global.My.Resources.Resources.Xoa
        Me.ptbXoaTD.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbXoaTD.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbXoaTD.Location = New System.Drawing.Point(235, 54)
        Me.ptbXoaTD.Name = "ptbXoaTD"
        Me.ptbXoaTD.Size = New System.Drawing.Size(20, 20)
        Me.ptbXoaTD.TabIndex = 34
        Me.ptbXoaTD.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbXoaTD, "Xóa dòng (F7)")
        '
        'dgvTD
        '
        Me.dgvTD.AllowUserToAddRows = False
        Me.dgvTD.AllowUserToDeleteRows = False
        Me.dgvTD.AllowUserToResizeColumns = False
        Me.dgvTD.AllowUserToResizeRows = False
        Me.dgvTD.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvTD.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvTD.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle40.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle40.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle40.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle40.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle40.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle40.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTD.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle40
        Me.dgvTD.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTD.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTD.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvTD.GridColor = System.Drawing.Color.LightGray
        Me.dgvTD.Location = New System.Drawing.Point(0, 0)
        Me.dgvTD.LrDangVaoDong = True
        Me.dgvTD.LrDangVaoO = True
        Me.dgvTD.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvTD.MultiSelect = False
        Me.dgvTD.Name = "dgvTD"
        Me.dgvTD.ReadOnly = True
        Me.dgvTD.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTD.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvTD.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvTD.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvTD.Size = New System.Drawing.Size(491, 193)
        Me.dgvTD.TabIndex = 1
        '
        'tpChamSoc
        '
        Me.tpChamSoc.Controls.Add(Me.pnAnQY4)
        Me.tpChamSoc.Controls.Add(Me.txtPhanCap)
        Me.tpChamSoc.Controls.Add(Me.txtbangiao)
        Me.tpChamSoc.Controls.Add(Me.txttuvangdsk)
        Me.tpChamSoc.Controls.Add(Me.Uc_DauNhac4)
        Me.tpChamSoc.Controls.Add(Me.Uc_DauNhac5)
        Me.tpChamSoc.Controls.Add(Me.txtthuchiencls)
        Me.tpChamSoc.Controls.Add(Me.txtGhiChu)
        Me.tpChamSoc.Controls.Add(Me.Uc_DauNhac3)
        Me.tpChamSoc.Controls.Add(Me.lblGhiChu)
        Me.tpChamSoc.Controls.Add(Me.txtthuchienthuoc)
        Me.tpChamSoc.Controls.Add(Me.Uc_DauNhac2)
        Me.tpChamSoc.Controls.Add(Me.txtxoaytro)
        Me.tpChamSoc.Controls.Add(Me.Uc_DauNhac1)
        Me.tpChamSoc.Controls.Add(Me.txtchamsocdieuduong)
        Me.tpChamSoc.Controls.Add(Me.lblChamSocDD)
        Me.tpChamSoc.Controls.Add(Me.lblPhanCap)
        Me.tpChamSoc.Location = New System.Drawing.Point(4, 4)
        Me.tpChamSoc.Margin = New System.Windows.Forms.Padding(0)
        Me.tpChamSoc.Name = "tpChamSoc"
        Me.tpChamSoc.Size = New System.Drawing.Size(491, 190)
        Me.tpChamSoc.TabIndex = 1
        Me.tpChamSoc.Text = "Chăm sóc"
        Me.tpChamSoc.UseVisualStyleBackColor = True
        '
        'pnAnQY4
        '
        Me.pnAnQY4.Controls.Add(Me.txtcanthiepdd2)
        Me.pnAnQY4.Controls.Add(Me.Uc_DauNhac6)
        Me.pnAnQY4.Controls.Add(Me.txtcanthiepdd1)
        Me.pnAnQY4.Controls.Add(Me.Uc_DauNhac7)
        Me.pnAnQY4.Controls.Add(Me.txtnhandinh)
        Me.pnAnQY4.Controls.Add(Me.lblNhanDinh)
        Me.pnAnQY4.Controls.Add(Me.txtTuVan)
        Me.pnAnQY4.Controls.Add(Me.lblNhuCauTuVan)
        Me.pnAnQY4.Controls.Add(Me.txtNiemMac)
        Me.pnAnQY4.Controls.Add(Me.lblNiemMac)
        Me.pnAnQY4.Controls.Add(Me.txtCheDoAn)
        Me.pnAnQY4.Controls.Add(Me.txtYThuc)
        Me.pnAnQY4.Controls.Add(Me.lblYThucDV)
        Me.pnAnQY4.Controls.Add(Me.chkGiaoDuc)
        Me.pnAnQY4.Controls.Add(Me.chkNoiQuy)
        Me.pnAnQY4.Controls.Add(Me.lblCheDoAn)
        Me.pnAnQY4.Controls.Add(Me.chkVeSinh)
        Me.pnAnQY4.Controls.Add(Me.chkXetNghiem)
        Me.pnAnQY4.Controls.Add(Me.chkBoSung)
        Me.pnAnQY4.Controls.Add(Me.chkThuongQuy)
        Me.pnAnQY4.Controls.Add(Me.lblYThuc)
        Me.pnAnQY4.Location = New System.Drawing.Point(0, 96)
        Me.pnAnQY4.Name = "pnAnQY4"
        Me.pnAnQY4.Size = New System.Drawing.Size(491, 93)
        Me.pnAnQY4.TabIndex = 42
        '
        'txtcanthiepdd2
        '
        Me.txtcanthiepdd2.BackColor = System.Drawing.SystemColors.Window
        Me.txtcanthiepdd2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcanthiepdd2.Location = New System.Drawing.Point(103, 70)
        Me.txtcanthiepdd2.Name = "txtcanthiepdd2"
        Me.txtcanthiepdd2.Size = New System.Drawing.Size(87, 22)
        Me.txtcanthiepdd2.TabIndex = 39
        Me.txtcanthiepdd2.Tag = "14"
        '
        'Uc_DauNhac6
        '
        Me.Uc_DauNhac6.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Uc_DauNhac6.Location = New System.Drawing.Point(0, 73)
        Me.Uc_DauNhac6.LrHienDauNhac = False
        Me.Uc_DauNhac6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Uc_DauNhac6.Name = "Uc_DauNhac6"
        Me.Uc_DauNhac6.Size = New System.Drawing.Size(96, 17)
        Me.Uc_DauNhac6.TabIndex = 41
        Me.Uc_DauNhac6.Text = "ĐD mở rộng 2"
        Me.oToolTip.SetToolTip(Me.Uc_DauNhac6, "Can thiệp điều dưỡng mở rộng 2")
        '
        'txtcanthiepdd1
        '
        Me.txtcanthiepdd1.BackColor = System.Drawing.SystemColors.Window
        Me.txtcanthiepdd1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtcanthiepdd1.Location = New System.Drawing.Point(103, 47)
        Me.txtcanthiepdd1.Name = "txtcanthiepdd1"
        Me.txtcanthiepdd1.Size = New System.Drawing.Size(87, 22)
        Me.txtcanthiepdd1.TabIndex = 38
        Me.txtcanthiepdd1.Tag = "13"
        '
        'Uc_DauNhac7
        '
        Me.Uc_DauNhac7.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Uc_DauNhac7.Location = New System.Drawing.Point(0, 49)
        Me.Uc_DauNhac7.LrHienDauNhac = False
        Me.Uc_DauNhac7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Uc_DauNhac7.Name = "Uc_DauNhac7"
        Me.Uc_DauNhac7.Size = New System.Drawing.Size(96, 17)
        Me.Uc_DauNhac7.TabIndex = 40
        Me.Uc_DauNhac7.Text = "ĐD mở rộng 1"
        Me.oToolTip.SetToolTip(Me.Uc_DauNhac7, "Can thiệp điều dưỡng mở rộng 1")
        '
        'txtnhandinh
        '
        Me.txtnhandinh.BackColor = System.Drawing.SystemColors.Window
        Me.txtnhandinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtnhandinh.Location = New System.Drawing.Point(355, 24)
        Me.txtnhandinh.Name = "txtnhandinh"
        Me.txtnhandinh.Size = New System.Drawing.Size(132, 22)
        Me.txtnhandinh.TabIndex = 13
        Me.txtnhandinh.Tag = "12"
        '
        'lblNhanDinh
        '
        Me.lblNhanDinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhanDinh.Location = New System.Drawing.Point(254, 26)
        Me.lblNhanDinh.LrHienDauNhac = False
        Me.lblNhanDinh.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhanDinh.Name = "lblNhanDinh"
        Me.lblNhanDinh.Size = New System.Drawing.Size(96, 17)
        Me.lblNhanDinh.TabIndex = 29
        Me.lblNhanDinh.Text = "Nhận định TD"
        '
        'txtTuVan
        '
        Me.txtTuVan.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuVan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuVan.Location = New System.Drawing.Point(103, 24)
        Me.txtTuVan.Name = "txtTuVan"
        Me.txtTuVan.Size = New System.Drawing.Size(145, 22)
        Me.txtTuVan.TabIndex = 12
        Me.txtTuVan.Tag = "11"
        '
        'lblNhuCauTuVan
        '
        Me.lblNhuCauTuVan.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhuCauTuVan.Location = New System.Drawing.Point(0, 26)
        Me.lblNhuCauTuVan.LrHienDauNhac = False
        Me.lblNhuCauTuVan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhuCauTuVan.Name = "lblNhuCauTuVan"
        Me.lblNhuCauTuVan.Size = New System.Drawing.Size(104, 17)
        Me.lblNhuCauTuVan.TabIndex = 15
        Me.lblNhuCauTuVan.Text = "Nhu cầu tư vấn"
        '
        'txtNiemMac
        '
        Me.txtNiemMac.BackColor = System.Drawing.SystemColors.Window
        Me.txtNiemMac.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNiemMac.Location = New System.Drawing.Point(241, 1)
        Me.txtNiemMac.Name = "txtNiemMac"
        Me.txtNiemMac.Size = New System.Drawing.Size(77, 22)
        Me.txtNiemMac.TabIndex = 10
        Me.txtNiemMac.Tag = "9"
        '
        'lblNiemMac
        '
        Me.lblNiemMac.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNiemMac.Location = New System.Drawing.Point(146, 4)
        Me.lblNiemMac.LrHienDauNhac = False
        Me.lblNiemMac.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNiemMac.Name = "lblNiemMac"
        Me.lblNiemMac.Size = New System.Drawing.Size(94, 17)
        Me.lblNiemMac.TabIndex = 3
        Me.lblNiemMac.Text = "Da,niêm mạc:"
        '
        'txtCheDoAn
        '
        Me.txtCheDoAn.BackColor = System.Drawing.SystemColors.Window
        Me.txtCheDoAn.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheDoAn.Location = New System.Drawing.Point(394, 1)
        Me.txtCheDoAn.Name = "txtCheDoAn"
        Me.txtCheDoAn.Size = New System.Drawing.Size(93, 22)
        Me.txtCheDoAn.TabIndex = 11
        Me.txtCheDoAn.Tag = "10"
        '
        'txtYThuc
        '
        Me.txtYThuc.BackColor = System.Drawing.SystemColors.Window
        Me.txtYThuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtYThuc.Location = New System.Drawing.Point(54, 1)
        Me.txtYThuc.Name = "txtYThuc"
        Me.txtYThuc.Size = New System.Drawing.Size(51, 22)
        Me.txtYThuc.TabIndex = 9
        Me.txtYThuc.Tag = "8"
        '
        'lblYThucDV
        '
        Me.lblYThucDV.AutoSize = True
        Me.lblYThucDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblYThucDV.Location = New System.Drawing.Point(106, 4)
        Me.lblYThucDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblYThucDV.Name = "lblYThucDV"
        Me.lblYThucDV.Size = New System.Drawing.Size(38, 17)
        Me.lblYThucDV.TabIndex = 2
        Me.lblYThucDV.Text = "điểm"
        '
        'chkGiaoDuc
        '
        Me.chkGiaoDuc.AutoSize = True
        Me.chkGiaoDuc.CheckedNumber = 0
        Me.chkGiaoDuc.Location = New System.Drawing.Point(415, 46)
        Me.chkGiaoDuc.Name = "chkGiaoDuc"
        Me.chkGiaoDuc.Size = New System.Drawing.Size(63, 20)
        Me.chkGiaoDuc.TabIndex = 20
        Me.chkGiaoDuc.Text = "GDSK"
        Me.oToolTip.SetToolTip(Me.chkGiaoDuc, "Giáo dục sức khoẻ")
        Me.chkGiaoDuc.UseVisualStyleBackColor = True
        '
        'chkNoiQuy
        '
        Me.chkNoiQuy.AutoSize = True
        Me.chkNoiQuy.CheckedNumber = 0
        Me.chkNoiQuy.Location = New System.Drawing.Point(307, 65)
        Me.chkNoiQuy.Name = "chkNoiQuy"
        Me.chkNoiQuy.Size = New System.Drawing.Size(92, 20)
        Me.chkNoiQuy.TabIndex = 22
        Me.chkNoiQuy.Text = "HD nội quy"
        Me.oToolTip.SetToolTip(Me.chkNoiQuy, "Hướng dẫn nội quy")
        Me.chkNoiQuy.UseVisualStyleBackColor = True
        '
        'lblCheDoAn
        '
        Me.lblCheDoAn.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCheDoAn.Location = New System.Drawing.Point(320, 3)
        Me.lblCheDoAn.LrHienDauNhac = False
        Me.lblCheDoAn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCheDoAn.Name = "lblCheDoAn"
        Me.lblCheDoAn.Size = New System.Drawing.Size(73, 17)
        Me.lblCheDoAn.TabIndex = 5
        Me.lblCheDoAn.Text = "Chế độ ăn"
        '
        'chkVeSinh
        '
        Me.chkVeSinh.AutoSize = True
        Me.chkVeSinh.CheckedNumber = 0
        Me.chkVeSinh.Location = New System.Drawing.Point(278, 46)
        Me.chkVeSinh.Name = "chkVeSinh"
        Me.chkVeSinh.Size = New System.Drawing.Size(134, 20)
        Me.chkVeSinh.TabIndex = 19
        Me.chkVeSinh.Text = "VS/Thay Q.Áo, ga"
        Me.oToolTip.SetToolTip(Me.chkVeSinh, "Vệ sinh/Thay quần áo-ga")
        Me.chkVeSinh.UseVisualStyleBackColor = True
        '
        'chkXetNghiem
        '
        Me.chkXetNghiem.AutoSize = True
        Me.chkXetNghiem.CheckedNumber = 0
        Me.chkXetNghiem.Location = New System.Drawing.Point(399, 65)
        Me.chkXetNghiem.Name = "chkXetNghiem"
        Me.chkXetNghiem.Size = New System.Drawing.Size(92, 20)
        Me.chkXetNghiem.TabIndex = 23
        Me.chkXetNghiem.Text = "Xét nghiệm"
        Me.chkXetNghiem.UseVisualStyleBackColor = True
        '
        'chkBoSung
        '
        Me.chkBoSung.AutoSize = True
        Me.chkBoSung.CheckedNumber = 0
        Me.chkBoSung.Location = New System.Drawing.Point(191, 65)
        Me.chkBoSung.Name = "chkBoSung"
        Me.chkBoSung.Size = New System.Drawing.Size(115, 20)
        Me.chkBoSung.TabIndex = 21
        Me.chkBoSung.Text = "Thuốc bổ sung"
        Me.chkBoSung.UseVisualStyleBackColor = True
        '
        'chkThuongQuy
        '
        Me.chkThuongQuy.AutoSize = True
        Me.chkThuongQuy.CheckedNumber = 0
        Me.chkThuongQuy.Location = New System.Drawing.Point(191, 46)
        Me.chkThuongQuy.Name = "chkThuongQuy"
        Me.chkThuongQuy.Size = New System.Drawing.Size(86, 20)
        Me.chkThuongQuy.TabIndex = 18
        Me.chkThuongQuy.Text = "Thuốc TQ"
        Me.oToolTip.SetToolTip(Me.chkThuongQuy, "Thuốc thường quy")
        Me.chkThuongQuy.UseVisualStyleBackColor = True
        '
        'lblYThuc
        '
        Me.lblYThuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblYThuc.Location = New System.Drawing.Point(0, 4)
        Me.lblYThuc.LrHienDauNhac = False
        Me.lblYThuc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblYThuc.Name = "lblYThuc"
        Me.lblYThuc.Size = New System.Drawing.Size(48, 17)
        Me.lblYThuc.TabIndex = 0
        Me.lblYThuc.Text = "Ý thức"
        '
        'txtPhanCap
        '
        Me.txtPhanCap.BackColor = System.Drawing.SystemColors.Window
        Me.txtPhanCap.Location = New System.Drawing.Point(105, 2)
        Me.txtPhanCap.LrCauLenhNguon = "select * from cnsdmphancapcs"
        Me.txtPhanCap.LrCotGiaTri = "maphancap"
        Me.txtPhanCap.LrCotHienThi = "tenphancap"
        Me.txtPhanCap.LrCotTimKiem = "maphancap,tenphancap"
        Me.txtPhanCap.LrCotTimKiemEn = "tenphancap"
        Me.txtPhanCap.LrDinhDangTieuDe = "tenphancap|H=Tên|W=FILL;maphancap|H=Mã|W=40"
        Me.txtPhanCap.LrTenBang = "cnsdmphancapcs"
        Me.txtPhanCap.Name = "txtPhanCap"
        Me.txtPhanCap.Size = New System.Drawing.Size(145, 22)
        Me.txtPhanCap.TabIndex = 37
        Me.txtPhanCap.Tag = "1"
        '
        'txtbangiao
        '
        Me.txtbangiao.BackColor = System.Drawing.SystemColors.Window
        Me.txtbangiao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtbangiao.Location = New System.Drawing.Point(326, 73)
        Me.txtbangiao.Name = "txtbangiao"
        Me.txtbangiao.Size = New System.Drawing.Size(161, 22)
        Me.txtbangiao.TabIndex = 8
        Me.txtbangiao.Tag = "7"
        '
        'txttuvangdsk
        '
        Me.txttuvangdsk.BackColor = System.Drawing.SystemColors.Window
        Me.txttuvangdsk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttuvangdsk.Location = New System.Drawing.Point(105, 49)
        Me.txttuvangdsk.Name = "txttuvangdsk"
        Me.txttuvangdsk.Size = New System.Drawing.Size(145, 22)
        Me.txttuvangdsk.TabIndex = 5
        Me.txttuvangdsk.Tag = "5"
        '
        'Uc_DauNhac4
        '
        Me.Uc_DauNhac4.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Uc_DauNhac4.Location = New System.Drawing.Point(0, 52)
        Me.Uc_DauNhac4.LrHienDauNhac = False
        Me.Uc_DauNhac4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Uc_DauNhac4.Name = "Uc_DauNhac4"
        Me.Uc_DauNhac4.Size = New System.Drawing.Size(99, 17)
        Me.Uc_DauNhac4.TabIndex = 35
        Me.Uc_DauNhac4.Text = "Tư vấn, GDSK"
        '
        'Uc_DauNhac5
        '
        Me.Uc_DauNhac5.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Uc_DauNhac5.Location = New System.Drawing.Point(253, 76)
        Me.Uc_DauNhac5.LrHienDauNhac = False
        Me.Uc_DauNhac5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Uc_DauNhac5.Name = "Uc_DauNhac5"
        Me.Uc_DauNhac5.Size = New System.Drawing.Size(64, 17)
        Me.Uc_DauNhac5.TabIndex = 36
        Me.Uc_DauNhac5.Text = "Bàn giao"
        '
        'txtthuchiencls
        '
        Me.txtthuchiencls.BackColor = System.Drawing.SystemColors.Window
        Me.txtthuchiencls.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtthuchiencls.Location = New System.Drawing.Point(105, 26)
        Me.txtthuchiencls.Name = "txtthuchiencls"
        Me.txtthuchiencls.Size = New System.Drawing.Size(145, 22)
        Me.txtthuchiencls.TabIndex = 3
        Me.txtthuchiencls.Tag = "3"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.BackColor = System.Drawing.SystemColors.Window
        Me.txtGhiChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGhiChu.Location = New System.Drawing.Point(71, 73)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(179, 22)
        Me.txtGhiChu.TabIndex = 7
        '
        'Uc_DauNhac3
        '
        Me.Uc_DauNhac3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Uc_DauNhac3.Location = New System.Drawing.Point(0, 28)
        Me.Uc_DauNhac3.LrHienDauNhac = False
        Me.Uc_DauNhac3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Uc_DauNhac3.Name = "Uc_DauNhac3"
        Me.Uc_DauNhac3.Size = New System.Drawing.Size(92, 17)
        Me.Uc_DauNhac3.TabIndex = 33
        Me.Uc_DauNhac3.Text = "Thực hiện cls"
        '
        'lblGhiChu
        '
        Me.lblGhiChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblGhiChu.Location = New System.Drawing.Point(0, 76)
        Me.lblGhiChu.LrHienDauNhac = False
        Me.lblGhiChu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblGhiChu.Name = "lblGhiChu"
        Me.lblGhiChu.Size = New System.Drawing.Size(57, 17)
        Me.lblGhiChu.TabIndex = 13
        Me.lblGhiChu.Text = "Ghi chú"
        '
        'txtthuchienthuoc
        '
        Me.txtthuchienthuoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtthuchienthuoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtthuchienthuoc.Location = New System.Drawing.Point(365, 3)
        Me.txtthuchienthuoc.Name = "txtthuchienthuoc"
        Me.txtthuchienthuoc.Size = New System.Drawing.Size(122, 22)
        Me.txtthuchienthuoc.TabIndex = 2
        Me.txtthuchienthuoc.Tag = "2"
        '
        'Uc_DauNhac2
        '
        Me.Uc_DauNhac2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Uc_DauNhac2.Location = New System.Drawing.Point(253, 4)
        Me.Uc_DauNhac2.LrHienDauNhac = False
        Me.Uc_DauNhac2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Uc_DauNhac2.Name = "Uc_DauNhac2"
        Me.Uc_DauNhac2.Size = New System.Drawing.Size(110, 17)
        Me.Uc_DauNhac2.TabIndex = 31
        Me.Uc_DauNhac2.Text = "Thực hiện thuốc"
        '
        'txtxoaytro
        '
        Me.txtxoaytro.BackColor = System.Drawing.SystemColors.Window
        Me.txtxoaytro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtxoaytro.Location = New System.Drawing.Point(342, 49)
        Me.txtxoaytro.Name = "txtxoaytro"
        Me.txtxoaytro.Size = New System.Drawing.Size(145, 22)
        Me.txtxoaytro.TabIndex = 6
        Me.txtxoaytro.Tag = "6"
        '
        'Uc_DauNhac1
        '
        Me.Uc_DauNhac1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.Uc_DauNhac1.Location = New System.Drawing.Point(253, 52)
        Me.Uc_DauNhac1.LrHienDauNhac = False
        Me.Uc_DauNhac1.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Uc_DauNhac1.Name = "Uc_DauNhac1"
        Me.Uc_DauNhac1.Size = New System.Drawing.Size(88, 17)
        Me.Uc_DauNhac1.TabIndex = 26
        Me.Uc_DauNhac1.Text = "Xoay trở NB:"
        Me.oToolTip.SetToolTip(Me.Uc_DauNhac1, "Xoay trở người bệnh")
        '
        'txtchamsocdieuduong
        '
        Me.txtchamsocdieuduong.BackColor = System.Drawing.SystemColors.Window
        Me.txtchamsocdieuduong.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtchamsocdieuduong.Location = New System.Drawing.Point(326, 26)
        Me.txtchamsocdieuduong.Name = "txtchamsocdieuduong"
    End Sub

End Class
