Imports System.Data.SqlClient
Imports LrHelperCore
Imports LrTypeCore
Imports CrystalDecisions.Shared
Imports LrHelpers
Imports LrEnumsCore
Imports LrSystemCore
Partial Public Class frmThuChi
    Inherits System.Windows.Forms.Form

    Private Sub InitializeComponentPart3()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmThuChi))
        '
        'btnChonTongCP
        '
        Me.btnChonTongCP.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnChonTongCP, "Chọn loại tiền để hiển thị")
        '
        'cmsTongChiPhi
        '
        Me.cmsTongChiPhi.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTongChiPhi, Me.mnuChonTongSauTru})
        Me.cmsTongChiPhi.Name = "cmsTongChiPhi"
        Me.cmsTongChiPhi.Size = New System.Drawing.Size(297, 48)
        '
        'mnuChonTongChiPhi
        '
        Me.mnuChonTongChiPhi.Checked = True
        Me.mnuChonTongChiPhi.CheckState = System.Windows.Forms.CheckState.Checked
        Me.mnuChonTongChiPhi.Name = "mnuChonTongChiPhi"
        Me.mnuChonTongChiPhi.Size = New System.Drawing.Size(296, 22)
        Me.mnuChonTongChiPhi.Text = "Tổng chi phí"
        '
        'mnuChonTongSauTru
        '
        Me.mnuChonTongSauTru.Name = "mnuChonTongSauTru"
        Me.mnuChonTongSauTru.Size = New System.Drawing.Size(296, 22)
        Me.mnuChonTongSauTru.Text = "Tổng sau trừ (Tổng chi phí - Tổng tiền trừ)"
        '
        'fpnView
        '
        Me.fpnView.AutoSize = True
        Me.fpnView.Controls.Add(Me.rbbLapPhieu)
        Me.fpnView.Controls.Add(Me.rbbXemPhieu)
        Me.fpnView.Controls.Add(Me.rbbXemCpChuaThu)
        Me.fpnView.Dock = System.Windows.Forms.DockStyle.Left
        Me.fpnView.Location = New System.Drawing.Point(0, 0)
        Me.fpnView.Name = "fpnView"
        Me.fpnView.Padding = New System.Windows.Forms.Padding(4, 2, 0, 0)
        Me.fpnView.Size = New System.Drawing.Size(348, 30)
        Me.fpnView.TabIndex = 3
        Me.fpnView.WrapContents = False
        '
        'rbbLapPhieu
        '
        Me.rbbLapPhieu.AutoSize = True
        Me.rbbLapPhieu.Checked = True
        Me.rbbLapPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbLapPhieu.Location = New System.Drawing.Point(7, 5)
        Me.rbbLapPhieu.Name = "rbbLapPhieu"
        Me.rbbLapPhieu.Size = New System.Drawing.Size(94, 20)
        Me.rbbLapPhieu.TabIndex = 3
        Me.rbbLapPhieu.TabStop = True
        Me.rbbLapPhieu.Text = "&Lập phiếu"
        Me.ToolTip.SetToolTip(Me.rbbLapPhieu, "Lập phiếu thu")
        Me.rbbLapPhieu.UseVisualStyleBackColor = True
        '
        'rbbXemPhieu
        '
        Me.rbbXemPhieu.AutoSize = True
        Me.rbbXemPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbXemPhieu.Location = New System.Drawing.Point(107, 5)
        Me.rbbXemPhieu.Name = "rbbXemPhieu"
        Me.rbbXemPhieu.Size = New System.Drawing.Size(98, 20)
        Me.rbbXemPhieu.TabIndex = 4
        Me.rbbXemPhieu.Text = "&Xem phiếu"
        Me.ToolTip.SetToolTip(Me.rbbXemPhieu, "Xem phiếu đã thu của bệnh nhân")
        Me.rbbXemPhieu.UseVisualStyleBackColor = True
        '
        'rbbXemCpChuaThu
        '
        Me.rbbXemCpChuaThu.AutoSize = True
        Me.rbbXemCpChuaThu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.rbbXemCpChuaThu.Location = New System.Drawing.Point(211, 5)
        Me.rbbXemCpChuaThu.Name = "rbbXemCpChuaThu"
        Me.rbbXemCpChuaThu.Size = New System.Drawing.Size(134, 20)
        Me.rbbXemCpChuaThu.TabIndex = 5
        Me.rbbXemCpChuaThu.Text = "Chi phí &chưa thu"
        Me.ToolTip.SetToolTip(Me.rbbXemCpChuaThu, "Xem chi phí chưa thu tiền của bệnh nhân")
        Me.rbbXemCpChuaThu.UseVisualStyleBackColor = True
        '
        'fpnTienBN
        '
        Me.fpnTienBN.AutoSize = True
        Me.fpnTienBN.Controls.Add(Me.txtTienPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.lbPhaiNopThem)
        Me.fpnTienBN.Controls.Add(Me.txtTienDaNop)
        Me.fpnTienBN.Controls.Add(Me.Label2)
        Me.fpnTienBN.Controls.Add(Me.txtTongPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.lbBnPhaiNop)
        Me.fpnTienBN.Controls.Add(Me.txtTongChiPhi)
        Me.fpnTienBN.Controls.Add(Me.lblTongChiPhi)
        Me.fpnTienBN.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnTienBN.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnTienBN.Location = New System.Drawing.Point(790, 0)
        Me.fpnTienBN.Name = "fpnTienBN"
        Me.fpnTienBN.Size = New System.Drawing.Size(794, 30)
        Me.fpnTienBN.TabIndex = 2
        Me.fpnTienBN.WrapContents = False
        '
        'txtTienPhaiNop
        '
        Me.txtTienPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienPhaiNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienPhaiNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienPhaiNop.ForeColor = System.Drawing.Color.Red
        Me.txtTienPhaiNop.Location = New System.Drawing.Point(684, 3)
        Me.txtTienPhaiNop.Name = "txtTienPhaiNop"
        Me.txtTienPhaiNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTienPhaiNop.TabIndex = 7
        Me.txtTienPhaiNop.Text = "10.000.000,00"
        Me.txtTienPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbPhaiNopThem
        '
        Me.lbPhaiNopThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbPhaiNopThem.Location = New System.Drawing.Point(604, 6)
        Me.lbPhaiNopThem.Margin = New System.Windows.Forms.Padding(4, 6, 0, 0)
        Me.lbPhaiNopThem.Name = "lbPhaiNopThem"
        Me.lbPhaiNopThem.Size = New System.Drawing.Size(77, 16)
        Me.lbPhaiNopThem.TabIndex = 6
        Me.lbPhaiNopThem.Text = "Còn P.Nộp"
        Me.lbPhaiNopThem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lbPhaiNopThem, "Tổng tiền bệnh nhân còn phải nộp")
        '
        'txtTienDaNop
        '
        Me.txtTienDaNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTienDaNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTienDaNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTienDaNop.ForeColor = System.Drawing.Color.Blue
        Me.txtTienDaNop.Location = New System.Drawing.Point(490, 3)
        Me.txtTienDaNop.Name = "txtTienDaNop"
        Me.txtTienDaNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTienDaNop.TabIndex = 5
        Me.txtTienDaNop.Text = "10.000.000,00"
        Me.txtTienDaNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label2
        '
        Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.Location = New System.Drawing.Point(412, 6)
        Me.Label2.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(75, 16)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "BN đã nộp"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.Label2, "Tổng tiền bệnh nhân đã nộp (Tiền tạm ứng + tiền thu - tiền chi)")
        '
        'txtTongPhaiNop
        '
        Me.txtTongPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongPhaiNop.BackColor = System.Drawing.SystemColors.Window
        Me.txtTongPhaiNop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongPhaiNop.Location = New System.Drawing.Point(299, 3)
        Me.txtTongPhaiNop.Name = "txtTongPhaiNop"
        Me.txtTongPhaiNop.Size = New System.Drawing.Size(107, 22)
        Me.txtTongPhaiNop.TabIndex = 3
        Me.txtTongPhaiNop.Text = "10.000.000,00"
        Me.txtTongPhaiNop.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lbBnPhaiNop
        '
        Me.lbBnPhaiNop.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lbBnPhaiNop.Location = New System.Drawing.Point(211, 6)
        Me.lbBnPhaiNop.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lbBnPhaiNop.Name = "lbBnPhaiNop"
        Me.lbBnPhaiNop.Size = New System.Drawing.Size(85, 16)
        Me.lbBnPhaiNop.TabIndex = 2
        Me.lbBnPhaiNop.Text = "BN phải nộp"
        Me.lbBnPhaiNop.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lbBnPhaiNop, "Tổng tiền bệnh nhân phải nộp.")
        '
        'txtTongChiPhi
        '
        Me.txtTongChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongChiPhi.BackColor = System.Drawing.SystemColors.Window
        Me.txtTongChiPhi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongChiPhi.Location = New System.Drawing.Point(98, 3)
        Me.txtTongChiPhi.Name = "txtTongChiPhi"
        Me.txtTongChiPhi.Size = New System.Drawing.Size(107, 22)
        Me.txtTongChiPhi.TabIndex = 1
        Me.txtTongChiPhi.Text = "10.000.000,00"
        Me.txtTongChiPhi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTongChiPhi
        '
        Me.lblTongChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongChiPhi.Location = New System.Drawing.Point(3, 5)
        Me.lblTongChiPhi.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTongChiPhi.Name = "lblTongChiPhi"
        Me.lblTongChiPhi.Size = New System.Drawing.Size(92, 20)
        Me.lblTongChiPhi.TabIndex = 0
        Me.lblTongChiPhi.Text = "Tổng C.Phí"
        Me.lblTongChiPhi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lblTongChiPhi, "Tổng chi phí đã phát sinh của bệnh nhân")
        '
        'ToolTip
        '
        Me.ToolTip.AutoPopDelay = 10000
        Me.ToolTip.InitialDelay = 100
        Me.ToolTip.ReshowDelay = 100
        '
        'lblTongPhieu
        '
        Me.lblTongPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongPhieu.Location = New System.Drawing.Point(269, 6)
        Me.lblTongPhieu.Margin = New System.Windows.Forms.Padding(3, 6, 3, 0)
        Me.lblTongPhieu.Name = "lblTongPhieu"
        Me.lblTongPhieu.Size = New System.Drawing.Size(79, 16)
        Me.lblTongPhieu.TabIndex = 0
        Me.lblTongPhieu.Text = "Tổng phiếu"
        Me.ToolTip.SetToolTip(Me.lblTongPhieu, "Tổng số phiếu thu của nhân viên trong ngày")
        '
        'lblNhanVien
        '
        Me.lblNhanVien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNhanVien.Location = New System.Drawing.Point(3, 6)
        Me.lblNhanVien.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblNhanVien.Name = "lblNhanVien"
        Me.lblNhanVien.Size = New System.Drawing.Size(85, 16)
        Me.lblNhanVien.TabIndex = 0
        Me.lblNhanVien.Text = "Nhân viên"
        Me.ToolTip.SetToolTip(Me.lblNhanVien, "Nhân viên đăng nhập")
        '
        'chkNhoMayCon
        '
        Me.chkNhoMayCon.AutoSize = True
        Me.chkNhoMayCon.Location = New System.Drawing.Point(512, 8)
        Me.chkNhoMayCon.Margin = New System.Windows.Forms.Padding(2, 7, 3, 3)
        Me.chkNhoMayCon.Name = "chkNhoMayCon"
        Me.chkNhoMayCon.Size = New System.Drawing.Size(15, 14)
        Me.chkNhoMayCon.TabIndex = 19
        Me.ToolTip.SetToolTip(Me.chkNhoMayCon, "Nhớ lựa chọn loại chi phí cho máy con")
        Me.chkNhoMayCon.UseVisualStyleBackColor = True
        '
        'lblLoaiChiPhi
        '
        Me.lblLoaiChiPhi.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblLoaiChiPhi.AutoSize = True
        Me.lblLoaiChiPhi.Location = New System.Drawing.Point(296, 7)
        Me.lblLoaiChiPhi.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblLoaiChiPhi.Name = "lblLoaiChiPhi"
        Me.lblLoaiChiPhi.Size = New System.Drawing.Size(68, 16)
        Me.lblLoaiChiPhi.TabIndex = 2
        Me.lblLoaiChiPhi.Text = "Loại C.Phí"
        Me.ToolTip.SetToolTip(Me.lblLoaiChiPhi, "Loại chi phí")
        '
        'chkHienTatCaCp
        '
        Me.chkHienTatCaCp.AutoSize = True
        Me.chkHienTatCaCp.Location = New System.Drawing.Point(3, 6)
        Me.chkHienTatCaCp.Margin = New System.Windows.Forms.Padding(3, 5, 0, 3)
        Me.chkHienTatCaCp.Name = "chkHienTatCaCp"
        Me.chkHienTatCaCp.Size = New System.Drawing.Size(131, 20)
        Me.chkHienTatCaCp.TabIndex = 31
        Me.chkHienTatCaCp.Text = "Hiện tất cả chi phí"
        Me.ToolTip.SetToolTip(Me.chkHienTatCaCp, "Hiện tất cả chi phí của bệnh nhân")
        Me.chkHienTatCaCp.UseVisualStyleBackColor = True
        Me.chkHienTatCaCp.Visible = False
        '
        'lblPhieuTamThu
        '
        Me.lblPhieuTamThu.Location = New System.Drawing.Point(2, 6)
        Me.lblPhieuTamThu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblPhieuTamThu.Name = "lblPhieuTamThu"
        Me.lblPhieuTamThu.Size = New System.Drawing.Size(85, 16)
        Me.lblPhieuTamThu.TabIndex = 0
        Me.lblPhieuTamThu.Text = "Ph.T.Thu"
        Me.ToolTip.SetToolTip(Me.lblPhieuTamThu, "Phiếu tạm thu tương ứng")
        '
        'lblTienTraLai
        '
        Me.lblTienTraLai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTienTraLai.Location = New System.Drawing.Point(262, 38)
        Me.lblTienTraLai.Name = "lblTienTraLai"
        Me.lblTienTraLai.Size = New System.Drawing.Size(85, 16)
        Me.lblTienTraLai.TabIndex = 5
        Me.lblTienTraLai.Text = "Trả lại"
        Me.lblTienTraLai.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.ToolTip.SetToolTip(Me.lblTienTraLai, "Tiền bệnh nhân được trả lại")
        '
        'lblSoTien
        '
        Me.lblSoTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSoTien.Location = New System.Drawing.Point(3, 8)
        Me.lblSoTien.Name = "lblSoTien"
        Me.lblSoTien.Size = New System.Drawing.Size(85, 16)
        Me.lblSoTien.TabIndex = 0
        Me.lblSoTien.Text = "Số tiền"
        Me.ToolTip.SetToolTip(Me.lblSoTien, "Số tiền thực thu")
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(3, 6)
        Me.Label14.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 16)
        Me.Label14.TabIndex = 10
        Me.Label14.Text = "Miễn giảm"
        Me.ToolTip.SetToolTip(Me.Label14, "Tổng tiền điều chỉnh giảm tham gia trên phiếu thu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "(Bao gồm điều" & _
        " chỉnh giảm trên chi phí và điều chỉnh giảm trên tổng tiền của bệnh nhân)")
        '
        'lblDungDiem
        '
        Me.lblDungDiem.ForeColor = System.Drawing.Color.Red
        Me.lblDungDiem.Location = New System.Drawing.Point(262, 6)
        Me.lblDungDiem.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblDungDiem.Name = "lblDungDiem"
        Me.lblDungDiem.Size = New System.Drawing.Size(85, 16)
        Me.lblDungDiem.TabIndex = 2
        Me.lblDungDiem.Text = "Dùng điểm"
        Me.ToolTip.SetToolTip(Me.lblDungDiem, "Sử dụng điểm (App)")
        '
        'lblHeSo
        '
        Me.lblHeSo.ForeColor = System.Drawing.Color.Red
        Me.lblHeSo.Location = New System.Drawing.Point(436, 6)
        Me.lblHeSo.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblHeSo.Name = "lblHeSo"
        Me.lblHeSo.Size = New System.Drawing.Size(85, 16)
        Me.lblHeSo.TabIndex = 4
        Me.lblHeSo.Text = "x 1.000đ"
        Me.ToolTip.SetToolTip(Me.lblHeSo, "Sử dụng điểm (App)")
        '
        'lblVoucher
        '
        Me.lblVoucher.ForeColor = System.Drawing.Color.Red
        Me.lblVoucher.Location = New System.Drawing.Point(3, 6)
        Me.lblVoucher.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblVoucher.Name = "lblVoucher"
        Me.lblVoucher.Size = New System.Drawing.Size(85, 16)
        Me.lblVoucher.TabIndex = 0
        Me.lblVoucher.Text = "Voucher"
        Me.ToolTip.SetToolTip(Me.lblVoucher, "Phiếu tạm thu tương ứng")
        '
        'chkSauThanhToan
        '
        Me.chkSauThanhToan.AccessibleName = "sauthanhtoan"
        Me.chkSauThanhToan.CheckedNumber = 0
        Me.chkSauThanhToan.Location = New System.Drawing.Point(6, 3)
        Me.chkSauThanhToan.Name = "chkSauThanhToan"
        Me.chkSauThanhToan.ReadOnly = True
        Me.chkSauThanhToan.Size = New System.Drawing.Size(130, 20)
        Me.chkSauThanhToan.TabIndex = 3
        Me.chkSauThanhToan.Text = "Sa&u thanh toán"
        Me.ToolTip.SetToolTip(Me.chkSauThanhToan, "Trạng thái lập sau thanh toán của phiếu.")
        Me.chkSauThanhToan.UseVisualStyleBackColor = True
        '
        'chkGomDcTong
        '
        Me.chkGomDcTong.AutoSize = True
        Me.chkGomDcTong.CheckedNumber = 0
        Me.chkGomDcTong.Location = New System.Drawing.Point(142, 3)
        Me.chkGomDcTong.Name = "chkGomDcTong"
        Me.chkGomDcTong.Size = New System.Drawing.Size(215, 20)
        Me.chkGomDcTong.TabIndex = 4
        Me.chkGomDcTong.Text = "Bao gồm điều chỉnh tổn&g chi phí"
        Me.ToolTip.SetToolTip(Me.chkGomDcTong, "Cho biết phiếu thu có bao gồm cả tiền điều chỉnh trên tổng chi phí của bệnh nhân."& _
        "")
        Me.chkGomDcTong.UseVisualStyleBackColor = True
        '
        'btnThuTheoGoi
        '
        Me.btnThuTheoGoi.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThuTheoGoi.FlatAppearance.BorderSize = 0
        Me.btnThuTheoGoi.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnThuTheoGoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThuTheoGoi.Image = My.Resources.Resources.Group
        Me.btnThuTheoGoi.Location = New System.Drawing.Point(110, 1)
        Me.btnThuTheoGoi.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnThuTheoGoi.Name = "btnThuTheoGoi"
        Me.btnThuTheoGoi.Size = New System.Drawing.Size(25, 25)
        Me.btnThuTheoGoi.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnThuTheoGoi, "Chọn chi phí thuộc gói chi phí để thu")
        Me.btnThuTheoGoi.UseVisualStyleBackColor = True
        '
        'btnThuSangTamThu
        '
        Me.btnThuSangTamThu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThuSangTamThu.FlatAppearance.BorderSize = 0
        Me.btnThuSangTamThu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnThuSangTamThu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThuSangTamThu.Image = My.Resources.Resources.Convert
        Me.btnThuSangTamThu.Location = New System.Drawing.Point(78, 1)
        Me.btnThuSangTamThu.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnThuSangTamThu.Name = "btnThuSangTamThu"
        Me.btnThuSangTamThu.Size = New System.Drawing.Size(25, 25)
        Me.btnThuSangTamThu.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnThuSangTamThu, "Chuyển phiếu thu thành phiếu tạm thu")
        Me.btnThuSangTamThu.UseVisualStyleBackColor = True
        '
        'btnDoiNhanVien
        '
        Me.btnDoiNhanVien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDoiNhanVien.FlatAppearance.BorderSize = 0
        Me.btnDoiNhanVien.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnDoiNhanVien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDoiNhanVien.Image = My.Resources.Resources.DoiNhanVien
        Me.btnDoiNhanVien.Location = New System.Drawing.Point(53, 1)
        Me.btnDoiNhanVien.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnDoiNhanVien.Name = "btnDoiNhanVien"
        Me.btnDoiNhanVien.Size = New System.Drawing.Size(25, 25)
        Me.btnDoiNhanVien.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnDoiNhanVien, "Đổi nhân viên lập phiếu")
        Me.btnDoiNhanVien.UseVisualStyleBackColor = True
        '
        'btnNguonTien
        '
        Me.btnNguonTien.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNguonTien.FlatAppearance.BorderSize = 0
        Me.btnNguonTien.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnNguonTien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNguonTien.Image = My.Resources.Resources.NguonTien
        Me.btnNguonTien.Location = New System.Drawing.Point(28, 1)
        Me.btnNguonTien.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnNguonTien.Name = "btnNguonTien"
        Me.btnNguonTien.Size = New System.Drawing.Size(25, 25)
        Me.btnNguonTien.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnNguonTien, "Đánh dấu nguồn tiền thu")
        Me.btnNguonTien.UseVisualStyleBackColor = True
        '
        'btnMatPhieu
        '
        Me.btnMatPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnMatPhieu.FlatAppearance.BorderSize = 0
        Me.btnMatPhieu.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnMatPhieu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnMatPhieu.Image = My.Resources.Resources.MatPhieu
        Me.btnMatPhieu.Location = New System.Drawing.Point(3, 1)
        Me.btnMatPhieu.Margin = New System.Windows.Forms.Padding(3, 1, 0, 3)
        Me.btnMatPhieu.Name = "btnMatPhieu"
        Me.btnMatPhieu.Size = New System.Drawing.Size(25, 25)
        Me.btnMatPhieu.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnMatPhieu, "Đánh dấu mất phiếu")
        Me.btnMatPhieu.UseVisualStyleBackColor = True
        '
        'btnDieuChinhHD
        '
        Me.btnDieuChinhHD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDieuChinhHD.FlatAppearance.BorderSize = 0
        Me.btnDieuChinhHD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnDieuChinhHD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDieuChinhHD.Image = My.Resources.Resources.DieuChinhHD
        Me.btnDieuChinhHD.Location = New System.Drawing.Point(75, 1)
        Me.btnDieuChinhHD.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnDieuChinhHD.Name = "btnDieuChinhHD"
        Me.btnDieuChinhHD.Size = New System.Drawing.Size(25, 25)
        Me.btnDieuChinhHD.TabIndex = 3
        Me.ToolTip.SetToolTip(Me.btnDieuChinhHD, "Điều chỉnh hóa đơn")
        Me.btnDieuChinhHD.UseVisualStyleBackColor = True
        '
        'btnHoaDonDT
        '
        Me.btnHoaDonDT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnHoaDonDT.FlatAppearance.BorderSize = 0
        Me.btnHoaDonDT.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnHoaDonDT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHoaDonDT.Image = My.Resources.Resources.HoaDonDT
        Me.btnHoaDonDT.Location = New System.Drawing.Point(50, 1)
        Me.btnHoaDonDT.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnHoaDonDT.Name = "btnHoaDonDT"
        Me.btnHoaDonDT.Size = New System.Drawing.Size(25, 25)
        Me.btnHoaDonDT.TabIndex = 2
        Me.ToolTip.SetToolTip(Me.btnHoaDonDT, "Mở cửa sổ hóa đơn điện tử (F6 hoặc Control + H)")
        Me.btnHoaDonDT.UseVisualStyleBackColor = True
        '
        'btnNorrodorPay
        '
        Me.btnNorrodorPay.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNorrodorPay.FlatAppearance.BorderSize = 0
        Me.btnNorrodorPay.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnNorrodorPay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNorrodorPay.Image = CType(resources.GetObject("btnNorrodorPay.Image"), System.Drawing.Image)
        Me.btnNorrodorPay.Location = New System.Drawing.Point(25, 1)
        Me.btnNorrodorPay.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnNorrodorPay.Name = "btnNorrodorPay"
        Me.btnNorrodorPay.Size = New System.Drawing.Size(25, 25)
        Me.btnNorrodorPay.TabIndex = 1
        Me.ToolTip.SetToolTip(Me.btnNorrodorPay, "Mở cửa sổ thanh toán qua NorrodorPay")
        Me.btnNorrodorPay.UseVisualStyleBackColor = True
        '
        'btnTtKhongTMat
        '
        Me.btnTtKhongTMat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTtKhongTMat.FlatAppearance.BorderSize = 0
        Me.btnTtKhongTMat.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnTtKhongTMat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTtKhongTMat.Image = My.Resources.Resources.Banking
        Me.btnTtKhongTMat.Location = New System.Drawing.Point(0, 1)
        Me.btnTtKhongTMat.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnTtKhongTMat.Name = "btnTtKhongTMat"
        Me.btnTtKhongTMat.Size = New System.Drawing.Size(25, 25)
        Me.btnTtKhongTMat.TabIndex = 0
        Me.ToolTip.SetToolTip(Me.btnTtKhongTMat, "Thanh toán không tiền mặt")
        Me.btnTtKhongTMat.UseVisualStyleBackColor = True
        '
        'chkChiTienCom
        '
        Me.chkChiTienCom.AccessibleName = ""
        Me.chkChiTienCom.CheckedNumber = 0
        Me.chkChiTienCom.Location = New System.Drawing.Point(142, 32)
        Me.chkChiTienCom.Name = "chkChiTienCom"
        Me.chkChiTienCom.ReadOnly = True
        Me.chkChiTienCom.Size = New System.Drawing.Size(130, 20)
        Me.chkChiTienCom.TabIndex = 3
        Me.chkChiTienCom.Text = "Chi tiền cơm"
        Me.ToolTip.SetToolTip(Me.chkChiTienCom, "Đánh dấu phiếu chi tiền cơm")
        Me.chkChiTienCom.UseVisualStyleBackColor = True
        '
        'chkChiTraLai
        '
        Me.chkChiTraLai.AccessibleName = ""
        Me.chkChiTraLai.CheckedNumber = 0
        Me.chkChiTraLai.Location = New System.Drawing.Point(278, 6)
        Me.chkChiTraLai.Name = "chkChiTraLai"
        Me.chkChiTraLai.ReadOnly = True
        Me.chkChiTraLai.Size = New System.Drawing.Size(130, 20)
        Me.chkChiTraLai.TabIndex = 4
        Me.chkChiTraLai.Text = "Chi trả lại DV"
        Me.ToolTip.SetToolTip(Me.chkChiTraLai, "Đánh dấu phiếu chi cho dịch vụ / thuốc đã trả lại")
        Me.chkChiTraLai.UseVisualStyleBackColor = True
        '
        'lblSoPhieu
        '
        Me.lblSoPhieu.Location = New System.Drawing.Point(3, 5)
        Me.lblSoPhieu.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(69, 16)
        Me.lblSoPhieu.TabIndex = 0
        Me.lblSoPhieu.Text = "&Số phiếu"
        Me.ToolTip.SetToolTip(Me.lblSoPhieu, "Số phiếu thu")
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(190, 5)
        Me.Label11.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(63, 16)
        Me.Label11.TabIndex = 2
        Me.Label11.Text = "&Quyển"
        Me.ToolTip.SetToolTip(Me.Label11, "Quyển thu")
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(349, 5)
        Me.Label13.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(68, 16)
        Me.Label13.TabIndex = 4
        Me.Label13.Text = "&Số H.Đơn"
        Me.ToolTip.SetToolTip(Me.Label13, "Số hóa đơn")
        '
        'lblNgayLap
        '
        Me.lblNgayLap.Location = New System.Drawing.Point(3, 5)
        Me.lblNgayLap.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblNgayLap.Name = "lblNgayLap"
        Me.lblNgayLap.Size = New System.Drawing.Size(68, 16)
        Me.lblNgayLap.TabIndex = 0
        Me.lblNgayLap.Text = "Ngà&y lập"
        Me.ToolTip.SetToolTip(Me.lblNgayLap, "Ngày lập phiếu")
        '
        'lblNhieuHon
        '
        Me.lblNhieuHon.AutoSize = True
        Me.lblNhieuHon.Location = New System.Drawing.Point(383, 5)
        Me.lblNhieuHon.Margin = New System.Windows.Forms.Padding(3, 5, 3, 0)
        Me.lblNhieuHon.Name = "lblNhieuHon"
        Me.lblNhieuHon.Size = New System.Drawing.Size(68, 16)
        Me.lblNhieuHon.TabIndex = 37
        Me.lblNhieuHon.TabStop = True
        Me.lblNhieuHon.Text = "Nhiều hơn"
        Me.ToolTip.SetToolTip(Me.lblNhieuHon, "Hiển thị thêm thông tin")
        '
        'lblKhoa
        '
        Me.lblKhoa.Location = New System.Drawing.Point(3, 5)
        Me.lblKhoa.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblKhoa.Name = "lblKhoa"
        Me.lblKhoa.Size = New System.Drawing.Size(68, 16)
        Me.lblKhoa.TabIndex = 9
        Me.lblKhoa.Text = "&Khoa"
        Me.ToolTip.SetToolTip(Me.lblKhoa, "Khoa phát sinh phiếu")
        '
        'lblPhong
        '
        Me.lblPhong.Location = New System.Drawing.Point(253, 5)
        Me.lblPhong.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblPhong.Name = "lblPhong"
        Me.lblPhong.Size = New System.Drawing.Size(83, 16)
        Me.lblPhong.TabIndex = 11
        Me.lblPhong.Text = "&Phòng"
        Me.ToolTip.SetToolTip(Me.lblPhong, "Phòng phát sinh phiếu")
        '
        'lblDangTC
        '
        Me.lblDangTC.Location = New System.Drawing.Point(3, 5)
        Me.lblDangTC.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblDangTC.Name = "lblDangTC"
        Me.lblDangTC.Size = New System.Drawing.Size(68, 16)
        Me.lblDangTC.TabIndex = 13
        Me.lblDangTC.Text = "&Dạng T.C"
        Me.ToolTip.SetToolTip(Me.lblDangTC, "Dạng thu chi")
        '
        'lblHinhThucTT
        '
        Me.lblHinhThucTT.Location = New System.Drawing.Point(253, 5)
        Me.lblHinhThucTT.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblHinhThucTT.Name = "lblHinhThucTT"
        Me.lblHinhThucTT.Size = New System.Drawing.Size(83, 16)
        Me.lblHinhThucTT.TabIndex = 15
        Me.lblHinhThucTT.Text = "&H.T T.Toán"
        Me.ToolTip.SetToolTip(Me.lblHinhThucTT, "Hình thức thanh toán")
        '
        'lblTkNo
        '
        Me.lblTkNo.Location = New System.Drawing.Point(3, 5)
        Me.lblTkNo.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTkNo.Name = "lblTkNo"
        Me.lblTkNo.Size = New System.Drawing.Size(68, 16)
        Me.lblTkNo.TabIndex = 13
        Me.lblTkNo.Text = "T.K nợ"
        Me.ToolTip.SetToolTip(Me.lblTkNo, "Tài khoản nợ")
        '
        'lblTkCo
        '
        Me.lblTkCo.Location = New System.Drawing.Point(253, 5)
        Me.lblTkCo.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTkCo.Name = "lblTkCo"
        Me.lblTkCo.Size = New System.Drawing.Size(83, 16)
        Me.lblTkCo.TabIndex = 15
        Me.lblTkCo.Text = "T.K &có"
        Me.ToolTip.SetToolTip(Me.lblTkCo, "Tài khoản có")
        '
        'lblTenDV
        '
        Me.lblTenDV.Location = New System.Drawing.Point(3, 5)
        Me.lblTenDV.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblTenDV.Name = "lblTenDV"
        Me.lblTenDV.Size = New System.Drawing.Size(68, 16)
        Me.lblTenDV.TabIndex = 13
        Me.lblTenDV.Text = "Tên Đ.V"
        Me.ToolTip.SetToolTip(Me.lblTenDV, "Tên đơn vị của bệnh nhân")
        '
        'lblMaSoThue
        '
        Me.lblMaSoThue.Location = New System.Drawing.Point(173, 5)
        Me.lblMaSoThue.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblMaSoThue.Name = "lblMaSoThue"
        Me.lblMaSoThue.Size = New System.Drawing.Size(70, 16)
        Me.lblMaSoThue.TabIndex = 15
        Me.lblMaSoThue.Text = "M.S Thuế"
        Me.ToolTip.SetToolTip(Me.lblMaSoThue, "Mã số thuế của bệnh nhân")
        '
        'lblSoTaiKhoan
        '
        Me.lblSoTaiKhoan.Location = New System.Drawing.Point(346, 5)
        Me.lblSoTaiKhoan.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblSoTaiKhoan.Name = "lblSoTaiKhoan"
        Me.lblSoTaiKhoan.Size = New System.Drawing.Size(71, 16)
        Me.lblSoTaiKhoan.TabIndex = 15
        Me.lblSoTaiKhoan.Text = "Số T.K"
        Me.ToolTip.SetToolTip(Me.lblSoTaiKhoan, "Số tài khoản của bệnh nhân")
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(3, 5)
        Me.Label9.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(68, 16)
        Me.Label9.TabIndex = 13
        Me.Label9.Text = "Chủ T.K"
        Me.ToolTip.SetToolTip(Me.Label9, "Chủ tài khoản")
        '
        'Label18
        '
        Me.Label18.Location = New System.Drawing.Point(173, 5)
        Me.Label18.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(70, 16)
        Me.Label18.TabIndex = 15
        Me.Label18.Text = "Chi nhánh"
        Me.ToolTip.SetToolTip(Me.Label18, "Mã số thuế của bệnh nhân")
        '
        'Label23
        '
        Me.Label23.Location = New System.Drawing.Point(346, 5)
        Me.Label23.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(71, 16)
        Me.Label23.TabIndex = 15
        Me.Label23.Text = "Ng.Hàng"
        Me.ToolTip.SetToolTip(Me.Label23, "Số tài khoản của bệnh nhân")
        '
        'lblDiaChiDV
        '
        Me.lblDiaChiDV.Location = New System.Drawing.Point(3, 5)
        Me.lblDiaChiDV.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.lblDiaChiDV.Name = "lblDiaChiDV"
        Me.lblDiaChiDV.Size = New System.Drawing.Size(68, 16)
        Me.lblDiaChiDV.TabIndex = 17
        Me.lblDiaChiDV.Text = "Địa chỉ ĐV"
        Me.ToolTip.SetToolTip(Me.lblDiaChiDV, "Địa chỉ đơn vị")
        '
        'Label20
        '
        Me.Label20.Location = New System.Drawing.Point(3, 5)
        Me.Label20.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(68, 16)
        Me.Label20.TabIndex = 0
        Me.Label20.Text = "&Lý do T.K"
        Me.ToolTip.SetToolTip(Me.Label20, "Lý do thống kê")
        '
        'Label21
        '
        Me.Label21.Location = New System.Drawing.Point(253, 5)
        Me.Label21.Margin = New System.Windows.Forms.Padding(3, 5, 0, 0)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(83, 16)
        Me.Label21.TabIndex = 2
        Me.Label21.Text = "&Nội dung"
        Me.ToolTip.SetToolTip(Me.Label21, "Nội dung thu")
        '
        'btnThayTheHD
        '
        Me.btnThayTheHD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThayTheHD.FlatAppearance.BorderSize = 0
        Me.btnThayTheHD.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer), CType(CType(215, Byte), Integer))
        Me.btnThayTheHD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThayTheHD.Image = My.Resources.Resources.Replace
        Me.btnThayTheHD.Location = New System.Drawing.Point(100, 1)
        Me.btnThayTheHD.Margin = New System.Windows.Forms.Padding(0, 1, 0, 3)
        Me.btnThayTheHD.Name = "btnThayTheHD"
        Me.btnThayTheHD.Size = New System.Drawing.Size(25, 25)
        Me.btnThayTheHD.TabIndex = 4
        Me.ToolTip.SetToolTip(Me.btnThayTheHD, "Thay thế hóa đơn")
        Me.btnThayTheHD.UseVisualStyleBackColor = True
        '
        'lblGiftCard
        '
        Me.lblGiftCard.ForeColor = System.Drawing.Color.Red
        Me.lblGiftCard.Location = New System.Drawing.Point(3, 6)
        Me.lblGiftCard.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.lblGiftCard.Name = "lblGiftCard"
        Me.lblGiftCard.Size = New System.Drawing.Size(85, 16)
        Me.lblGiftCard.TabIndex = 0
        Me.lblGiftCard.Text = "Gift Card"
        Me.ToolTip.SetToolTip(Me.lblGiftCard, "Phiếu tạm thu tương ứng")
        '
        'pnlLine1Header
        '
        Me.pnlLine1Header.Controls.Add(Me.uctHanhChinh)
        Me.pnlLine1Header.Controls.Add(Me.pnlThongTin)
        Me.pnlLine1Header.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlLine1Header.Location = New System.Drawing.Point(0, 0)
        Me.pnlLine1Header.Name = "pnlLine1Header"
        Me.pnlLine1Header.Size = New System.Drawing.Size(1584, 29)
        Me.pnlLine1Header.TabIndex = 10
        '
        'uctHanhChinh
        '
        Me.uctHanhChinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.uctHanhChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.uctHanhChinh.HienMaBN = True
        Me.uctHanhChinh.Location = New System.Drawing.Point(0, 0)
        Me.uctHanhChinh.Name = "uctHanhChinh"
        Me.uctHanhChinh.Padding = New System.Windows.Forms.Padding(0, 4, 0, 4)
        Me.uctHanhChinh.Size = New System.Drawing.Size(997, 29)
        Me.uctHanhChinh.TabIndex = 0
        '
        'pnlThongTin
        '
        Me.pnlThongTin.AutoSize = True
        Me.pnlThongTin.Controls.Add(Me.txtTongTien)
        Me.pnlThongTin.Controls.Add(Me.lblTongTienNv)
        Me.pnlThongTin.Controls.Add(Me.txtTongPhieu)
        Me.pnlThongTin.Controls.Add(Me.lblTongPhieu)
        Me.pnlThongTin.Controls.Add(Me.txtTenNhanVien)
        Me.pnlThongTin.Controls.Add(Me.lblNhanVien)
        Me.pnlThongTin.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlThongTin.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlThongTin.Location = New System.Drawing.Point(997, 0)
        Me.pnlThongTin.Name = "pnlThongTin"
        Me.pnlThongTin.Size = New System.Drawing.Size(587, 29)
        Me.pnlThongTin.TabIndex = 8
        Me.pnlThongTin.WrapContents = False
        '
        'txtTongTien
        '
        Me.txtTongTien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongTien.Location = New System.Drawing.Point(477, 3)
        Me.txtTongTien.Name = "txtTongTien"
        Me.txtTongTien.Size = New System.Drawing.Size(107, 22)
        Me.txtTongTien.TabIndex = 1
        Me.txtTongTien.Text = "100.000.000,00"
        Me.txtTongTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTongTienNv
        '
        Me.lblTongTienNv.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongTienNv.Location = New System.Drawing.Point(397, 6)
        Me.lblTongTienNv.Margin = New System.Windows.Forms.Padding(4, 6, 0, 0)
        Me.lblTongTienNv.Name = "lblTongTienNv"
        Me.lblTongTienNv.Size = New System.Drawing.Size(77, 16)
        Me.lblTongTienNv.TabIndex = 0
        Me.lblTongTienNv.Text = "Tổng thu"
        '
        'txtTongPhieu
        '
        Me.txtTongPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTongPhieu.Location = New System.Drawing.Point(354, 3)
        Me.txtTongPhieu.Name = "txtTongPhieu"
        Me.txtTongPhieu.Size = New System.Drawing.Size(36, 22)
        Me.txtTongPhieu.TabIndex = 1
        Me.txtTongPhieu.Text = "999"
        Me.txtTongPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTenNhanVien
        '
        Me.txtTenNhanVien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTenNhanVien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTenNhanVien.Location = New System.Drawing.Point(91, 3)
        Me.txtTenNhanVien.Name = "txtTenNhanVien"
        Me.txtTenNhanVien.Size = New System.Drawing.Size(172, 22)
        Me.txtTenNhanVien.TabIndex = 1
        Me.txtTenNhanVien.Text = "Nguyễn Văn An"
        '
        'cmsAction
        '
        Me.cmsAction.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuChonTatCa, Me.mnuBoChonTatCa, Me.mnuDaoNguocChon, Me.ToolStripSeparator3, _
                                                                               Me.mnuChonTatCaTienBN, Me.mnuChonTatCaChenh, Me.mnuChonTatCaDC, Me.ToolStripSeparator2, Me.mnuChonTatCaThuoBH, Me.mnuChonTatCaNgoaiBH, Me.ToolStripSeparator9, Me.mnuChonTatCaBNPt, Me.mnuChonTatCaTruBNPt, Me.ToolStripSeparator4, Me.mnuNhomHienTai, Me.ToolStripSeparator7, Me.mnuGopNhom, Me.ToolStripSeparator6, Me.mnuResetThietLapCot})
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
    End Sub
End Class
