Partial Class frmToDieuTri
    Inherits System.Windows.Forms.Form


    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart7()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmToDieuTri))
        Me.txtloidan.TabIndex = 1
        Me.lblthangso.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblthangso.Location = New System.Drawing.Point(569, 0)
        Me.lblthangso.Name = "lblthangso"
        Me.lblthangso.Size = New System.Drawing.Size(156, 22)
        Me.lblthangso.TabIndex = 2
        Me.lblthangso.Text = "Số thang in lên tờ điều trị:"
        Me.lblthangso.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtthangso.BackColor = System.Drawing.SystemColors.Window
        Me.txtthangso.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtthangso.Location = New System.Drawing.Point(725, 0)
        Me.txtthangso.Margin = New System.Windows.Forms.Padding(0)
        Me.txtthangso.Name = "txtthangso"
        Me.txtthangso.Size = New System.Drawing.Size(79, 22)
        Me.txtthangso.TabIndex = 3
        Me.lbltnthang.Dock = System.Windows.Forms.DockStyle.Right
        Me.lbltnthang.Location = New System.Drawing.Point(804, 0)
        Me.lbltnthang.Name = "lbltnthang"
        Me.lbltnthang.Size = New System.Drawing.Size(66, 22)
        Me.lbltnthang.TabIndex = 4
        Me.lbltnthang.Text = "Từ ngày:"
        Me.lbltnthang.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txttnthang.BackColor = System.Drawing.SystemColors.Window
        Me.txttnthang.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txttnthang.Dock = System.Windows.Forms.DockStyle.Right
        Me.txttnthang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttnthang.Location = New System.Drawing.Point(870, 0)
        Me.txttnthang.LrKieuNhap = LrSystemCore.KieuNhapNgay.ThangNam
        Me.txttnthang.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txttnthang.Name = "txttnthang"
        Me.txttnthang.Size = New System.Drawing.Size(87, 22)
        Me.txttnthang.TabIndex = 5
        Me.txttnthang.Value = New Date(CType(0, Long))
        Me.lbldnthang.Dock = System.Windows.Forms.DockStyle.Right
        Me.lbldnthang.Location = New System.Drawing.Point(957, 0)
        Me.lbldnthang.Name = "lbldnthang"
        Me.lbldnthang.Size = New System.Drawing.Size(73, 22)
        Me.lbldnthang.TabIndex = 6
        Me.lbldnthang.Text = "Đến ngày:"
        Me.lbldnthang.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtdnthang.BackColor = System.Drawing.SystemColors.Window
        Me.txtdnthang.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtdnthang.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtdnthang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdnthang.Location = New System.Drawing.Point(1030, 0)
        Me.txtdnthang.LrKieuNhap = LrSystemCore.KieuNhapNgay.ThangNam
        Me.txtdnthang.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtdnthang.Name = "txtdnthang"
        Me.txtdnthang.Size = New System.Drawing.Size(87, 22)
        Me.txtdnthang.TabIndex = 7
        Me.txtdnthang.Value = New Date(CType(0, Long))
        Me.lblLoiDanBacSy.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLoiDanBacSy.Location = New System.Drawing.Point(241, 0)
        Me.lblLoiDanBacSy.Name = "lblLoiDanBacSy"
        Me.lblLoiDanBacSy.Size = New System.Drawing.Size(57, 22)
        Me.lblLoiDanBacSy.TabIndex = 0
        Me.lblLoiDanBacSy.Text = "Lời dặn:"
        Me.lblLoiDanBacSy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblgoisinh.AutoSize = False
        Me.lblgoisinh.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblgoisinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblgoisinh.Location = New System.Drawing.Point(1117, 0)
        Me.lblgoisinh.LrHienDauNhac = False
        Me.lblgoisinh.Margin = New System.Windows.Forms.Padding(0)
        Me.lblgoisinh.Name = "lblgoisinh"
        Me.lblgoisinh.Size = New System.Drawing.Size(60, 22)
        Me.lblgoisinh.TabIndex = 8
        Me.lblgoisinh.Text = "Gói sinh:"
        Me.lblgoisinh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtgoisinh.BackColor = System.Drawing.Color.White
        Me.txtgoisinh.Dock = System.Windows.Forms.DockStyle.Right
        Me.txtgoisinh.Location = New System.Drawing.Point(1177, 0)
        Me.txtgoisinh.LrCauLenhNguon = "spgetdmgoisinh"
        Me.txtgoisinh.LrCotGiaTri = "goisinh"
        Me.txtgoisinh.LrCotHienThi = "goisinh"
        Me.txtgoisinh.LrCotTimKiem = "goisinh"
        Me.txtgoisinh.LrCotTimKiemEn = "goisinh"
        Me.txtgoisinh.LrDinhDangTieuDe = "goisinh|H=Gói sinh|W=FILL;"
        Me.txtgoisinh.LrKichThuocLuoi = New System.Drawing.Size(140, 221)
        Me.txtgoisinh.LrSoDongHienThi = 10
        Me.txtgoisinh.Name = "txtgoisinh"
        Me.txtgoisinh.ReadOnly = True
        Me.txtgoisinh.Size = New System.Drawing.Size(87, 22)
        Me.txtgoisinh.TabIndex = 9
        Me.txtgoisinh.Tag = resources.GetObject("txtgoisinh.Tag")
        Me.txtMaNTV.BackColor = System.Drawing.SystemColors.Window
        Me.txtMaNTV.Dock = System.Windows.Forms.DockStyle.Left
        Me.txtMaNTV.Location = New System.Drawing.Point(89, 0)
        Me.txtMaNTV.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaNTV.LrCotGiaTri = "manv"
        Me.txtMaNTV.LrCotHienThi = "tennv"
        Me.txtMaNTV.LrCotJaldetro = "nghiviec"
        Me.txtMaNTV.LrCotTimKiem = "manv,tennv"
        Me.txtMaNTV.LrCotTimKiemEn = "tennv"
        Me.txtMaNTV.LrCuonChuot = True
        Me.txtMaNTV.LrDinhDangTieuDe = "manv|H=Mã|W=40;tennv|H=Tên|W=FILL"
        Me.txtMaNTV.LrKichThuocLuoi = New System.Drawing.Size(350, 221)
        Me.txtMaNTV.LrSoDongHienThi = 10
        Me.txtMaNTV.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaNTV.LrTimDungTruoc = True
        Me.txtMaNTV.Name = "txtMaNTV"
        Me.txtMaNTV.Size = New System.Drawing.Size(152, 22)
        Me.txtMaNTV.TabIndex = 10
        Me.txtMaNTV.Tag = resources.GetObject("txtMaNTV.Tag")
        Me.pnYLenh.Controls.Add(Me.pnChiTiet)
        Me.pnYLenh.Controls.Add(Me.pnDortalor)
        Me.pnYLenh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnYLenh.Location = New System.Drawing.Point(0, 190)
        Me.pnYLenh.Name = "pnYLenh"
        Me.pnYLenh.Size = New System.Drawing.Size(1264, 433)
        Me.pnYLenh.TabIndex = 2
        Me.oBgNapThanhToan.WorkerSupportsCancellation = True
        Me.oGridGrouper.DataGridView = Me.dgvYLenh
        Me.oGridGrouper.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.oGridGrouper.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.oGridGrouper.GroupHeaderContentColumns = "dgvcthanhtien~sum"
        Me.oGridGrouper.GroupHeaderRowSelectable = False
        Me.oGridGrouper.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.oGridGrouper.GroupHeaderTextOffset = 10
        Me.oGridGrouper.GroupOn = "thutumakhoan"
        Me.oGridGrouper.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.oGridGrouper.HideGroupHeaderOnFiltering = False
        Me.cmnKeThuocKemTheo.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuThuocKemTheoNoi, Me.mnuThuocKemTheoNgoai, Me.ToolStripMenuItem1, Me.mnuTlCoPhuThu})
        Me.cmnKeThuocKemTheo.Name = "cmnKeThuocKemTheo"
        Me.cmnKeThuocKemTheo.Size = New System.Drawing.Size(220, 76)
        Me.mnuThuocKemTheoNoi.Name = "mnuThuocKemTheoNoi"
        Me.mnuThuocKemTheoNoi.Size = New System.Drawing.Size(219, 22)
        Me.mnuThuocKemTheoNoi.Text = "Thuốc kèm theo nội viện"
        Me.mnuThuocKemTheoNgoai.Name = "mnuThuocKemTheoNgoai"
        Me.mnuThuocKemTheoNgoai.Size = New System.Drawing.Size(219, 22)
        Me.mnuThuocKemTheoNgoai.Text = "Thuốc kèm theo ngoại viện"
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(216, 6)
        Me.mnuTlCoPhuThu.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCoPhuThu, Me.mnuKhongCoPhuThu, Me.mnuPhuThuTheoDM})
        Me.mnuTlCoPhuThu.Name = "mnuTlCoPhuThu"
        Me.mnuTlCoPhuThu.Size = New System.Drawing.Size(219, 22)
        Me.mnuTlCoPhuThu.Text = "Thiết lập có phụ thu"
        Me.mnuCoPhuThu.Name = "mnuCoPhuThu"
        Me.mnuCoPhuThu.Size = New System.Drawing.Size(158, 22)
        Me.mnuCoPhuThu.Text = "Có"
        Me.mnuKhongCoPhuThu.Name = "mnuKhongCoPhuThu"
        Me.mnuKhongCoPhuThu.Size = New System.Drawing.Size(158, 22)
        Me.mnuKhongCoPhuThu.Text = "Không"
        Me.mnuPhuThuTheoDM.Name = "mnuPhuThuTheoDM"
        Me.mnuPhuThuTheoDM.Size = New System.Drawing.Size(158, 22)
        Me.mnuPhuThuTheoDM.Text = "Theo danh mục"
        Me.ucHC.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucHC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucHC.Location = New System.Drawing.Point(0, 0)
        Me.ucHC.LrHienCPPM = True
        Me.ucHC.LrHienTheDiaChi = False
        Me.ucHC.LrHienVien = "0001"
        Me.ucHC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucHC.Name = "ucHC"
        Me.ucHC.Size = New System.Drawing.Size(1264, 162)
        Me.ucHC.TabIndex = 0
        Me.chkgoithaisan.AutoSize = True
        Me.chkgoithaisan.CheckedNumber = 0
        Me.chkgoithaisan.Location = New System.Drawing.Point(230, 9)
        Me.chkgoithaisan.Name = "chkgoithaisan"
        Me.chkgoithaisan.ReadOnly = True
        Me.chkgoithaisan.Size = New System.Drawing.Size(15, 14)
        Me.chkgoithaisan.TabIndex = 35
        Me.oToolTip.SetToolTip(Me.chkgoithaisan, "Gói thai sản")
        Me.chkgoithaisan.UseVisualStyleBackColor = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 661)
        Me.Controls.Add(Me.pnYLenh)
        Me.Controls.Add(Me.pnNutBam)
        Me.Controls.Add(Me.pnTieuDe)
        Me.Controls.Add(Me.ucHC)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmToDieuTri"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tờ điều trị"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnTieuDe.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.pnNutBam.ResumeLayout(False)
        Me.btnThietLap.ExPanel.ResumeLayout(False)
        Me.btnThietLap.ExPanel.PerformLayout()
        Me.btnThietLap.ResumeLayout(False)
        Me.btnInChiPhi.ExPanel.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelCheck.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelCheck.PerformLayout()
        Me.btnInChiPhi.FlowPanelSettings.ResumeLayout(False)
        Me.btnInChiPhi.FlowPanelSettings.PerformLayout()
        Me.btnInChiPhi.PanelFooter.ResumeLayout(False)
        Me.btnInChiPhi.PanelOptions.ResumeLayout(False)
        Me.btnInChiPhi.PanelOptions.PerformLayout()
        Me.btnInChiPhi.ResumeLayout(False)
        Me.btnTraCuu.ExPanel.ResumeLayout(False)
        Me.btnTraCuu.ResumeLayout(False)
        CType(Me.ptbChiPhi, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbSapXepXuong, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbSapXepLen, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbToTrinh, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbChuyenMo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbXoaChiTiet, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbSuaNgay, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbChanDoanSauDieuTri, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbChuyenDichVu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbNhanhSua, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbNhanhThem, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbChonLoHan, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbLieuDung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbThuocADR, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbThongTinThuoc, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbChuyenNoiLam, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbThuocTuongTac, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbKySo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbNghichDao, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbChonMauBP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbChonViTriLayMauBP, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbQuariMexSuDung, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbGopGhiChu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbDieuChinhPhuThu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ptbThuocDieuTriVetThuongTaiPhat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnXuTri.ExPanel.ResumeLayout(False)
        Me.btnXuTri.ResumeLayout(False)
        Me.btnInTDT.ExPanel.ResumeLayout(False)
        Me.btnInTDT.ResumeLayout(False)
        CType(Me.ptbChonQuariMex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnPhieuKhamChuyenKhoa.ExPanel.ResumeLayout(False)
        Me.btnPhieuKhamChuyenKhoa.ResumeLayout(False)
        CType(Me.ptbHuyChuyenMo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnNVInDonThuoc.ExPanel.ResumeLayout(False)
        Me.btnNVInDonThuoc.FlowPanelCheck.ResumeLayout(False)
        Me.btnNVInDonThuoc.FlowPanelCheck.PerformLayout()
        Me.btnNVInDonThuoc.FlowPanelSettings.ResumeLayout(False)
        Me.btnNVInDonThuoc.FlowPanelSettings.PerformLayout()
        Me.btnNVInDonThuoc.PanelFooter.ResumeLayout(False)
        Me.btnNVInDonThuoc.PanelOptions.ResumeLayout(False)
        Me.btnNVInDonThuoc.PanelOptions.PerformLayout()
        Me.btnNVInDonThuoc.ResumeLayout(False)
        Me.btnInTongHop.ExPanel.ResumeLayout(False)
        Me.btnInTongHop.FlowPanelCheck.ResumeLayout(False)
        Me.btnInTongHop.FlowPanelCheck.PerformLayout()
        Me.btnInTongHop.FlowPanelSettings.ResumeLayout(False)
        Me.btnInTongHop.FlowPanelSettings.PerformLayout()
        Me.btnInTongHop.PanelFooter.ResumeLayout(False)
        Me.btnInTongHop.PanelHeader.ResumeLayout(False)
        Me.btnInTongHop.PanelOptions.ResumeLayout(False)
        Me.btnInTongHop.PanelOptions.PerformLayout()
        Me.btnInTongHop.ResumeLayout(False)
        CType(Me.dgvInTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnInCongKhai.ExPanel.ResumeLayout(False)
        Me.btnInCongKhai.FlowPanelCheck.ResumeLayout(False)
        Me.btnInCongKhai.FlowPanelCheck.PerformLayout()
        Me.btnInCongKhai.FlowPanelSettings.ResumeLayout(False)
        Me.btnInCongKhai.FlowPanelSettings.PerformLayout()
        Me.btnInCongKhai.PanelFooter.ResumeLayout(False)
        Me.btnInCongKhai.PanelHeader.ResumeLayout(False)
        Me.btnInCongKhai.PanelOptions.ResumeLayout(False)
        Me.btnInCongKhai.PanelOptions.PerformLayout()
        Me.btnInCongKhai.ResumeLayout(False)
        CType(Me.dgvInCK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnInPhieuLinh.ExPanel.ResumeLayout(False)
        Me.btnInPhieuLinh.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieuLinh.FlowPanelCheck.PerformLayout()
        Me.btnInPhieuLinh.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieuLinh.FlowPanelSettings.PerformLayout()
        Me.btnInPhieuLinh.PanelFooter.ResumeLayout(False)
        Me.btnInPhieuLinh.PanelLeft.ResumeLayout(False)
        Me.btnInPhieuLinh.PanelOptions.ResumeLayout(False)
        Me.btnInPhieuLinh.PanelOptions.PerformLayout()
        Me.btnInPhieuLinh.ResumeLayout(False)
        CType(Me.dgvInPL, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnNVInChiDinh.ExPanel.ResumeLayout(False)
        Me.btnNVInChiDinh.FlowPanelCheck.ResumeLayout(False)
        Me.btnNVInChiDinh.FlowPanelCheck.PerformLayout()
        Me.btnNVInChiDinh.FlowPanelSettings.ResumeLayout(False)
        Me.btnNVInChiDinh.FlowPanelSettings.PerformLayout()
        Me.btnNVInChiDinh.PanelFooter.ResumeLayout(False)
        Me.btnNVInChiDinh.PanelOptions.ResumeLayout(False)
        Me.btnNVInChiDinh.PanelOptions.PerformLayout()
        Me.btnNVInChiDinh.ResumeLayout(False)
        Me.btnInPhoiTT.ExPanel.ResumeLayout(False)
        Me.btnInPhoiTT.ExPanel.PerformLayout()
        Me.btnInPhoiTT.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhoiTT.FlowPanelCheck.PerformLayout()
        Me.btnInPhoiTT.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhoiTT.FlowPanelSettings.PerformLayout()
        Me.btnInPhoiTT.PanelFooter.ResumeLayout(False)
        Me.btnInPhoiTT.PanelOptions.ResumeLayout(False)
        Me.btnInPhoiTT.PanelOptions.PerformLayout()
        Me.btnInPhoiTT.ResumeLayout(False)
        Me.btnInTDDT.ExPanel.ResumeLayout(False)
        Me.btnInTDDT.FlowPanelCheck.ResumeLayout(False)
        Me.btnInTDDT.FlowPanelCheck.PerformLayout()
        Me.btnInTDDT.FlowPanelSettings.ResumeLayout(False)
        Me.btnInTDDT.FlowPanelSettings.PerformLayout()
        Me.btnInTDDT.PanelFooter.ResumeLayout(False)
        Me.btnInTDDT.PanelHeader.ResumeLayout(False)
        Me.btnInTDDT.PanelOptions.ResumeLayout(False)
        Me.btnInTDDT.PanelOptions.PerformLayout()
        Me.btnInTDDT.ResumeLayout(False)
        Me.btnSaoChep.ExPanel.ResumeLayout(False)
        Me.btnSaoChep.ExPanel.PerformLayout()
        Me.btnSaoChep.ResumeLayout(False)
        CType(Me.dgvSCDanhSach, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvSCNgay, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnDortalor.ResumeLayout(False)
        Me.pnDortalor.PerformLayout()
        Me.pnMaNV.ResumeLayout(False)
        Me.pnMaNV.PerformLayout()
        Me.pnMaNVGop.ResumeLayout(False)
        Me.pnMaNVP.ResumeLayout(False)
        Me.pnMaNVP.PerformLayout()
        Me.pnMaDD.ResumeLayout(False)
        Me.pnMaDD.PerformLayout()
        Me.pnChiTiet.ResumeLayout(False)
        Me.pnKieuKe.ResumeLayout(False)
        Me.pnKieuKe.PerformLayout()
        CType(Me.dgvYLenh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnBoSung.ResumeLayout(False)
        Me.btnNghiepVu.ExPanel.ResumeLayout(False)
        Me.btnNghiepVu.ResumeLayout(False)
        Me.pnChiphi.ResumeLayout(False)
        Me.pnChiphi.PerformLayout()
        Me.pnKeNhanh.ResumeLayout(False)
        Me.pnKeNhanh.PerformLayout()
        Me.tlpCachDung.ResumeLayout(False)
        Me.tlpCachDung.PerformLayout()
        Me.pnNhanhThemSua.ResumeLayout(False)
        Me.pnNhanhSang.ResumeLayout(False)
        Me.pnNhanhTrua.ResumeLayout(False)
        Me.pnNhanhTrua.PerformLayout()
        Me.pnNhanhChieu.ResumeLayout(False)
        Me.pnNhanhChieu.PerformLayout()
        Me.pnNhanhToi.ResumeLayout(False)
        Me.pnNhanhToi.PerformLayout()
        Me.pnThuocThang.ResumeLayout(False)
        Me.pnThuocThang.PerformLayout()
        Me.pnYLenh.ResumeLayout(False)
        Me.cmnKeThuocKemTheo.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
