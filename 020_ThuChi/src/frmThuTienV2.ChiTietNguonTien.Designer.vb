Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart4()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuTienV2))
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        '
        'txtDangTC
        '
        Me.txtDangTC.Size = New System.Drawing.Size(173, 22)
        Me.txtDangTC.TabIndex = 14
        Me.txtDangTC.ValueMember = "madangtc"
        '
        'txtHtThToan
        '
        Me.txtHtThToan.AccessibleName = "tenhinhthuctt"
        Me.txtHtThToan.AutoFitDropDownWidth = False
        Me.txtHtThToan.BackColor = System.Drawing.SystemColors.Window
        Me.txtHtThToan.CodeColumnWidth = 30
        Me.txtHtThToan.CodeMember = "mahinhthuctt"
        Me.txtHtThToan.DisplayMember = "tenhinhthuctt"
        Me.txtHtThToan.DropDownWidth = 250
        Me.txtHtThToan.ExCodeColumnWidth = 30
        Me.txtHtThToan.Image = CType(resources.GetObject("txtHtThToan.Image"), System.Drawing.Image)
        Me.txtHtThToan.Location = New System.Drawing.Point(339, 2)
        Me.txtHtThToan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtHtThToan.Name = "txtHtThToan"
        Me.txtHtThToan.ShowDropDownButtonVisible = False
        Me.txtHtThToan.Size = New System.Drawing.Size(178, 22)
        Me.txtHtThToan.TabIndex = 16
        Me.txtHtThToan.ValueMember = "mahinhthuctt"
        '
        'fpnTkNoTkCo
        '
        Me.fpnTkNoTkCo.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnTkNoTkCo.Controls.Add(Me.lblTkNo)
        Me.fpnTkNoTkCo.Controls.Add(Me.txtTkNo)
        Me.fpnTkNoTkCo.Controls.Add(Me.lblTkCo)
        Me.fpnTkNoTkCo.Controls.Add(Me.txtTkCo)
        Me.fpnTkNoTkCo.Location = New System.Drawing.Point(3, 119)
        Me.fpnTkNoTkCo.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnTkNoTkCo.Name = "fpnTkNoTkCo"
        Me.fpnTkNoTkCo.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnTkNoTkCo.Size = New System.Drawing.Size(519, 26)
        Me.fpnTkNoTkCo.TabIndex = 502
        Me.fpnTkNoTkCo.Visible = False
        Me.fpnTkNoTkCo.WrapContents = False
        '
        'txtTkNo
        '
        Me.txtTkNo.AccessibleName = "tkno"
        Me.txtTkNo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTkNo.Location = New System.Drawing.Point(74, 2)
        Me.txtTkNo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtTkNo.Name = "txtTkNo"
        Me.txtTkNo.Size = New System.Drawing.Size(173, 22)
        Me.txtTkNo.TabIndex = 14
        Me.txtTkNo.Tag = resources.GetObject("txtTkNo.Tag")
        '
        'txtTkCo
        '
        Me.txtTkCo.AccessibleName = "tkco"
        Me.txtTkCo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTkCo.Location = New System.Drawing.Point(339, 2)
        Me.txtTkCo.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtTkCo.Name = "txtTkCo"
        Me.txtTkCo.Size = New System.Drawing.Size(178, 22)
        Me.txtTkCo.TabIndex = 16
        Me.txtTkCo.Tag = resources.GetObject("txtTkCo.Tag")
        '
        'fpnTenDV
        '
        Me.fpnTenDV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnTenDV.Controls.Add(Me.lblTenDV)
        Me.fpnTenDV.Controls.Add(Me.txtTenDV)
        Me.fpnTenDV.Controls.Add(Me.lblMaSoThue)
        Me.fpnTenDV.Controls.Add(Me.txtMaSoThue)
        Me.fpnTenDV.Controls.Add(Me.lblSoTaiKhoan)
        Me.fpnTenDV.Controls.Add(Me.txtSoTaiKhoan)
        Me.fpnTenDV.Location = New System.Drawing.Point(3, 148)
        Me.fpnTenDV.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnTenDV.Name = "fpnTenDV"
        Me.fpnTenDV.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnTenDV.Size = New System.Drawing.Size(519, 26)
        Me.fpnTenDV.TabIndex = 503
        Me.fpnTenDV.Visible = False
        Me.fpnTenDV.WrapContents = False
        '
        'txtTenDV
        '
        Me.txtTenDV.AccessibleName = "tendonvi"
        Me.txtTenDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtTenDV.Location = New System.Drawing.Point(74, 2)
        Me.txtTenDV.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtTenDV.MaxLength = 250
        Me.txtTenDV.Name = "txtTenDV"
        Me.txtTenDV.Size = New System.Drawing.Size(93, 22)
        Me.txtTenDV.TabIndex = 14
        Me.txtTenDV.Tag = resources.GetObject("txtTenDV.Tag")
        '
        'txtMaSoThue
        '
        Me.txtMaSoThue.AccessibleName = "masothue"
        Me.txtMaSoThue.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaSoThue.Location = New System.Drawing.Point(246, 2)
        Me.txtMaSoThue.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtMaSoThue.MaxLength = 250
        Me.txtMaSoThue.Name = "txtMaSoThue"
        Me.txtMaSoThue.Size = New System.Drawing.Size(94, 22)
        Me.txtMaSoThue.TabIndex = 16
        Me.txtMaSoThue.Tag = resources.GetObject("txtMaSoThue.Tag")
        '
        'txtSoTaiKhoan
        '
        Me.txtSoTaiKhoan.AccessibleName = "sotaikhoan"
        Me.txtSoTaiKhoan.BackColor = System.Drawing.SystemColors.Window
        Me.txtSoTaiKhoan.Location = New System.Drawing.Point(420, 2)
        Me.txtSoTaiKhoan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtSoTaiKhoan.MaxLength = 250
        Me.txtSoTaiKhoan.Name = "txtSoTaiKhoan"
        Me.txtSoTaiKhoan.Size = New System.Drawing.Size(97, 22)
        Me.txtSoTaiKhoan.TabIndex = 16
        Me.txtSoTaiKhoan.Tag = resources.GetObject("txtSoTaiKhoan.Tag")
        '
        'fpnChuTK
        '
        Me.fpnChuTK.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnChuTK.Controls.Add(Me.Label9)
        Me.fpnChuTK.Controls.Add(Me.txtChuTaiKhoan)
        Me.fpnChuTK.Controls.Add(Me.Label18)
        Me.fpnChuTK.Controls.Add(Me.txtChiNhanh)
        Me.fpnChuTK.Controls.Add(Me.Label23)
        Me.fpnChuTK.Controls.Add(Me.txtNganHang)
        Me.fpnChuTK.Location = New System.Drawing.Point(3, 177)
        Me.fpnChuTK.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnChuTK.Name = "fpnChuTK"
        Me.fpnChuTK.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnChuTK.Size = New System.Drawing.Size(519, 26)
        Me.fpnChuTK.TabIndex = 504
        Me.fpnChuTK.Visible = False
        Me.fpnChuTK.WrapContents = False
        '
        'txtChuTaiKhoan
        '
        Me.txtChuTaiKhoan.AccessibleName = "chutaikhoan"
        Me.txtChuTaiKhoan.BackColor = System.Drawing.SystemColors.Window
        Me.txtChuTaiKhoan.Location = New System.Drawing.Point(74, 2)
        Me.txtChuTaiKhoan.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtChuTaiKhoan.MaxLength = 250
        Me.txtChuTaiKhoan.Name = "txtChuTaiKhoan"
        Me.txtChuTaiKhoan.Size = New System.Drawing.Size(93, 22)
        Me.txtChuTaiKhoan.TabIndex = 14
        Me.txtChuTaiKhoan.Tag = resources.GetObject("txtChuTaiKhoan.Tag")
        '
        'txtChiNhanh
        '
        Me.txtChiNhanh.AccessibleName = "chinhanh"
        Me.txtChiNhanh.BackColor = System.Drawing.SystemColors.Window
        Me.txtChiNhanh.Location = New System.Drawing.Point(246, 2)
        Me.txtChiNhanh.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtChiNhanh.MaxLength = 250
        Me.txtChiNhanh.Name = "txtChiNhanh"
        Me.txtChiNhanh.Size = New System.Drawing.Size(94, 22)
        Me.txtChiNhanh.TabIndex = 16
        Me.txtChiNhanh.Tag = resources.GetObject("txtChiNhanh.Tag")
        '
        'txtNganHang
        '
        Me.txtNganHang.AccessibleName = "nganhang"
        Me.txtNganHang.AutoFitDropDownWidth = False
        Me.txtNganHang.BackColor = System.Drawing.SystemColors.Window
        Me.txtNganHang.CodeMember = "manganhang"
        Me.txtNganHang.DescriptionColumnWidth = 175
        Me.txtNganHang.DescriptionMember = "tennganhang"
        Me.txtNganHang.DisplayMember = "tenhienthi"
        Me.txtNganHang.DropDownWidth = 350
        Me.txtNganHang.Image = CType(resources.GetObject("txtNganHang.Image"), System.Drawing.Image)
        Me.txtNganHang.Location = New System.Drawing.Point(420, 2)
        Me.txtNganHang.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtNganHang.MaxLength = 250
        Me.txtNganHang.Name = "txtNganHang"
        Me.txtNganHang.ShowDropDownButtonVisible = False
        Me.txtNganHang.Size = New System.Drawing.Size(97, 22)
        Me.txtNganHang.TabIndex = 16
        Me.txtNganHang.Tag = resources.GetObject("txtNganHang.Tag")
        Me.txtNganHang.ValueMember = "manganhang"
        '
        'fpnDiaChiDV
        '
        Me.fpnDiaChiDV.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnDiaChiDV.Controls.Add(Me.lblDiaChiDV)
        Me.fpnDiaChiDV.Controls.Add(Me.txtDiaChiDV)
        Me.fpnDiaChiDV.Location = New System.Drawing.Point(3, 206)
        Me.fpnDiaChiDV.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnDiaChiDV.Name = "fpnDiaChiDV"
        Me.fpnDiaChiDV.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnDiaChiDV.Size = New System.Drawing.Size(519, 26)
        Me.fpnDiaChiDV.TabIndex = 505
        Me.fpnDiaChiDV.WrapContents = False
        '
        'txtDiaChiDV
        '
        Me.txtDiaChiDV.AccessibleName = "diachidonvi"
        Me.txtDiaChiDV.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiaChiDV.CodeColumnWidth = 30
        Me.txtDiaChiDV.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.DropDown
        Me.txtDiaChiDV.ExCodeColumnWidth = 30
        Me.txtDiaChiDV.Image = CType(resources.GetObject("txtDiaChiDV.Image"), System.Drawing.Image)
        Me.txtDiaChiDV.Location = New System.Drawing.Point(75, 2)
        Me.txtDiaChiDV.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtDiaChiDV.Name = "txtDiaChiDV"
        Me.txtDiaChiDV.ShowDropDownButtonVisible = False
        Me.txtDiaChiDV.Size = New System.Drawing.Size(443, 22)
        Me.txtDiaChiDV.TabIndex = 18
        '
        'fpnLyDoTK
        '
        Me.fpnLyDoTK.Anchor = CType((System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.fpnLyDoTK.Controls.Add(Me.Label20)
        Me.fpnLyDoTK.Controls.Add(Me.txtLyDoTK)
        Me.fpnLyDoTK.Controls.Add(Me.Label1)
        Me.fpnLyDoTK.Controls.Add(Me.txtNoiDung)
        Me.fpnLyDoTK.Location = New System.Drawing.Point(3, 235)
        Me.fpnLyDoTK.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnLyDoTK.Name = "fpnLyDoTK"
        Me.fpnLyDoTK.Padding = New System.Windows.Forms.Padding(0, 0, 3, 0)
        Me.fpnLyDoTK.Size = New System.Drawing.Size(519, 26)
        Me.fpnLyDoTK.TabIndex = 10
        Me.fpnLyDoTK.WrapContents = False
        '
        'txtLyDoTK
        '
        Me.txtLyDoTK.AccessibleName = "tenlydotc"
        Me.txtLyDoTK.BackColor = System.Drawing.SystemColors.Window
        Me.txtLyDoTK.CodeColumnWidth = 30
        Me.txtLyDoTK.CodeMember = "malydotc"
        Me.txtLyDoTK.DisplayMember = "tenlydotc"
        Me.txtLyDoTK.ExCodeColumnWidth = 30
        Me.txtLyDoTK.Image = CType(resources.GetObject("txtLyDoTK.Image"), System.Drawing.Image)
        Me.txtLyDoTK.Location = New System.Drawing.Point(74, 2)
        Me.txtLyDoTK.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtLyDoTK.Name = "txtLyDoTK"
        Me.txtLyDoTK.ShowDropDownButtonVisible = False
        Me.txtLyDoTK.Size = New System.Drawing.Size(173, 22)
        Me.txtLyDoTK.Sort = "thutu"
        Me.txtLyDoTK.TabIndex = 18
        Me.txtLyDoTK.ValueMember = "malydotc"
        '
        'txtNoiDung
        '
        Me.txtNoiDung.BackColor = System.Drawing.Color.White
        Me.txtNoiDung.DisplayMember = "noidungtc"
        Me.txtNoiDung.DropDownStyle = CType((System.Windows.Forms.ComboBoxStyle.DropDown Or System.Windows.Forms.ComboBoxStyle.DropDownList), LrSystemCore.ExTextComboBox.DropDownStyles)
        Me.txtNoiDung.Image = CType(resources.GetObject("txtNoiDung.Image"), System.Drawing.Image)
        Me.txtNoiDung.Location = New System.Drawing.Point(339, 2)
        Me.txtNoiDung.Margin = New System.Windows.Forms.Padding(3, 2, 3, 3)
        Me.txtNoiDung.Multiline = True
        Me.txtNoiDung.Name = "txtNoiDung"
        Me.txtNoiDung.ShowDropDownButtonVisible = False
        Me.txtNoiDung.Size = New System.Drawing.Size(178, 22)
        Me.txtNoiDung.SplitWordSearchEnabled = False
        Me.txtNoiDung.TabIndex = 20
        Me.txtNoiDung.ValueMember = "manoidungtc"
        '
        'fpnFixedChkCp
        '
        Me.fpnFixedChkCp.AutoSize = True
        Me.fpnFixedChkCp.Controls.Add(Me.chkSauThanhToan)
        Me.fpnFixedChkCp.Controls.Add(Me.chkGomDcTong)
        Me.fpnFixedChkCp.Dock = System.Windows.Forms.DockStyle.Top
        Me.fpnFixedChkCp.Location = New System.Drawing.Point(3, 264)
        Me.fpnFixedChkCp.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.fpnFixedChkCp.Name = "fpnFixedChkCp"
        Me.fpnFixedChkCp.Padding = New System.Windows.Forms.Padding(3, 0, 3, 0)
        Me.fpnFixedChkCp.Size = New System.Drawing.Size(519, 26)
        Me.fpnFixedChkCp.TabIndex = 500
        Me.fpnFixedChkCp.WrapContents = False
        '
        'dtgNguonTien
        '
        Me.dtgNguonTien.AllowUserToAddRows = False
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle67.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle67.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle67.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle67.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle67.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle67.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgNguonTien.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle67
        Me.dtgNguonTien.ColumnHeadersHeight = 26
        Me.dtgNguonTien.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgNguonTien.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcTenNguon, Me.dtcTienTheoNguon})
        Me.dtgNguonTien.EnableHeadersVisualStyles = False
        Me.dtgNguonTien.Location = New System.Drawing.Point(3, 293)
        Me.dtgNguonTien.Name = "dtgNguonTien"
        Me.dtgNguonTien.RowHeadersVisible = False
        Me.dtgNguonTien.RowHeadersWidth = 24
        Me.dtgNguonTien.Size = New System.Drawing.Size(516, 127)
        Me.dtgNguonTien.TabIndex = 506
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtTienTraLai)
        Me.Panel1.Controls.Add(Me.lblTienTraLai)
        Me.Panel1.Controls.Add(Me.txtTienBnDua)
        Me.Panel1.Controls.Add(Me.lblTienBnDua)
        Me.Panel1.Controls.Add(Me.lblTienBangChu)
        Me.Panel1.Controls.Add(Me.txtTienBangSo)
        Me.Panel1.Controls.Add(Me.lblSoTien)
        Me.Panel1.Location = New System.Drawing.Point(3, 426)
        Me.Panel1.Margin = New System.Windows.Forms.Padding(3, 3, 3, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(519, 60)
        Me.Panel1.TabIndex = 501
        '
        'txtTienTraLai
        '
        Me.txtTienTraLai.AccessibleName = ""
        Me.txtTienTraLai.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienTraLai.ForeColor = System.Drawing.Color.Blue
        Me.txtTienTraLai.Location = New System.Drawing.Point(338, 35)
        Me.txtTienTraLai.Name = "txtTienTraLai"
        Me.txtTienTraLai.ReadOnly = True
        Me.txtTienTraLai.Size = New System.Drawing.Size(178, 22)
        Me.txtTienTraLai.TabIndex = 10
        Me.txtTienTraLai.Tag = resources.GetObject("txtTienTraLai.Tag")
        Me.txtTienTraLai.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTienBnDua
        '
        Me.txtTienBnDua.AccessibleName = ""
        Me.txtTienBnDua.BackColor = System.Drawing.Color.White
        Me.txtTienBnDua.Location = New System.Drawing.Point(74, 35)
        Me.txtTienBnDua.Name = "txtTienBnDua"
        Me.txtTienBnDua.ReadOnly = True
        Me.txtTienBnDua.Size = New System.Drawing.Size(173, 22)
        Me.txtTienBnDua.TabIndex = 8
        Me.txtTienBnDua.Tag = resources.GetObject("txtTienBnDua.Tag")
        Me.txtTienBnDua.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTienBnDua
        '
        Me.lblTienBnDua.AutoSize = True
        Me.lblTienBnDua.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienBnDua.Location = New System.Drawing.Point(1, 38)
        Me.lblTienBnDua.Name = "lblTienBnDua"
        Me.lblTienBnDua.Size = New System.Drawing.Size(53, 16)
        Me.lblTienBnDua.TabIndex = 7
        Me.lblTienBnDua.Text = "BN đưa"
        '
        'lblTienBangChu
        '
        Me.lblTienBangChu.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienBangChu.Location = New System.Drawing.Point(253, 3)
        Me.lblTienBangChu.Name = "lblTienBangChu"
        Me.lblTienBangChu.Size = New System.Drawing.Size(259, 26)
        Me.lblTienBangChu.TabIndex = 2
        Me.lblTienBangChu.Text = "(Một trăm seltaro mươi lăm nghìn năm trăm năm mươi lăm đồng)"
        Me.lblTienBangChu.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTienBangSo
        '
        Me.txtTienBangSo.AccessibleName = ""
        Me.txtTienBangSo.AutoFitDropDownWidth = False
        Me.txtTienBangSo.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienBangSo.DisplayMember = "sotien"
        Me.txtTienBangSo.DropDownStyle = CType(4, LrSystemCore.ExTextComboBox.DropDownStyles)
        Me.txtTienBangSo.DropDownWidth = 375
        Me.txtTienBangSo.ExtendedColumnWidth = 250
        Me.txtTienBangSo.ExtendedMember = "hienthi"
        Me.txtTienBangSo.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienBangSo.ForeColor = System.Drawing.Color.Red
        Me.txtTienBangSo.Image = CType(resources.GetObject("txtTienBangSo.Image"), System.Drawing.Image)
        Me.txtTienBangSo.Location = New System.Drawing.Point(74, 3)
        Me.txtTienBangSo.Name = "txtTienBangSo"
        Me.txtTienBangSo.PriorityOrder = LrSystemCore.SearchManager.PriorityOrders.MemberSort
        Me.txtTienBangSo.ShowDropDownButtonVisible = False
        Me.txtTienBangSo.Size = New System.Drawing.Size(173, 26)
        Me.txtTienBangSo.TabIndex = 1
        Me.txtTienBangSo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txtTienBangSo.ValueMember = "sotien"
        '
        'lblSoTien
        '
        Me.lblSoTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoTien.Location = New System.Drawing.Point(3, 8)
        Me.lblSoTien.Name = "lblSoTien"
        Me.lblSoTien.Size = New System.Drawing.Size(66, 16)
        Me.lblSoTien.TabIndex = 0
        Me.lblSoTien.Text = "Số tiền"
        '
        'spcChiTiet
        '
        Me.spcChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.spcChiTiet.Location = New System.Drawing.Point(0, 0)
        Me.spcChiTiet.Name = "spcChiTiet"
        '
        'spcChiTiet.Panel1
        '
        Me.spcChiTiet.Panel1.Controls.Add(Me.dtgChiTiet)
        Me.spcChiTiet.Panel1.Controls.Add(Me.pnlLocTim)
        '
        'spcChiTiet.Panel2
        '
        Me.spcChiTiet.Panel2.Controls.Add(Me.docViewer)
        Me.spcChiTiet.Panel2.Controls.Add(Me.pnlNavigation)
        Me.spcChiTiet.Panel2Collapsed = True
        Me.spcChiTiet.Size = New System.Drawing.Size(757, 586)
        Me.spcChiTiet.SplitterDistance = 343
        Me.spcChiTiet.TabIndex = 0
        '
        'dtgChiTiet
        '
        Me.dtgChiTiet.AllowUserToAddRows = False
        Me.dtgChiTiet.AllowUserToOrderColumns = True
        Me.dtgChiTiet.AllowUserToResizeRows = False
        Me.dtgChiTiet.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle73.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle73.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle73.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle73.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle73.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle73.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiTiet.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle73
        Me.dtgChiTiet.ColumnHeadersHeight = 28
        Me.dtgChiTiet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiTiet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dtcThuTienBN, Me.dtcTienBN, Me.dtcThuTienCh, Me.dtcTienCh, Me.dtcThuTienDC, Me.dtcTienDC, Me.dtcCongTien, Me.dtcChiTien, Me.dtcTienChi, Me.dtcTienDaThu, Me.dtcTienDaChi, Me.dtcTenHH, Me.dtcSoPhieuCt, Me.ClNgayLapCt, Me.dtcKhoan, Me.dtcMaHH, Me.dtcDonViTinh, Me.dtcSoLuong, Me.dtcDonGia, Me.dtcThanhTien, Me.dtcTyLe, Me.dtcTienBH, Me.dtcThue})
        Me.dtgChiTiet.ContextMenuStrip = Me.cmsAction
        DataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle71.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle71.Font = New System.Drawing.Font("Arial", 9.75!)
        DataGridViewCellStyle71.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle71.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle71.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle71.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtgChiTiet.DefaultCellStyle = DataGridViewCellStyle71
        Me.dtgChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTiet.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTiet.EnableHeadersVisualStyles = False
        Me.dtgChiTiet.Font = New System.Drawing.Font("Arial", 9.75!)
        Me.dtgChiTiet.Location = New System.Drawing.Point(0, 30)
        Me.dtgChiTiet.MultiSelect = False
        Me.dtgChiTiet.Name = "dtgChiTiet"
        Me.dtgChiTiet.ReadOnly = True
        Me.dtgChiTiet.RowHeadersWidth = 24
        Me.dtgChiTiet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTiet.Size = New System.Drawing.Size(757, 556)
        Me.dtgChiTiet.TabIndex = 19
        '
        'dtcThuTienBN
        '
        Me.dtcThuTienBN.DataPropertyName = "thubn"
        Me.dtcThuTienBN.FillWeight = 30.0!
        Me.dtcThuTienBN.HeaderText = "Thu"
        Me.dtcThuTienBN.Name = "dtcThuTienBN"
        Me.dtcThuTienBN.ReadOnly = True
        Me.dtcThuTienBN.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcThuTienBN.ToolTipText = "Thu tiền B.N"
        Me.dtcThuTienBN.Visible = False
        Me.dtcThuTienBN.Width = 30
        '
        'dtcThuTienCh
        '
        Me.dtcThuTienCh.DataPropertyName = "thuch"
        Me.dtcThuTienCh.FillWeight = 30.0!
        Me.dtcThuTienCh.HeaderText = "Ch"
        Me.dtcThuTienCh.Name = "dtcThuTienCh"
        Me.dtcThuTienCh.ReadOnly = True
        Me.dtcThuTienCh.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcThuTienCh.ToolTipText = "Thu tiền chênh"
        Me.dtcThuTienCh.Visible = False
        Me.dtcThuTienCh.Width = 30
        '
        'dtcThuTienDC
        '
        Me.dtcThuTienDC.DataPropertyName = "thudc"
        Me.dtcThuTienDC.FillWeight = 30.0!
        Me.dtcThuTienDC.HeaderText = "Đ.C"
        Me.dtcThuTienDC.Name = "dtcThuTienDC"
        Me.dtcThuTienDC.ReadOnly = True
        Me.dtcThuTienDC.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.dtcThuTienDC.ToolTipText = "Thu điều chỉnh"
        Me.dtcThuTienDC.Visible = False
        Me.dtcThuTienDC.Width = 30
        '
        'dtcChiTien
        '
        Me.dtcChiTien.DataPropertyName = "chitien"
        Me.dtcChiTien.FillWeight = 30.0!
        Me.dtcChiTien.HeaderText = "Chi"
        Me.dtcChiTien.Name = "dtcChiTien"
        Me.dtcChiTien.ReadOnly = True
        Me.dtcChiTien.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtcChiTien.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.dtcChiTien.ToolTipText = "Chọn chi phí để chi tiền"
        Me.dtcChiTien.Visible = False
        Me.dtcChiTien.Width = 30
        '
        'cmsAction
        '
        Me.cmsAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTatCa, Me.mnuBoChonTatCa, Me.mnuDaoNguocChon, Me.ToolStripSeparator3, Me.mnuChonTatCaTienBN, Me.mnuChonTatCaChenh, Me.mnuChonTatCaDC, Me.ToolStripSeparator2, Me.mnuChonTatCaThuoBH, Me.mnuChonTatCaNgoaiBH, Me.ToolStripSeparator9, Me.mnuChonTatCaBNPt, Me.mnuChonTatCaTruBNPt, Me.ToolStripSeparator4, Me.mnuNhomHienTai, Me.ToolStripSeparator7, Me.mnuGopNhom, Me.ToolStripSeparator6, Me.mnuResetThietLapCot})
        Me.cmsAction.Name = "cmsChiTiet"
        Me.cmsAction.Size = New System.Drawing.Size(286, 326)
        '
        'mnuChonTatCa
        '
        Me.mnuChonTatCa.AccessibleName = "chon"
        Me.mnuChonTatCa.Name = "mnuChonTatCa"
        Me.mnuChonTatCa.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCa.Text = "Chọn &tất cả chi phí"
        '
        'mnuBoChonTatCa
        '
        Me.mnuBoChonTatCa.AccessibleName = "chon"
        Me.mnuBoChonTatCa.Name = "mnuBoChonTatCa"
        Me.mnuBoChonTatCa.Size = New System.Drawing.Size(285, 22)
        Me.mnuBoChonTatCa.Text = "&Bỏ chọn tất cả"
        '
        'mnuDaoNguocChon
        '
        Me.mnuDaoNguocChon.AccessibleName = "chon"
        Me.mnuDaoNguocChon.Name = "mnuDaoNguocChon"
        Me.mnuDaoNguocChon.Size = New System.Drawing.Size(285, 22)
        Me.mnuDaoNguocChon.Text = "&Đảo ngược chọn"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.AccessibleName = "chon"
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaTienBN
        '
        Me.mnuChonTatCaTienBN.AccessibleName = "chon"
        Me.mnuChonTatCaTienBN.Name = "mnuChonTatCaTienBN"
        Me.mnuChonTatCaTienBN.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTienBN.Text = "&Chọn tất cả tiền &BN"
        '
        'mnuChonTatCaChenh
        '
        Me.mnuChonTatCaChenh.AccessibleName = "chon"
        Me.mnuChonTatCaChenh.Name = "mnuChonTatCaChenh"
        Me.mnuChonTatCaChenh.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaChenh.Text = "Chọn tất cả tiền &chênh"
        '
        'mnuChonTatCaDC
        '
        Me.mnuChonTatCaDC.AccessibleName = "chon"
        Me.mnuChonTatCaDC.Name = "mnuChonTatCaDC"
        Me.mnuChonTatCaDC.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaDC.Text = "Chọn tất cả tiền điề&u chỉnh"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.AccessibleName = "chon"
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaThuoBH
        '
        Me.mnuChonTatCaThuoBH.AccessibleName = "chon"
        Me.mnuChonTatCaThuoBH.Name = "mnuChonTatCaThuoBH"
        Me.mnuChonTatCaThuoBH.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaThuoBH.Text = "Chọn tất cả chi phí thuộc B&H"
        '
        'mnuChonTatCaNgoaiBH
        '
        Me.mnuChonTatCaNgoaiBH.AccessibleName = "chon"
        Me.mnuChonTatCaNgoaiBH.Name = "mnuChonTatCaNgoaiBH"
        Me.mnuChonTatCaNgoaiBH.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaNgoaiBH.Text = "Chọn tất cả chi phí &ngoài BH"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.AccessibleName = "chon"
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        Me.ToolStripSeparator9.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaBNPt
        '
        Me.mnuChonTatCaBNPt.AccessibleName = "chon"
        Me.mnuChonTatCaBNPt.Name = "mnuChonTatCaBNPt"
        Me.mnuChonTatCaBNPt.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaBNPt.Text = "Chọn tất cả tiền bệnh nhân chi trả %"
        '
        'mnuChonTatCaTruBNPt
        '
        Me.mnuChonTatCaTruBNPt.AccessibleName = "chon"
        Me.mnuChonTatCaTruBNPt.Name = "mnuChonTatCaTruBNPt"
        Me.mnuChonTatCaTruBNPt.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTruBNPt.Text = "Chọn tất cả trừ tiền bệnh nhân chi trả %"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.AccessibleName = "chon"
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(282, 6)
        '
        'mnuNhomHienTai
        '
        Me.mnuNhomHienTai.AccessibleName = "chon"
        Me.mnuNhomHienTai.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTatCaGrp, Me.mnuBoChonTatCaGrp, Me.mnuDaoNguocChonGrp, Me.ToolStripSeparator5, Me.mnuChonTatCaTienBNGrp, Me.mnuChonTatCaChenhGrp, Me.mnuChonTatCaTienDCGrp, Me.ToolStripSeparator8, Me.mnuChonTatCaThuocBHGrp, Me.mnuChonTatCaNgoaiBHGrp, Me.ToolStripSeparator10, Me.mnuChonTatCaTienBNPtGr, Me.mnuChonTatCaTruTienBNPtGr})
        Me.mnuNhomHienTai.Name = "mnuNhomHienTai"
        Me.mnuNhomHienTai.Size = New System.Drawing.Size(285, 22)
        Me.mnuNhomHienTai.Text = "&Nhóm hiện tại"
        '
        'mnuChonTatCaGrp
        '
        Me.mnuChonTatCaGrp.Name = "mnuChonTatCaGrp"
        Me.mnuChonTatCaGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaGrp.Text = "Chọn &tất cả chi phí"
        '
        'mnuBoChonTatCaGrp
        '
        Me.mnuBoChonTatCaGrp.Name = "mnuBoChonTatCaGrp"
        Me.mnuBoChonTatCaGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuBoChonTatCaGrp.Text = "&Bỏ chọn tất cả"
        '
        'mnuDaoNguocChonGrp
        '
        Me.mnuDaoNguocChonGrp.Name = "mnuDaoNguocChonGrp"
        Me.mnuDaoNguocChonGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuDaoNguocChonGrp.Text = "&Đảo ngược chọn"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaTienBNGrp
        '
        Me.mnuChonTatCaTienBNGrp.Name = "mnuChonTatCaTienBNGrp"
        Me.mnuChonTatCaTienBNGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTienBNGrp.Text = "Chọn tất cả tiền &BN"
        '
        'mnuChonTatCaChenhGrp
        '
        Me.mnuChonTatCaChenhGrp.Name = "mnuChonTatCaChenhGrp"
        Me.mnuChonTatCaChenhGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaChenhGrp.Text = "Chọn tất cả tiền &chênh"
        '
        'mnuChonTatCaTienDCGrp
        '
        Me.mnuChonTatCaTienDCGrp.Name = "mnuChonTatCaTienDCGrp"
        Me.mnuChonTatCaTienDCGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTienDCGrp.Text = "Chọn tất cả tiền điê&u chỉnh"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        Me.ToolStripSeparator8.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaThuocBHGrp
        '
        Me.mnuChonTatCaThuocBHGrp.Name = "mnuChonTatCaThuocBHGrp"
        Me.mnuChonTatCaThuocBHGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaThuocBHGrp.Text = "Chọn tất cả chi phí thuộc &BH"
        '
        'mnuChonTatCaNgoaiBHGrp
        '
        Me.mnuChonTatCaNgoaiBHGrp.Name = "mnuChonTatCaNgoaiBHGrp"
        Me.mnuChonTatCaNgoaiBHGrp.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaNgoaiBHGrp.Text = "Chọn tất cả chi phí &ngoài BH"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        Me.ToolStripSeparator10.Size = New System.Drawing.Size(282, 6)
        '
        'mnuChonTatCaTienBNPtGr
        '
        Me.mnuChonTatCaTienBNPtGr.Name = "mnuChonTatCaTienBNPtGr"
        Me.mnuChonTatCaTienBNPtGr.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTienBNPtGr.Text = "Chọn tất cả tiền bệnh nhân chi trả %"
        '
        'mnuChonTatCaTruTienBNPtGr
        '
        Me.mnuChonTatCaTruTienBNPtGr.Name = "mnuChonTatCaTruTienBNPtGr"
        Me.mnuChonTatCaTruTienBNPtGr.Size = New System.Drawing.Size(285, 22)
        Me.mnuChonTatCaTruTienBNPtGr.Text = "Chọn tất cả trừ tiền bệnh nhân chi trả %"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.AccessibleName = "chon"
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        Me.ToolStripSeparator7.Size = New System.Drawing.Size(282, 6)
        '
        'mnuGopNhom
        '
        Me.mnuGopNhom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuKhongNhom, Me.mnuTheoKhoan, Me.mnuTheoPhieu, Me.mnuTheoNgay, Me.mnuTheoChiPhi})
        Me.mnuGopNhom.Name = "mnuGopNhom"
        Me.mnuGopNhom.Size = New System.Drawing.Size(285, 22)
        Me.mnuGopNhom.Text = "&Gộp nhóm theo"
        '
        'mnuKhongNhom
        '
        Me.mnuKhongNhom.Name = "mnuKhongNhom"
        Me.mnuKhongNhom.Size = New System.Drawing.Size(144, 22)
        Me.mnuKhongNhom.Text = "&Không nhóm"
        '
        'mnuTheoKhoan
        '
        Me.mnuTheoKhoan.Checked = True
        Me.mnuTheoKhoan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuTheoKhoan.Name = "mnuTheoKhoan"
        Me.mnuTheoKhoan.Size = New System.Drawing.Size(144, 22)
        Me.mnuTheoKhoan.Text = "Theo &khoản"
        '
        'mnuTheoPhieu
        '
        Me.mnuTheoPhieu.Name = "mnuTheoPhieu"
        Me.mnuTheoPhieu.Size = New System.Drawing.Size(144, 22)
        Me.mnuTheoPhieu.Text = "Theo &phiếu"
        '
        'mnuTheoNgay
        '
        Me.mnuTheoNgay.Name = "mnuTheoNgay"
        Me.mnuTheoNgay.Size = New System.Drawing.Size(144, 22)
        Me.mnuTheoNgay.Text = "Theo &ngày"
        '
        'mnuTheoChiPhi
        '
        Me.mnuTheoChiPhi.Name = "mnuTheoChiPhi"
        Me.mnuTheoChiPhi.Size = New System.Drawing.Size(144, 22)
        Me.mnuTheoChiPhi.Text = "Theo chi phí"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        Me.ToolStripSeparator6.Size = New System.Drawing.Size(282, 6)
        '
        'mnuResetThietLapCot
        '
        Me.mnuResetThietLapCot.Name = "mnuResetThietLapCot"
        Me.mnuResetThietLapCot.Size = New System.Drawing.Size(285, 22)
        Me.mnuResetThietLapCot.Text = "Reset thiết lập cột về mặc định"
        '
        'pnlLocTim
        '
        Me.pnlLocTim.Controls.Add(Me.fpnTim)
        Me.pnlLocTim.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLocTim.Location = New System.Drawing.Point(0, 0)
        Me.pnlLocTim.Name = "pnlLocTim"
        Me.pnlLocTim.Size = New System.Drawing.Size(757, 30)
        Me.pnlLocTim.TabIndex = 20
        '
        'fpnTim
        '
        Me.fpnTim.AutoSize = True
        Me.fpnTim.Controls.Add(Me.chkNhoMayCon)
        Me.fpnTim.Controls.Add(Me.mtsLoaiChiPhi)
        Me.fpnTim.Controls.Add(Me.lblLoaiChiPhi)
        Me.fpnTim.Controls.Add(Me.grsTimChiTiet)
        Me.fpnTim.Controls.Add(Me.Label19)
        Me.fpnTim.Controls.Add(Me.Label7)
        Me.fpnTim.Controls.Add(Me.chkHienTatCaCp)
        Me.fpnTim.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnTim.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnTim.Location = New System.Drawing.Point(227, 0)
        Me.fpnTim.Name = "fpnTim"
        Me.fpnTim.Padding = New System.Windows.Forms.Padding(0, 1, 0, 0)
        Me.fpnTim.Size = New System.Drawing.Size(530, 30)
        Me.fpnTim.TabIndex = 501
        Me.fpnTim.WrapContents = False
        '
        'mtsLoaiChiPhi
        '
        Me.mtsLoaiChiPhi.AutoFitDropDownWidth = False
        Me.mtsLoaiChiPhi.ColumnHeadersVisible = True
        Me.mtsLoaiChiPhi.DisplayColumnHeaderText = "Loại chi phí"
        Me.mtsLoaiChiPhi.DisplayMember = "displayedtext"
        Me.mtsLoaiChiPhi.DropDownWidth = 250
        Me.mtsLoaiChiPhi.GridSearchTargetColums = ""
        Me.mtsLoaiChiPhi.Location = New System.Drawing.Point(367, 4)
        Me.mtsLoaiChiPhi.Name = "mtsLoaiChiPhi"
        Me.mtsLoaiChiPhi.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Down
        Me.mtsLoaiChiPhi.Size = New System.Drawing.Size(140, 22)
        Me.mtsLoaiChiPhi.TabIndex = 19
        Me.mtsLoaiChiPhi.Text = "Không chọn"
        Me.mtsLoaiChiPhi.ValueMember = "intval"
        '
        'grsTimChiTiet
        '
        Me.grsTimChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grsTimChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.grsTimChiTiet.Cursor = System.Windows.Forms.Cursors.Default
        Me.grsTimChiTiet.DataGridView = Me.dtgChiTiet
        Me.grsTimChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsTimChiTiet.Location = New System.Drawing.Point(181, 4)
        Me.grsTimChiTiet.Name = "grsTimChiTiet"
        Me.grsTimChiTiet.SetGridCurrentCell = False
        Me.grsTimChiTiet.Size = New System.Drawing.Size(109, 22)
        Me.grsTimChiTiet.TabIndex = 1
        Me.grsTimChiTiet.WatermarkText = "Tìm chi phí..."
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(144, 7)
        Me.Label19.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(31, 16)
        Me.Label19.TabIndex = 0
        Me.Label19.Text = "Tì&m"
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.Silver
        Me.Label7.Location = New System.Drawing.Point(137, 8)
        Me.Label7.Margin = New System.Windows.Forms.Padding(3, 7, 3, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(1, 16)
        Me.Label7.TabIndex = 30
        Me.Label7.Visible = False
        '
        'pnlNavigation
        '
        Me.pnlNavigation.Controls.Add(Me.fpnPageNavigation)
        Me.pnlNavigation.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlNavigation.Location = New System.Drawing.Point(0, 68)
        Me.pnlNavigation.Name = "pnlNavigation"
        Me.pnlNavigation.Padding = New System.Windows.Forms.Padding(1, 1, 0, 1)
        Me.pnlNavigation.Size = New System.Drawing.Size(96, 32)
        Me.pnlNavigation.TabIndex = 1
        '
        'fpnPageNavigation
        '
        Me.fpnPageNavigation.AutoSize = True
        Me.fpnPageNavigation.Controls.Add(Me.pageLayout)
        Me.fpnPageNavigation.Controls.Add(Me.lblSperator)
        Me.fpnPageNavigation.Controls.Add(Me.pageNavigation)
        Me.fpnPageNavigation.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnPageNavigation.Location = New System.Drawing.Point(1, 1)
        Me.fpnPageNavigation.Name = "fpnPageNavigation"
        Me.fpnPageNavigation.Size = New System.Drawing.Size(334, 30)
        Me.fpnPageNavigation.TabIndex = 2
        Me.fpnPageNavigation.WrapContents = False
        '
        'lblSperator
        '
        Me.lblSperator.BackColor = System.Drawing.Color.Silver
        Me.lblSperator.Location = New System.Drawing.Point(119, 6)
        Me.lblSperator.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblSperator.Name = "lblSperator"
        Me.lblSperator.Size = New System.Drawing.Size(1, 16)
        Me.lblSperator.TabIndex = 2
        '
        'expCheck
        '
        Me.expCheck.EnabledByReadOnly = False
        '
        'grgDsPhieu
        '
        Me.grgDsPhieu.DataGridView = Me.dtgDsPhieu
        Me.grgDsPhieu.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDsPhieu.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDsPhieu.GroupOn = "tenkk"
        Me.grgDsPhieu.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.grgDsPhieu.Sort = "ngay"
        '
        'grgChiTiet
        '
        Me.grgChiTiet.DataGridView = Me.dtgChiTiet
        Me.grgChiTiet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiTiet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupHeaderContentColumns = "dtcCongTien~sum"
        Me.grgChiTiet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupOn = "tenkhoan"
        Me.grgChiTiet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 85
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn1.Width = 85
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "ngay"
        DataGridViewCellStyle68.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn2.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Ngày lập"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn2.Width = 85
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "sohoadon"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Số H.Đơn"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "sotien"
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle69.Format = "N2"
        Me.DataGridViewTextBoxColumn4.DefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridViewTextBoxColumn4.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Số tiền"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.ToolTipText = "Tiền trên phiếu"
        Me.DataGridViewTextBoxColumn4.Width = 85
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "tennv"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Người lập"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Người lập phiếu"
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "ngayhuy"
        DataGridViewCellStyle70.Format = "dd/MM/yyyy HH:mm"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle70
        Me.DataGridViewTextBoxColumn6.FillWeight = 85.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Ngày hủy"
    End Sub

#End Region

End Class
