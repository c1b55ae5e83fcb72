Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToDieuTri))
        Me.btnInChiPhi.LinkLichSu.Name = "LblLichSu"
        Me.btnInChiPhi.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInChiPhi.LinkLichSu.TabIndex = 0
        Me.btnInChiPhi.LinkLichSu.TabStop = True
        Me.btnInChiPhi.LinkLichSu.Text = "LS"
        Me.btnInChiPhi.LinkThietLap.AutoSize = True
        Me.btnInChiPhi.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInChiPhi.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInChiPhi.LinkThietLap.Name = "LblThietLap"
        Me.btnInChiPhi.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInChiPhi.LinkThietLap.TabIndex = 0
        Me.btnInChiPhi.LinkThietLap.TabStop = True
        Me.btnInChiPhi.LinkThietLap.Text = "TL"
        Me.btnInChiPhi.Location = New System.Drawing.Point(937, 5)
        Me.btnInChiPhi.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnInChiPhi.MaximumSize = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.MinimumSize = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.Name = "btnInChiPhi"
        Me.btnInChiPhi.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        Me.btnInChiPhi.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInChiPhi.PanelFooter.Name = "PnlFooter"
        Me.btnInChiPhi.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInChiPhi.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInChiPhi.PanelFooter.TabIndex = 0
        Me.btnInChiPhi.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInChiPhi.PanelHeader.Name = "PnlHeader"
        Me.btnInChiPhi.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInChiPhi.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInChiPhi.PanelHeader.TabIndex = 0
        Me.btnInChiPhi.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInChiPhi.PanelLeft.Name = "PnlLeft"
        Me.btnInChiPhi.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInChiPhi.PanelLeft.TabIndex = 0
        Me.btnInChiPhi.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInChiPhi.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInChiPhi.PanelOptions.Name = "PnlOptions"
        Me.btnInChiPhi.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInChiPhi.PanelOptions.TabIndex = 0
        Me.btnInChiPhi.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInChiPhi.PanelRight.Name = "PnlRight"
        Me.btnInChiPhi.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInChiPhi.PanelRight.TabIndex = 1
        Me.btnInChiPhi.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInChiPhi.PopupAutoHide = LrSystemCore.PopupAutoHides.AutoHideAll
        Me.btnInChiPhi.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInChiPhi.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BelowLeft
        Me.btnInChiPhi.Size = New System.Drawing.Size(105, 30)
        Me.btnInChiPhi.SplitImage = CType(resources.GetObject("btnInChiPhi.SplitImage"), System.Drawing.Image)
        Me.btnInChiPhi.TabIndex = 8
        Me.btnInChiPhi.Text = "&In chi phí"
        Me.btnInChiPhi.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInChiPhi.UseVisualStyleBackColor = True
        Me.btnTraCuu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnTraCuu.ExPanel.Controls.Add(Me.ucTraCuu)
        Me.btnTraCuu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTraCuu.ExPanel.Location = New System.Drawing.Point(44, 107)
        Me.btnTraCuu.ExPanel.Name = "ExPanel"
        Me.btnTraCuu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnTraCuu.ExPanel.Size = New System.Drawing.Size(430, 521)
        Me.btnTraCuu.ExPanel.TabIndex = 0
        Me.btnTraCuu.ExPanelSize = New System.Drawing.Size(430, 521)
        Me.btnTraCuu.Image = Global.LrSystemCore.My.Resources.Resources.TheoDoi
        Me.btnTraCuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTraCuu.Location = New System.Drawing.Point(44, 5)
        Me.btnTraCuu.Name = "btnTraCuu"
        Me.btnTraCuu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTraCuu.PopupAutoClose = False
        Me.btnTraCuu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnTraCuu.PopupOwnerToolTip = Me.oToolTip
        Me.btnTraCuu.Size = New System.Drawing.Size(95, 30)
        Me.btnTraCuu.SplitButtonMouseThrough = True
        Me.btnTraCuu.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnTraCuu.SplitLineVisible = False
        Me.btnTraCuu.TabIndex = 0
        Me.btnTraCuu.TabStop = False
        Me.btnTraCuu.Tag = "0"
        Me.btnTraCuu.Text = "Tra cứu"
        Me.btnTraCuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnTraCuu, "Tra cứu thông tin y lệnh")
        Me.ucTraCuu.BackColor = System.Drawing.Color.White
        Me.ucTraCuu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ucTraCuu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucTraCuu.Location = New System.Drawing.Point(1, 1)
        Me.ucTraCuu.LrMaKK = 0
        Me.ucTraCuu.Margin = New System.Windows.Forms.Padding(4)
        Me.ucTraCuu.Name = "ucTraCuu"
        Me.ucTraCuu.Size = New System.Drawing.Size(428, 519)
        Me.ucTraCuu.TabIndex = 0
        Me.ptbChiPhi.BackColor = System.Drawing.Color.White
        Me.ptbChiPhi.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.ThanhToan
        Me.ptbChiPhi.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChiPhi.Location = New System.Drawing.Point(535, 56)
        Me.ptbChiPhi.Name = "ptbChiPhi"
        Me.ptbChiPhi.Size = New System.Drawing.Size(20, 20)
        Me.ptbChiPhi.TabIndex = 32
        Me.ptbChiPhi.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChiPhi, "Chi phí phòng mổ")
        Me.ptbChiPhi.Visible = False
        Me.ptbSapXepXuong.BackColor = System.Drawing.Color.White
        Me.ptbSapXepXuong.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Xuong
        Me.ptbSapXepXuong.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbSapXepXuong.Location = New System.Drawing.Point(290, 67)
        Me.ptbSapXepXuong.Name = "ptbSapXepXuong"
        Me.ptbSapXepXuong.Size = New System.Drawing.Size(20, 9)
        Me.ptbSapXepXuong.TabIndex = 31
        Me.ptbSapXepXuong.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbSapXepXuong, "Sắp xếp thứ tự kê (xuống)")
        Me.ptbSapXepLen.BackColor = System.Drawing.Color.White
        Me.ptbSapXepLen.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Len
        Me.ptbSapXepLen.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbSapXepLen.Location = New System.Drawing.Point(290, 56)
        Me.ptbSapXepLen.Name = "ptbSapXepLen"
        Me.ptbSapXepLen.Size = New System.Drawing.Size(20, 9)
        Me.ptbSapXepLen.TabIndex = 30
        Me.ptbSapXepLen.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbSapXepLen, "Sắp xếp thứ tự kê (lên)")
        Me.ptbToTrinh.BackColor = System.Drawing.Color.White
        Me.ptbToTrinh.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.ptbToTrinh.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbToTrinh.Location = New System.Drawing.Point(515, 56)
        Me.ptbToTrinh.Name = "ptbToTrinh"
        Me.ptbToTrinh.Size = New System.Drawing.Size(20, 20)
        Me.ptbToTrinh.TabIndex = 29
        Me.ptbToTrinh.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbToTrinh, "Tờ trình phẫu thuật, thủ thuật")
        Me.ptbToTrinh.Visible = False
        Me.ptbChuyenMo.BackColor = System.Drawing.Color.White
        Me.ptbChuyenMo.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.PhauThuat
        Me.ptbChuyenMo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChuyenMo.Location = New System.Drawing.Point(495, 56)
        Me.ptbChuyenMo.Name = "ptbChuyenMo"
        Me.ptbChuyenMo.Size = New System.Drawing.Size(20, 20)
        Me.ptbChuyenMo.TabIndex = 28
        Me.ptbChuyenMo.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChuyenMo, "Click: Chuyển/huỷ chuyển dịch vụ lên phòng thực hiện" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+Click: Sửa thông tin chuyển")
        Me.ptbChuyenMo.Visible = False
        Me.ptbXoaChiTiet.BackColor = System.Drawing.Color.White
        Me.ptbXoaChiTiet.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Xoa
        Me.ptbXoaChiTiet.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbXoaChiTiet.Location = New System.Drawing.Point(615, 56)
        Me.ptbXoaChiTiet.Name = "ptbXoaChiTiet"
        Me.ptbXoaChiTiet.Size = New System.Drawing.Size(20, 20)
        Me.ptbXoaChiTiet.TabIndex = 26
        Me.ptbXoaChiTiet.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbXoaChiTiet, "Xóa dòng (F7)")
        Me.lblCPPhaiNop.AutoSize = True
        Me.lblCPPhaiNop.Location = New System.Drawing.Point(556, 9)
        Me.lblCPPhaiNop.Name = "lblCPPhaiNop"
        Me.lblCPPhaiNop.Size = New System.Drawing.Size(63, 16)
        Me.lblCPPhaiNop.TabIndex = 6
        Me.lblCPPhaiNop.Text = "Phải nộp:"
        Me.oToolTip.SetToolTip(Me.lblCPPhaiNop, "Ctrl+Click để thiết lập")
        Me.lblCPTong.AutoSize = True
        Me.lblCPTong.Location = New System.Drawing.Point(6, 9)
        Me.lblCPTong.Name = "lblCPTong"
        Me.lblCPTong.Size = New System.Drawing.Size(83, 16)
        Me.lblCPTong.TabIndex = 0
        Me.lblCPTong.Text = "Tổng chi phí:"
        Me.oToolTip.SetToolTip(Me.lblCPTong, "Ctrl+Click để nạp lại" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Shift+Click để thiết lập cộng" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Alt+Click để thiết lập trừ")
        Me.ptbSuaNgay.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Sua
        Me.ptbSuaNgay.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbSuaNgay.Location = New System.Drawing.Point(441, 6)
        Me.ptbSuaNgay.Name = "ptbSuaNgay"
        Me.ptbSuaNgay.Size = New System.Drawing.Size(20, 20)
        Me.ptbSuaNgay.TabIndex = 27
        Me.ptbSuaNgay.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbSuaNgay, "Sửa ngày xuất tủ trực?")
        Me.ptbSuaNgay.Visible = False
        Me.ptbChanDoanSauDieuTri.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Sua
        Me.ptbChanDoanSauDieuTri.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChanDoanSauDieuTri.Location = New System.Drawing.Point(1220, 6)
        Me.ptbChanDoanSauDieuTri.Name = "ptbChanDoanSauDieuTri"
        Me.ptbChanDoanSauDieuTri.Size = New System.Drawing.Size(20, 20)
        Me.ptbChanDoanSauDieuTri.TabIndex = 28
        Me.ptbChanDoanSauDieuTri.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChanDoanSauDieuTri, "Chẩn đoán đơn sau điều trị")
        Me.ptbChanDoanSauDieuTri.Visible = False
        Me.ptbChuyenDichVu.BackColor = System.Drawing.Color.White
        Me.ptbChuyenDichVu.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.XetNghiem
        Me.ptbChuyenDichVu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChuyenDichVu.Location = New System.Drawing.Point(555, 56)
        Me.ptbChuyenDichVu.Name = "ptbChuyenDichVu"
        Me.ptbChuyenDichVu.Size = New System.Drawing.Size(20, 20)
        Me.ptbChuyenDichVu.TabIndex = 33
        Me.ptbChuyenDichVu.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChuyenDichVu, "Chuyển dịch vụ sang viện khác")
        Me.ptbChuyenDichVu.Visible = False
        Me.ptbNhanhSua.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Sua
        Me.ptbNhanhSua.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbNhanhSua.Location = New System.Drawing.Point(24, 1)
        Me.ptbNhanhSua.Name = "ptbNhanhSua"
        Me.ptbNhanhSua.Size = New System.Drawing.Size(20, 20)
        Me.ptbNhanhSua.TabIndex = 29
        Me.ptbNhanhSua.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbNhanhSua, "Sửa chi tiết")
        Me.ptbNhanhThem.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Add
        Me.ptbNhanhThem.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbNhanhThem.Location = New System.Drawing.Point(2, 1)
        Me.ptbNhanhThem.Name = "ptbNhanhThem"
        Me.ptbNhanhThem.Size = New System.Drawing.Size(20, 20)
        Me.ptbNhanhThem.TabIndex = 30
        Me.ptbNhanhThem.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbNhanhThem, "Thêm chi tiết")
        Me.ptbChonLoHan.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.SelectColumn
        Me.ptbChonLoHan.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChonLoHan.Location = New System.Drawing.Point(475, 56)
        Me.ptbChonLoHan.Name = "ptbChonLoHan"
        Me.ptbChonLoHan.Size = New System.Drawing.Size(20, 20)
        Me.ptbChonLoHan.TabIndex = 29
        Me.ptbChonLoHan.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChonLoHan, "Chọn lô hạn")
        Me.ptbChonLoHan.Visible = False
        Me.ptbLieuDung.BackColor = System.Drawing.Color.White
        Me.ptbLieuDung.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.ChiaLieu
        Me.ptbLieuDung.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbLieuDung.Location = New System.Drawing.Point(455, 56)
        Me.ptbLieuDung.Name = "ptbLieuDung"
        Me.ptbLieuDung.Size = New System.Drawing.Size(20, 20)
        Me.ptbLieuDung.TabIndex = 34
        Me.ptbLieuDung.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbLieuDung, "Chi tiết liều dùng")
        Me.ptbLieuDung.Visible = False
        Me.ptbThuocADR.BackColor = System.Drawing.Color.White
        Me.ptbThuocADR.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.ADR
        Me.ptbThuocADR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbThuocADR.Location = New System.Drawing.Point(435, 56)
        Me.ptbThuocADR.Name = "ptbThuocADR"
        Me.ptbThuocADR.Size = New System.Drawing.Size(20, 20)
        Me.ptbThuocADR.TabIndex = 35
        Me.ptbThuocADR.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbThuocADR, "Giám sát phản ứng có hại (ADR)")
        Me.ptbThuocADR.Visible = False
        Me.ptbThongTinThuoc.BackColor = System.Drawing.Color.White
        Me.ptbThongTinThuoc.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.NhoKham
        Me.ptbThongTinThuoc.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbThongTinThuoc.Location = New System.Drawing.Point(415, 56)
        Me.ptbThongTinThuoc.Name = "ptbThongTinThuoc"
        Me.ptbThongTinThuoc.Size = New System.Drawing.Size(20, 20)
        Me.ptbThongTinThuoc.TabIndex = 36
        Me.ptbThongTinThuoc.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbThongTinThuoc, "Tra cứu thông tin thuốc")
        Me.ptbThongTinThuoc.Visible = False
        Me.ptbChuyenNoiLam.BackColor = System.Drawing.Color.White
        Me.ptbChuyenNoiLam.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.DaoChieu
        Me.ptbChuyenNoiLam.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChuyenNoiLam.Location = New System.Drawing.Point(575, 56)
        Me.ptbChuyenNoiLam.Name = "ptbChuyenNoiLam"
        Me.ptbChuyenNoiLam.Size = New System.Drawing.Size(20, 20)
        Me.ptbChuyenNoiLam.TabIndex = 37
        Me.ptbChuyenNoiLam.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChuyenNoiLam, "Đổi nơi thực hiện dịch vụ")
        Me.ptbChuyenNoiLam.Visible = False
        Me.ptbThuocTuongTac.BackColor = System.Drawing.Color.White
        Me.ptbThuocTuongTac.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.DoiGia
        Me.ptbThuocTuongTac.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbThuocTuongTac.Location = New System.Drawing.Point(395, 56)
        Me.ptbThuocTuongTac.Name = "ptbThuocTuongTac"
        Me.ptbThuocTuongTac.Size = New System.Drawing.Size(20, 20)
        Me.ptbThuocTuongTac.TabIndex = 38
        Me.ptbThuocTuongTac.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbThuocTuongTac, "Tương tác thuốc")
        Me.ptbThuocTuongTac.Visible = False
        Me.ptbKySo.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.KhoaSo
        Me.ptbKySo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbKySo.Location = New System.Drawing.Point(1240, 6)
        Me.ptbKySo.Name = "ptbKySo"
        Me.ptbKySo.Size = New System.Drawing.Size(20, 20)
        Me.ptbKySo.TabIndex = 29
        Me.ptbKySo.TabStop = False
        Me.ptbKySo.Tag = "0"
        Me.oToolTip.SetToolTip(Me.ptbKySo, "Click: Ký/Huỷ ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+Click: Xem thông tin ký")
        Me.ptbNghichDao.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Reverse
        Me.ptbNghichDao.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbNghichDao.Location = New System.Drawing.Point(852, 6)
        Me.ptbNghichDao.Name = "ptbNghichDao"
        Me.ptbNghichDao.Size = New System.Drawing.Size(20, 20)
        Me.ptbNghichDao.TabIndex = 30
        Me.ptbNghichDao.TabStop = False
        Me.ptbNghichDao.Tag = "1"
        Me.oToolTip.SetToolTip(Me.ptbNghichDao, "Ẩn/hiện bác sỹ phụ/điều dưỡng thực hiện")
        Me.ptbNghichDao.Visible = False
        Me.ptbChonMauBP.BackColor = System.Drawing.Color.White
        Me.ptbChonMauBP.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.ChonXuatXml
        Me.ptbChonMauBP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChonMauBP.Location = New System.Drawing.Point(595, 56)
        Me.ptbChonMauBP.Name = "ptbChonMauBP"
        Me.ptbChonMauBP.Size = New System.Drawing.Size(20, 20)
        Me.ptbChonMauBP.TabIndex = 39
        Me.ptbChonMauBP.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChonMauBP, "Chọn mẫu bệnh phẩm")
        Me.ptbChonMauBP.Visible = False
        Me.ptbChonViTriLayMauBP.BackColor = System.Drawing.Color.White
        Me.ptbChonViTriLayMauBP.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.ChonXuatXml
        Me.ptbChonViTriLayMauBP.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbChonViTriLayMauBP.Location = New System.Drawing.Point(595, 56)
        Me.ptbChonViTriLayMauBP.Name = "ptbChonViTriLayMauBP"
        Me.ptbChonViTriLayMauBP.Size = New System.Drawing.Size(20, 20)
        Me.ptbChonViTriLayMauBP.TabIndex = 39
        Me.ptbChonViTriLayMauBP.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbChonViTriLayMauBP, "Chọn vị trí lấy mẫu bệnh phẩm")
        Me.ptbChonViTriLayMauBP.Visible = False
        Me.ptbQuariMexSuDung.BackColor = System.Drawing.Color.White
        Me.ptbQuariMexSuDung.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.KHTH
        Me.ptbQuariMexSuDung.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbQuariMexSuDung.Location = New System.Drawing.Point(375, 56)
        Me.ptbQuariMexSuDung.Name = "ptbQuariMexSuDung"
        Me.ptbQuariMexSuDung.Size = New System.Drawing.Size(20, 20)
        Me.ptbQuariMexSuDung.TabIndex = 40
        Me.ptbQuariMexSuDung.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbQuariMexSuDung, "Diễn biễn sử dụng")
        Me.ptbGopGhiChu.BackColor = System.Drawing.Color.White
        Me.ptbGopGhiChu.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Group
        Me.ptbGopGhiChu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbGopGhiChu.Location = New System.Drawing.Point(315, 56)
        Me.ptbGopGhiChu.Name = "ptbGopGhiChu"
        Me.ptbGopGhiChu.Size = New System.Drawing.Size(20, 20)
        Me.ptbGopGhiChu.TabIndex = 41
        Me.ptbGopGhiChu.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbGopGhiChu, "Gộp ghi chú")
        Me.ptbDieuChinhPhuThu.BackColor = System.Drawing.Color.White
        Me.ptbDieuChinhPhuThu.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.TamUng
        Me.ptbDieuChinhPhuThu.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbDieuChinhPhuThu.Location = New System.Drawing.Point(635, 56)
        Me.ptbDieuChinhPhuThu.Name = "ptbDieuChinhPhuThu"
        Me.ptbDieuChinhPhuThu.Size = New System.Drawing.Size(20, 20)
        Me.ptbDieuChinhPhuThu.TabIndex = 42
        Me.ptbDieuChinhPhuThu.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbDieuChinhPhuThu, "Xác nhận có tiền điều chỉnh phụ thu")
        Me.ptbDieuChinhPhuThu.Visible = False
        Me.ptbThuocDieuTriVetThuongTaiPhat.BackColor = System.Drawing.Color.White
        Me.ptbThuocDieuTriVetThuongTaiPhat.BackgroundImage = Global.LrSystemCore.My.Resources.Resources.Duoc
        Me.ptbThuocDieuTriVetThuongTaiPhat.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbThuocDieuTriVetThuongTaiPhat.Location = New System.Drawing.Point(335, 56)
        Me.ptbThuocDieuTriVetThuongTaiPhat.Name = "ptbThuocDieuTriVetThuongTaiPhat"
        Me.ptbThuocDieuTriVetThuongTaiPhat.Size = New System.Drawing.Size(20, 20)
        Me.ptbThuocDieuTriVetThuongTaiPhat.TabIndex = 41
        Me.ptbThuocDieuTriVetThuongTaiPhat.TabStop = False
        Me.oToolTip.SetToolTip(Me.ptbThuocDieuTriVetThuongTaiPhat, "Đánh dấu từng thuốc theo y lệnh sử dụng điều trị vết thương tái phát")
        Me.chkCoDuongDung.AutoSize = True
        Me.chkCoDuongDung.CheckedNumber = 0
        Me.chkCoDuongDung.Location = New System.Drawing.Point(496, 6)
        Me.chkCoDuongDung.Name = "chkCoDuongDung"
        Me.chkCoDuongDung.Size = New System.Drawing.Size(15, 14)
        Me.chkCoDuongDung.TabIndex = 0
        Me.chkCoDuongDung.TabStop = False
        Me.oToolTip.SetToolTip(Me.chkCoDuongDung, "Nối đường dùng vào đầu?")
        Me.chkCoDuongDung.UseVisualStyleBackColor = True
        Me.chkCachDungChung.AutoSize = True
        Me.chkCachDungChung.CheckedNumber = 0
        Me.chkCachDungChung.Location = New System.Drawing.Point(481, 6)
        Me.chkCachDungChung.Name = "chkCachDungChung"
        Me.chkCachDungChung.Size = New System.Drawing.Size(15, 14)
        Me.chkCachDungChung.TabIndex = 0
        Me.chkCachDungChung.TabStop = False
        Me.oToolTip.SetToolTip(Me.chkCachDungChung, "Cách dùng dùng chung? (chỉ nhập cách dùng đầu tiên)")
        Me.chkCachDungChung.UseVisualStyleBackColor = True
        Me.chkFocus.AutoSize = True
        Me.chkFocus.Checked = True
        Me.chkFocus.CheckedNumber = 1
        Me.chkFocus.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFocus.Location = New System.Drawing.Point(6, 6)
        Me.chkFocus.Name = "chkFocus"
        Me.chkFocus.Size = New System.Drawing.Size(15, 14)
        Me.chkFocus.TabIndex = 0
        Me.chkFocus.TabStop = False
        Me.oToolTip.SetToolTip(Me.chkFocus, "Tự nhảy vào ô khi chọn dòng?")
        Me.chkFocus.UseVisualStyleBackColor = True
        Me.btnNVXuatGoiDichVuPD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVXuatGoiDichVuPD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVXuatGoiDichVuPD.Image = Global.LrSystemCore.My.Resources.Resources.CDHA
        Me.btnNVXuatGoiDichVuPD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVXuatGoiDichVuPD.Location = New System.Drawing.Point(450, 38)
        Me.btnNVXuatGoiDichVuPD.MinimumSize = New System.Drawing.Size(159, 30)
        Me.btnNVXuatGoiDichVuPD.Name = "btnNVXuatGoiDichVuPD"
        Me.btnNVXuatGoiDichVuPD.Size = New System.Drawing.Size(159, 30)
        Me.btnNVXuatGoiDichVuPD.TabIndex = 16
        Me.btnNVXuatGoiDichVuPD.Text = "Xuất gói dịch vụ PĐ"
        Me.btnNVXuatGoiDichVuPD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVXuatGoiDichVuPD.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVXuatGoiDichVuPD, "Xuất gói dịch vụ phác đồ đang điều trị")
        Me.btnNVXuatGoiDichVuPD.UseVisualStyleBackColor = True
        Me.btnNVXuatGoiThuocPD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVXuatGoiThuocPD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVXuatGoiThuocPD.Image = Global.LrSystemCore.My.Resources.Resources.Duoc
        Me.btnNVXuatGoiThuocPD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVXuatGoiThuocPD.Location = New System.Drawing.Point(450, 5)
        Me.btnNVXuatGoiThuocPD.MinimumSize = New System.Drawing.Size(159, 30)
        Me.btnNVXuatGoiThuocPD.Name = "btnNVXuatGoiThuocPD"
        Me.btnNVXuatGoiThuocPD.Size = New System.Drawing.Size(159, 30)
        Me.btnNVXuatGoiThuocPD.TabIndex = 15
        Me.btnNVXuatGoiThuocPD.Text = "Xuất gói thuốc PĐ"
        Me.btnNVXuatGoiThuocPD.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVXuatGoiThuocPD.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVXuatGoiThuocPD, "Xuất gói thuốc theo phác đồ đang điều trị")
        Me.btnNVXuatGoiThuocPD.UseVisualStyleBackColor = True
        Me.btnNVXuatGoiDinhMuc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVXuatGoiDinhMuc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVXuatGoiDinhMuc.Image = Global.LrSystemCore.My.Resources.Resources.bangiaothebhyt
        Me.btnNVXuatGoiDinhMuc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVXuatGoiDinhMuc.Location = New System.Drawing.Point(125, 38)
        Me.btnNVXuatGoiDinhMuc.MinimumSize = New System.Drawing.Size(30, 30)
        Me.btnNVXuatGoiDinhMuc.Name = "btnNVXuatGoiDinhMuc"
        Me.btnNVXuatGoiDinhMuc.Size = New System.Drawing.Size(30, 30)
        Me.btnNVXuatGoiDinhMuc.TabIndex = 14
        Me.btnNVXuatGoiDinhMuc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVXuatGoiDinhMuc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVXuatGoiDinhMuc, "Xuất gói vật tư tiêu hao")
        Me.btnNVXuatGoiDinhMuc.UseVisualStyleBackColor = True
        Me.btnNVSuaThe.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVSuaThe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVSuaThe.Image = Global.LrSystemCore.My.Resources.Resources.bangiaothebhyt
        Me.btnNVSuaThe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVSuaThe.Location = New System.Drawing.Point(305, 5)
        Me.btnNVSuaThe.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVSuaThe.Name = "btnNVSuaThe"
        Me.btnNVSuaThe.Size = New System.Drawing.Size(140, 30)
        Me.btnNVSuaThe.TabIndex = 10
        Me.btnNVSuaThe.Text = "TT thẻ BHYT"
        Me.btnNVSuaThe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVSuaThe.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVSuaThe, "Lịch sử điều trị")
        Me.btnNVSuaThe.UseVisualStyleBackColor = True
        Me.btnNVChonKhoaSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVChonKhoaSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVChonKhoaSua.Image = Global.LrSystemCore.My.Resources.Resources.DaoChieu
        Me.btnNVChonKhoaSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVChonKhoaSua.Location = New System.Drawing.Point(305, 137)
        Me.btnNVChonKhoaSua.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVChonKhoaSua.Name = "btnNVChonKhoaSua"
        Me.btnNVChonKhoaSua.Size = New System.Drawing.Size(140, 30)
        Me.btnNVChonKhoaSua.TabIndex = 13
        Me.btnNVChonKhoaSua.Tag = ""
        Me.btnNVChonKhoaSua.Text = "Đặt khoa sửa CP"
        Me.btnNVChonKhoaSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVChonKhoaSua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVChonKhoaSua, "Quy định khoa được phép sửa chi phí khi chuyển khoa")
        Me.btnNVChonKhoaSua.UseVisualStyleBackColor = True
        Me.btnNVThongTinNguoiNha.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVThongTinNguoiNha.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVThongTinNguoiNha.Image = Global.LrSystemCore.My.Resources.Resources.bangiaothebhyt
        Me.btnNVThongTinNguoiNha.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVThongTinNguoiNha.Location = New System.Drawing.Point(305, 71)
        Me.btnNVThongTinNguoiNha.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVThongTinNguoiNha.Name = "btnNVThongTinNguoiNha"
        Me.btnNVThongTinNguoiNha.Size = New System.Drawing.Size(140, 30)
        Me.btnNVThongTinNguoiNha.TabIndex = 12
        Me.btnNVThongTinNguoiNha.Tag = ""
        Me.btnNVThongTinNguoiNha.Text = "TT người nhà"
        Me.btnNVThongTinNguoiNha.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVThongTinNguoiNha.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVThongTinNguoiNha, " Thông tin người nhà")
        Me.btnNVThongTinNguoiNha.UseVisualStyleBackColor = True
        Me.btnNVSuDungThuoc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVSuDungThuoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVSuDungThuoc.Image = Global.LrSystemCore.My.Resources.Resources.ADR
        Me.btnNVSuDungThuoc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVSuDungThuoc.Location = New System.Drawing.Point(305, 104)
        Me.btnNVSuDungThuoc.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVSuDungThuoc.Name = "btnNVSuDungThuoc"
        Me.btnNVSuDungThuoc.Size = New System.Drawing.Size(140, 30)
        Me.btnNVSuDungThuoc.TabIndex = 12
        Me.btnNVSuDungThuoc.Tag = ""
        Me.btnNVSuDungThuoc.Text = "Giờ dùng thuốc"
        Me.btnNVSuDungThuoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVSuDungThuoc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVSuDungThuoc, " Giờ sử dụng thuốc")
        Me.btnNVSuDungThuoc.UseVisualStyleBackColor = True
        Me.btnNVThongTinKhamKhac.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVThongTinKhamKhac.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVThongTinKhamKhac.Image = Global.LrSystemCore.My.Resources.Resources.bangiaothebhyt
        Me.btnNVThongTinKhamKhac.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVThongTinKhamKhac.Location = New System.Drawing.Point(305, 38)
        Me.btnNVThongTinKhamKhac.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVThongTinKhamKhac.Name = "btnNVThongTinKhamKhac"
        Me.btnNVThongTinKhamKhac.Size = New System.Drawing.Size(140, 30)
        Me.btnNVThongTinKhamKhac.TabIndex = 11
        Me.btnNVThongTinKhamKhac.Tag = ""
        Me.btnNVThongTinKhamKhac.Text = "TT khám khác"
        Me.btnNVThongTinKhamKhac.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVThongTinKhamKhac.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVThongTinKhamKhac, " Thông tin khám khác")
        Me.btnNVThongTinKhamKhac.UseVisualStyleBackColor = True
        Me.btnNVLichSuDieuTri.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVLichSuDieuTri.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVLichSuDieuTri.Image = Global.LrSystemCore.My.Resources.Resources.LichSu
        Me.btnNVLichSuDieuTri.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVLichSuDieuTri.Location = New System.Drawing.Point(160, 137)
        Me.btnNVLichSuDieuTri.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVLichSuDieuTri.Name = "btnNVLichSuDieuTri"
        Me.btnNVLichSuDieuTri.Size = New System.Drawing.Size(140, 30)
        Me.btnNVLichSuDieuTri.TabIndex = 9
        Me.btnNVLichSuDieuTri.Text = "Lịch sử điều trị"
        Me.btnNVLichSuDieuTri.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVLichSuDieuTri.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVLichSuDieuTri, "Lịch sử điều trị")
        Me.btnNVLichSuDieuTri.UseVisualStyleBackColor = True
        Me.btnNVThongTinYL.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVThongTinYL.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVThongTinYL.Image = Global.LrSystemCore.My.Resources.Resources.List
        Me.btnNVThongTinYL.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVThongTinYL.Location = New System.Drawing.Point(160, 104)
        Me.btnNVThongTinYL.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVThongTinYL.Name = "btnNVThongTinYL"
        Me.btnNVThongTinYL.Size = New System.Drawing.Size(140, 30)
        Me.btnNVThongTinYL.TabIndex = 8
        Me.btnNVThongTinYL.Text = "Thông tin y lệnh"
        Me.btnNVThongTinYL.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVThongTinYL.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVThongTinYL, "Thông tin y lệnh")
        Me.btnNVThongTinYL.UseVisualStyleBackColor = True
        Me.btnNVKetQuaCLS.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVKetQuaCLS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVKetQuaCLS.Image = Global.LrSystemCore.My.Resources.Resources.KetQuaCLS
        Me.btnNVKetQuaCLS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNVKetQuaCLS.Location = New System.Drawing.Point(160, 38)
        Me.btnNVKetQuaCLS.MinimumSize = New System.Drawing.Size(140, 30)
        Me.btnNVKetQuaCLS.Name = "btnNVKetQuaCLS"
        Me.btnNVKetQuaCLS.Size = New System.Drawing.Size(140, 30)
        Me.btnNVKetQuaCLS.TabIndex = 6
        Me.btnNVKetQuaCLS.Text = "Kết quả CLS"
        Me.btnNVKetQuaCLS.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNVKetQuaCLS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnNVKetQuaCLS, "Kết quả cận lâm sàng")
        Me.btnNVKetQuaCLS.UseVisualStyleBackColor = True
        Me.btnXuTri.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnTheoDoiLM02)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnPhieuTheoDoiHT)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTGiaiDoanBenh)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnPhieuTheoDoiLM)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTDoThiLuc)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTChuyenDonEvrofen)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTTiepNhanVaoDonEvrofen)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnTinhGiuongTuDong)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnChuyenPhongGiuong)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnPhieuTheoDoiTM)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnPhieuTheoDoiTD)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnNVToTrinh)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnPhieuTheoDoiCNS)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnPhieuChamSoc)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXepLichVLTL)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnPhieuDieuTri)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTQuariMexBenh)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTTiepNhanVaoKhoa)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTRaVien)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTChuyenVien)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTChuyenKhoa)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnXTNhoKham)
        Me.btnXuTri.ExPanel.Controls.Add(Me.btnPhieuThuPhanUngThuoc)
        Me.btnXuTri.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnXuTri.ExPanel.Location = New System.Drawing.Point(5, 387)
        Me.btnXuTri.ExPanel.Name = "ExPanel"
        Me.btnXuTri.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnXuTri.ExPanel.Size = New System.Drawing.Size(646, 204)
        Me.btnXuTri.ExPanel.TabIndex = 4
        Me.btnXuTri.ExPanelSize = New System.Drawing.Size(646, 204)
        Me.btnXuTri.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXuTri.Image = Global.LrSystemCore.My.Resources.Resources.XuTri
        Me.btnXuTri.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXuTri.Location = New System.Drawing.Point(5, 3)
        Me.btnXuTri.Name = "btnXuTri"
        Me.btnXuTri.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnXuTri.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnXuTri.Size = New System.Drawing.Size(80, 30)
        Me.btnXuTri.SplitButtonMouseThrough = True
        Me.btnXuTri.SplitImage = Global.LrSystemCore.My.Resources.Resources.ArrowDown
        Me.btnXuTri.SplitLineVisible = False
        Me.btnXuTri.TabIndex = 0
        Me.btnXuTri.TabStop = False
        Me.btnXuTri.Text = "Xử trí"
        Me.btnXuTri.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXuTri.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnXuTri, "Xử trí của bác sỹ")
        Me.btnXuTri.UseVisualStyleBackColor = True
        Me.btnTheoDoiLM02.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTheoDoiLM02.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTheoDoiLM02.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnTheoDoiLM02.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTheoDoiLM02.Location = New System.Drawing.Point(500, 71)
        Me.btnTheoDoiLM02.MinimumSize = New System.Drawing.Size(141, 30)
        Me.btnTheoDoiLM02.Name = "btnTheoDoiLM02"
        Me.btnTheoDoiLM02.Size = New System.Drawing.Size(141, 30)
        Me.btnTheoDoiLM02.TabIndex = 22
        Me.btnTheoDoiLM02.Text = "Theo dõi LM 02"
        Me.btnTheoDoiLM02.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTheoDoiLM02.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnTheoDoiLM02, "Phiếu theo dõi lọc máu chu kỳ mới")
        Me.btnTheoDoiLM02.UseVisualStyleBackColor = True
        Me.btnPhieuTheoDoiHT.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuTheoDoiHT.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuTheoDoiHT.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuTheoDoiHT.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiHT.Location = New System.Drawing.Point(500, 38)
        Me.btnPhieuTheoDoiHT.MinimumSize = New System.Drawing.Size(141, 30)
        Me.btnPhieuTheoDoiHT.Name = "btnPhieuTheoDoiHT"
        Me.btnPhieuTheoDoiHT.Size = New System.Drawing.Size(141, 30)
        Me.btnPhieuTheoDoiHT.TabIndex = 21
        Me.btnPhieuTheoDoiHT.Text = "Phiếu theo dõi HT"
        Me.btnPhieuTheoDoiHT.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiHT.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnPhieuTheoDoiHT, "Phiếu theo dõi hóa trị")
        Me.btnPhieuTheoDoiHT.UseVisualStyleBackColor = True
        Me.btnXTGiaiDoanBenh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTGiaiDoanBenh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTGiaiDoanBenh.Image = Global.LrSystemCore.My.Resources.Resources.KHTH
        Me.btnXTGiaiDoanBenh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTGiaiDoanBenh.Location = New System.Drawing.Point(500, 5)
        Me.btnXTGiaiDoanBenh.MinimumSize = New System.Drawing.Size(141, 30)
        Me.btnXTGiaiDoanBenh.Name = "btnXTGiaiDoanBenh"
        Me.btnXTGiaiDoanBenh.Size = New System.Drawing.Size(141, 30)
        Me.btnXTGiaiDoanBenh.TabIndex = 20
        Me.btnXTGiaiDoanBenh.Text = "Giai đoạn bệnh"
        Me.btnXTGiaiDoanBenh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXTGiaiDoanBenh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXTGiaiDoanBenh.UseVisualStyleBackColor = True
        Me.btnPhieuTheoDoiLM.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuTheoDoiLM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuTheoDoiLM.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuTheoDoiLM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiLM.Location = New System.Drawing.Point(345, 137)
        Me.btnPhieuTheoDoiLM.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnPhieuTheoDoiLM.Name = "btnPhieuTheoDoiLM"
        Me.btnPhieuTheoDoiLM.Size = New System.Drawing.Size(150, 30)
        Me.btnPhieuTheoDoiLM.TabIndex = 18
        Me.btnPhieuTheoDoiLM.Text = "Phiếu theo dõi LM"
        Me.btnPhieuTheoDoiLM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiLM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnPhieuTheoDoiLM, "Phiếu theo dõi lọc máu chu kỳ")
        Me.btnPhieuTheoDoiLM.UseVisualStyleBackColor = True
        Me.btnXTDoThiLuc.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTDoThiLuc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTDoThiLuc.Image = Global.LrSystemCore.My.Resources.Resources.View
        Me.btnXTDoThiLuc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXTDoThiLuc.Location = New System.Drawing.Point(175, 104)
        Me.btnXTDoThiLuc.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnXTDoThiLuc.Name = "btnXTDoThiLuc"
        Me.btnXTDoThiLuc.Size = New System.Drawing.Size(165, 30)
        Me.btnXTDoThiLuc.TabIndex = 11
        Me.btnXTDoThiLuc.Text = "Đo thị lực"
        Me.btnXTDoThiLuc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXTDoThiLuc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnXTDoThiLuc.UseVisualStyleBackColor = True
        Me.btnXTChuyenDonEvrofen.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTChuyenDonEvrofen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTChuyenDonEvrofen.Location = New System.Drawing.Point(130, 38)
        Me.btnXTChuyenDonEvrofen.MinimumSize = New System.Drawing.Size(40, 30)
        Me.btnXTChuyenDonEvrofen.Name = "btnXTChuyenDonEvrofen"
        Me.btnXTChuyenDonEvrofen.Size = New System.Drawing.Size(40, 30)
        Me.btnXTChuyenDonEvrofen.TabIndex = 3
        Me.btnXTChuyenDonEvrofen.Text = "ĐN"
        Me.oToolTip.SetToolTip(Me.btnXTChuyenDonEvrofen, "Chuyển đơn nguyên")
        Me.btnXTChuyenDonEvrofen.UseVisualStyleBackColor = True
        Me.btnXTTiepNhanVaoDonEvrofen.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXTTiepNhanVaoDonEvrofen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXTTiepNhanVaoDonEvrofen.Location = New System.Drawing.Point(130, 5)
        Me.btnXTTiepNhanVaoDonEvrofen.MinimumSize = New System.Drawing.Size(40, 30)
        Me.btnXTTiepNhanVaoDonEvrofen.Name = "btnXTTiepNhanVaoDonEvrofen"
        Me.btnXTTiepNhanVaoDonEvrofen.Size = New System.Drawing.Size(40, 30)
        Me.btnXTTiepNhanVaoDonEvrofen.TabIndex = 1
        Me.btnXTTiepNhanVaoDonEvrofen.Text = "ĐN"
        Me.oToolTip.SetToolTip(Me.btnXTTiepNhanVaoDonEvrofen, "Tiếp nhận vào đơn nguyên")
        Me.btnXTTiepNhanVaoDonEvrofen.UseVisualStyleBackColor = True
        Me.btnTinhGiuongTuDong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTinhGiuongTuDong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTinhGiuongTuDong.Image = Global.LrSystemCore.My.Resources.Resources.magic
        Me.btnTinhGiuongTuDong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTinhGiuongTuDong.Location = New System.Drawing.Point(175, 38)
        Me.btnTinhGiuongTuDong.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnTinhGiuongTuDong.Name = "btnTinhGiuongTuDong"
        Me.btnTinhGiuongTuDong.Size = New System.Drawing.Size(165, 30)
        Me.btnTinhGiuongTuDong.TabIndex = 9
        Me.btnTinhGiuongTuDong.Text = "Tính giường tự động"
        Me.btnTinhGiuongTuDong.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTinhGiuongTuDong.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTinhGiuongTuDong.UseVisualStyleBackColor = True
        Me.btnChuyenPhongGiuong.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChuyenPhongGiuong.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChuyenPhongGiuong.Image = Global.LrSystemCore.My.Resources.Resources.phonggiuong
        Me.btnChuyenPhongGiuong.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChuyenPhongGiuong.Location = New System.Drawing.Point(175, 5)
        Me.btnChuyenPhongGiuong.MinimumSize = New System.Drawing.Size(165, 30)
        Me.btnChuyenPhongGiuong.Name = "btnChuyenPhongGiuong"
        Me.btnChuyenPhongGiuong.Size = New System.Drawing.Size(165, 30)
        Me.btnChuyenPhongGiuong.TabIndex = 8
        Me.btnChuyenPhongGiuong.Text = "Chuyển phòng giường"
        Me.btnChuyenPhongGiuong.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChuyenPhongGiuong.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnChuyenPhongGiuong.UseVisualStyleBackColor = True
        Me.btnPhieuTheoDoiTM.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuTheoDoiTM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuTheoDoiTM.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuTheoDoiTM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiTM.Location = New System.Drawing.Point(345, 104)
        Me.btnPhieuTheoDoiTM.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnPhieuTheoDoiTM.Name = "btnPhieuTheoDoiTM"
        Me.btnPhieuTheoDoiTM.Size = New System.Drawing.Size(150, 30)
        Me.btnPhieuTheoDoiTM.TabIndex = 17
        Me.btnPhieuTheoDoiTM.Text = "Phiếu theo dõi TM"
        Me.btnPhieuTheoDoiTM.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiTM.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnPhieuTheoDoiTM, "Phiếu theo dõi truyền máu")
        Me.btnPhieuTheoDoiTM.UseVisualStyleBackColor = True
        Me.btnPhieuTheoDoiTD.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhieuTheoDoiTD.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhieuTheoDoiTD.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
        Me.btnPhieuTheoDoiTD.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiTD.Location = New System.Drawing.Point(345, 71)
        Me.btnPhieuTheoDoiTD.MinimumSize = New System.Drawing.Size(150, 30)
        Me.btnPhieuTheoDoiTD.Name = "btnPhieuTheoDoiTD"
        Me.btnPhieuTheoDoiTD.Size = New System.Drawing.Size(150, 30)
        Me.btnPhieuTheoDoiTD.TabIndex = 16
        Me.btnPhieuTheoDoiTD.Text = "Phiếu theo dõi TD"
        Me.btnPhieuTheoDoiTD.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhieuTheoDoiTD.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.oToolTip.SetToolTip(Me.btnPhieuTheoDoiTD, "Phiếu theo dõi truyền dịch")
        Me.btnPhieuTheoDoiTD.UseVisualStyleBackColor = True
        Me.btnNVToTrinh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNVToTrinh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNVToTrinh.Image = Global.LrSystemCore.My.Resources.Resources.ToTrinh
    End Sub

End Class
