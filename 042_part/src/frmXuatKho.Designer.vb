Partial Class frmXuatKho
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmXuatKho))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.labtongtienxuat = New System.Windows.Forms.Label()
        Me.ttThongTin = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnDuyet = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnLamTuoiDS = New System.Windows.Forms.Button()
        Me.picXoaDong = New System.Windows.Forms.PictureBox()
        Me.lnkNhapTuFile = New System.Windows.Forms.LinkLabel()
        Me.btnSuaNgay = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.chkhiendongiaban = New LrSystemCore.LrCheckBox()
        Me.btnSua = New LrSystemCore.ExPanelSplitButton()
        Me.btnSuaHoiDongKiemNhap = New System.Windows.Forms.Button()
        Me.btnSuaLoaiPhieu = New System.Windows.Forms.Button()
        Me.chkChonDonGiaIn = New System.Windows.Forms.CheckBox()
        Me.txtsohoadontra = New LrSystemCore.LrTextBox()
        Me.txtloaiphieu = New LrSystemCore.LrTextBox()
        Me.txtnguoigiao = New LrSystemCore.LrTextBox()
        Me.txtKhoNhap = New LrSystemCore.LrTextBox()
        Me.ucdateNgayPhieu = New LrSystemCore.uc_NgayGio()
        Me.txtDoiTuong = New LrSystemCore.LrTextBox()
        Me.txtDonViGiao = New LrSystemCore.LrTextBox()
        Me.txtBoPhanNhan = New LrSystemCore.LrTextBox()
        Me.gsDanhSach = New LrSystemCore.GridSearch()
        Me.dgvDSPhieu = New LrSystemCore.LrDataGridView()
        Me.extbtnLocDS = New LrSystemCore.ExPanelSplitButton()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.multichonbpn = New CommonComponents.MultiSelect()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.multichonmahh = New CommonComponents.MultiSelect()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.multilocloaidichvu = New CommonComponents.MultiSelect()
        Me.txtLocSoPhieu = New LrSystemCore.LrTextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.multichondvg = New CommonComponents.MultiSelect()
        Me.chkDaDuyet = New LrSystemCore.LrCheckBox()
        Me.chkChuaDuyet = New LrSystemCore.LrCheckBox()
        Me.ucngaygioTuNgay = New LrSystemCore.uc_NgayGio()
        Me.ucngaygioDenNgay = New LrSystemCore.uc_NgayGio()
        Me.txtmabpnmau = New LrSystemCore.LrTextBox()
        Me.txtnguonthuoc = New LrSystemCore.LrTextBox()
        Me.panDortalorPhieu = New System.Windows.Forms.Panel()
        Me.lblnguonthuoc = New System.Windows.Forms.Label()
        Me.panSoPhieuDTMau = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtSoPhieuDTMau = New LrSystemCore.LrTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtghichu = New LrSystemCore.LrTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtSoPhieu = New LrSystemCore.LrTextBox()
        Me.txtnguoinhan = New LrSystemCore.LrTextBox()
        Me.txtDiaDiem = New LrSystemCore.LrTextBox()
        Me.txtNoiDung = New LrSystemCore.LrTextBox()
        Me.labelDiaDiem = New System.Windows.Forms.Label()
        Me.labmadt = New System.Windows.Forms.Label()
        Me.labmakk = New System.Windows.Forms.Label()
        Me.labelNguoiNhan = New System.Windows.Forms.Label()
        Me.labmabpn = New System.Windows.Forms.Label()
        Me.labelNguoiGiao = New System.Windows.Forms.Label()
        Me.labmadvg = New System.Windows.Forms.Label()
        Me.labelNoiDung = New System.Windows.Forms.Label()
        Me.labelNgay = New System.Windows.Forms.Label()
        Me.labelSoPhieu = New System.Windows.Forms.Label()
        Me.txtmanx = New System.Windows.Forms.TextBox()
        Me.panbtn = New System.Windows.Forms.Panel()
        Me.pankyso = New System.Windows.Forms.Panel()
        Me.picKySo = New System.Windows.Forms.PictureBox()
        Me.exbtnXuTri = New LrSystemCore.ExPanelSplitButton()
        Me.btnInPhieuXuat = New LrHelperCore.BtnPrint()
        Me.grslaytienichthuoc = New LrSystemCore.GridSearch()
        Me.panbtnAll = New System.Windows.Forms.Panel()
        Me.dgvChiTietPhieu = New System.Windows.Forms.DataGridView()
        Me.picChitietInfo = New System.Windows.Forms.PictureBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.labDSTuNgay = New System.Windows.Forms.Label()
        Me.labDSDenNgay = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.panChiTiet = New System.Windows.Forms.Panel()
        Me.PanChiTietPhieu = New System.Windows.Forms.Panel()
        Me.btngoimau = New System.Windows.Forms.Button()
        Me.multiloaidichvu = New CommonComponents.MultiSelect()
        Me.picMoKhoaPhieu = New System.Windows.Forms.PictureBox()
        Me.dgvLookUp = New System.Windows.Forms.DataGridView()
        Me.labStatus = New System.Windows.Forms.Label()
        Me.labTTChiTietPhieu = New System.Windows.Forms.Label()
        Me.panThongTinTongHop = New System.Windows.Forms.Panel()
        Me.gsChiTiet = New LrSystemCore.GridSearch()
        Me.panDS = New System.Windows.Forms.Panel()
        Me.panDSPhieu = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.labdemds = New System.Windows.Forms.Label()
        Me.picShowDS = New System.Windows.Forms.PictureBox()
        Me.picDSInfo = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.multichonkho = New CommonComponents.MultiSelect()
        Me.panTrangThaiDuyet = New System.Windows.Forms.Panel()
        CType(Me.picXoaDong, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnSua.ExPanel.SuspendLayout()
        Me.btnSua.SuspendLayout()
        CType(Me.dgvDSPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.extbtnLocDS.ExPanel.SuspendLayout()
        Me.extbtnLocDS.SuspendLayout()
        Me.panDortalorPhieu.SuspendLayout()
        Me.panSoPhieuDTMau.SuspendLayout()
        Me.panbtn.SuspendLayout()
        Me.pankyso.SuspendLayout()
        CType(Me.picKySo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.exbtnXuTri.SuspendLayout()
        Me.btnInPhieuXuat.ExPanel.SuspendLayout()
        Me.btnInPhieuXuat.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieuXuat.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieuXuat.PanelFooter.SuspendLayout()
        Me.btnInPhieuXuat.PanelOptions.SuspendLayout()
        Me.btnInPhieuXuat.SuspendLayout()
        Me.panbtnAll.SuspendLayout()
        CType(Me.dgvChiTietPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChitietInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.panChiTiet.SuspendLayout()
        Me.PanChiTietPhieu.SuspendLayout()
        CType(Me.picMoKhoaPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvLookUp, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panThongTinTongHop.SuspendLayout()
        Me.panDS.SuspendLayout()
        Me.panDSPhieu.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.picShowDS, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picDSInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTrangThaiDuyet.SuspendLayout()
        Me.SuspendLayout()
        '
        'labtongtienxuat
        '
        Me.labtongtienxuat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labtongtienxuat.AutoSize = True
        Me.labtongtienxuat.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labtongtienxuat.ForeColor = System.Drawing.Color.Red
        Me.labtongtienxuat.Location = New System.Drawing.Point(809, 3)
        Me.labtongtienxuat.Name = "labtongtienxuat"
        Me.labtongtienxuat.Size = New System.Drawing.Size(177, 18)
        Me.labtongtienxuat.TabIndex = 0
        Me.labtongtienxuat.Text = "Tổng tiền: 99.999.999.999"
        '
        'btnThem
        '
        Me.btnThem.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Add
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(401, 0)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(100, 30)
        Me.btnThem.TabIndex = 0
        Me.btnThem.TabStop = False
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttThongTin.SetToolTip(Me.btnThem, "Thêm phiếu mới")
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(602, 0)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(86, 30)
        Me.btnLuu.TabIndex = 2
        Me.btnLuu.TabStop = False
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttThongTin.SetToolTip(Me.btnLuu, "Hoàn tất thông tin phiếu")
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(688, 0)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(89, 30)
        Me.btnXoa.TabIndex = 3
        Me.btnXoa.TabStop = False
        Me.btnXoa.Text = "Xóa (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttThongTin.SetToolTip(Me.btnXoa, "Xóa phiếu đang chọn")
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'btnDuyet
        '
        Me.btnDuyet.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDuyet.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnDuyet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyet.Image = Global.My.Resources.Resources.Duyet
        Me.btnDuyet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyet.Location = New System.Drawing.Point(0, 0)
        Me.btnDuyet.Name = "btnDuyet"
        Me.btnDuyet.Size = New System.Drawing.Size(142, 30)
        Me.btnDuyet.TabIndex = 6
        Me.btnDuyet.TabStop = False
        Me.btnDuyet.Text = "Duyệt phiếu (F2)"
        Me.btnDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttThongTin.SetToolTip(Me.btnDuyet, "Duyệt nhập kho")
        Me.btnDuyet.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(882, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(107, 30)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.TabStop = False
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttThongTin.SetToolTip(Me.btnThoat, "Hủy thao tác/Đóng cửa sổ làm việc")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnLamTuoiDS
        '
        Me.btnLamTuoiDS.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLamTuoiDS.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLamTuoiDS.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLamTuoiDS.Image = Global.My.Resources.Resources.Refresh
        Me.btnLamTuoiDS.Location = New System.Drawing.Point(250, 0)
        Me.btnLamTuoiDS.Name = "btnLamTuoiDS"
        Me.btnLamTuoiDS.Size = New System.Drawing.Size(24, 22)
        Me.btnLamTuoiDS.TabIndex = 1
        Me.btnLamTuoiDS.TabStop = False
        Me.ttThongTin.SetToolTip(Me.btnLamTuoiDS, "làm tươi danh sách phiếu")
        Me.btnLamTuoiDS.UseVisualStyleBackColor = True
        '
        'picXoaDong
        '
        Me.picXoaDong.Image = Global.My.Resources.Resources.Xoa
        Me.picXoaDong.Location = New System.Drawing.Point(3, 27)
        Me.picXoaDong.Name = "picXoaDong"
        Me.picXoaDong.Size = New System.Drawing.Size(16, 16)
        Me.picXoaDong.TabIndex = 181
        Me.picXoaDong.TabStop = False
        Me.ttThongTin.SetToolTip(Me.picXoaDong, "Click: Xóa 1 dòng chị tiết")
        '
        'lnkNhapTuFile
        '
        Me.lnkNhapTuFile.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lnkNhapTuFile.AutoSize = True
        Me.lnkNhapTuFile.BackColor = System.Drawing.Color.LightGray
        Me.lnkNhapTuFile.Enabled = False
        Me.lnkNhapTuFile.Location = New System.Drawing.Point(584, 4)
        Me.lnkNhapTuFile.Name = "lnkNhapTuFile"
        Me.lnkNhapTuFile.Size = New System.Drawing.Size(71, 16)
        Me.lnkNhapTuFile.TabIndex = 180
        Me.lnkNhapTuFile.TabStop = True
        Me.lnkNhapTuFile.Text = "Nạp từ File"
        Me.ttThongTin.SetToolTip(Me.lnkNhapTuFile, "Nạp từ File (.xml)")
        '
        'btnSuaNgay
        '
        Me.btnSuaNgay.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSuaNgay.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaNgay.Image = Global.My.Resources.Resources.Sua
        Me.btnSuaNgay.Location = New System.Drawing.Point(564, 2)
        Me.btnSuaNgay.Name = "btnSuaNgay"
        Me.btnSuaNgay.Size = New System.Drawing.Size(19, 22)
        Me.btnSuaNgay.TabIndex = 41
        Me.btnSuaNgay.TabStop = False
        Me.ttThongTin.SetToolTip(Me.btnSuaNgay, "Sửa ngày lập phiếu")
        Me.btnSuaNgay.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 77)
        Me.Label4.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(54, 16)
        Me.Label4.TabIndex = 43
        Me.Label4.Text = "Trả HD:"
        Me.ttThongTin.SetToolTip(Me.Label4, "Số hóa đơn phiếu nhập hóa đơn")
        '
        'chkhiendongiaban
        '
        Me.chkhiendongiaban.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkhiendongiaban.AutoSize = True
        Me.chkhiendongiaban.BackColor = System.Drawing.Color.LightGray
        Me.chkhiendongiaban.CheckedNumber = 0
        Me.chkhiendongiaban.Location = New System.Drawing.Point(663, 1)
        Me.chkhiendongiaban.Name = "chkhiendongiaban"
        Me.chkhiendongiaban.Size = New System.Drawing.Size(102, 20)
        Me.chkhiendongiaban.TabIndex = 189
        Me.chkhiendongiaban.Text = "Hiện giá bán"
        Me.ttThongTin.SetToolTip(Me.chkhiendongiaban, "Hiển thị đơn giá bán")
        Me.chkhiendongiaban.UseVisualStyleBackColor = False
        '
        'btnSua
        '
        Me.btnSua.Dock = System.Windows.Forms.DockStyle.Right
        '
        'btnSua.ExPanel
        '
        Me.btnSua.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnSua.ExPanel.Controls.Add(Me.btnSuaHoiDongKiemNhap)
        Me.btnSua.ExPanel.Controls.Add(Me.btnSuaLoaiPhieu)
        Me.btnSua.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnSua.ExPanel.Location = New System.Drawing.Point(776, 330)
        Me.btnSua.ExPanel.Name = "ExPanel"
        Me.btnSua.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnSua.ExPanel.Size = New System.Drawing.Size(112, 101)
        Me.btnSua.ExPanel.TabIndex = 0
        Me.btnSua.ExPanelSize = New System.Drawing.Size(112, 101)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(501, 0)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSua.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSua.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BelowRight
        Me.btnSua.Size = New System.Drawing.Size(101, 30)
        Me.btnSua.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnSua.TabIndex = 186
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttThongTin.SetToolTip(Me.btnSua, "Sửa phiếu đang chọn" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ph" &
                "ím tắt: F4")
        '
        'btnSuaHoiDongKiemNhap
        '
        Me.btnSuaHoiDongKiemNhap.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSuaHoiDongKiemNhap.Location = New System.Drawing.Point(1, 29)
        Me.btnSuaHoiDongKiemNhap.Name = "btnSuaHoiDongKiemNhap"
        Me.btnSuaHoiDongKiemNhap.Size = New System.Drawing.Size(110, 28)
        Me.btnSuaHoiDongKiemNhap.TabIndex = 2
        Me.btnSuaHoiDongKiemNhap.Text = "HĐ Hủy thuốc"
        Me.ttThongTin.SetToolTip(Me.btnSuaHoiDongKiemNhap, "Nhập thông tin hội đồng hủy thuốc")
        Me.btnSuaHoiDongKiemNhap.UseVisualStyleBackColor = True
        '
        'btnSuaLoaiPhieu
        '
        Me.btnSuaLoaiPhieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.btnSuaLoaiPhieu.Location = New System.Drawing.Point(1, 1)
        Me.btnSuaLoaiPhieu.Name = "btnSuaLoaiPhieu"
        Me.btnSuaLoaiPhieu.Size = New System.Drawing.Size(110, 28)
        Me.btnSuaLoaiPhieu.TabIndex = 0
        Me.btnSuaLoaiPhieu.Text = "Sửa loại phiếu"
        Me.btnSuaLoaiPhieu.UseVisualStyleBackColor = True
        '
        'chkChonDonGiaIn
        '
        Me.chkChonDonGiaIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkChonDonGiaIn.AutoSize = True
        Me.chkChonDonGiaIn.Location = New System.Drawing.Point(133, 4)
        Me.chkChonDonGiaIn.Name = "chkChonDonGiaIn"
        Me.chkChonDonGiaIn.Size = New System.Drawing.Size(85, 20)
        Me.chkChonDonGiaIn.TabIndex = 2
        Me.chkChonDonGiaIn.Text = "In giá xuất"
        Me.ttThongTin.SetToolTip(Me.chkChonDonGiaIn, "Tích chọn in đơn giá xuất")
        Me.chkChonDonGiaIn.UseVisualStyleBackColor = True
        '
        'txtsohoadontra
        '
        Me.txtsohoadontra.BackColor = System.Drawing.Color.White
        Me.txtsohoadontra.Location = New System.Drawing.Point(93, 74)
        Me.txtsohoadontra.LrBatBuoc = False
        Me.txtsohoadontra.LrCauLenhNguon = "spgetdsphieunhaphoadoncongnoduoc"
        Me.txtsohoadontra.LrCotGiaTri = "manx"
        Me.txtsohoadontra.LrCotHienThi = "phieunhaphoadon"
        Me.txtsohoadontra.LrCotTimKiem = "phieunhaphoadon"
        Me.txtsohoadontra.LrCotTimKiemEn = "phieunhaphoadon"
        Me.txtsohoadontra.LrCuonChuot = True
        Me.txtsohoadontra.LrDinhDangTieuDe = "sophieu|H=Số phiếu|W=120;sohoadon|H=Hóa đơn|W=FILL"
        Me.txtsohoadontra.LrHienTieuDe = True
        Me.txtsohoadontra.LrKichThuocLuoi = New System.Drawing.Size(260, 155)
        Me.txtsohoadontra.LrTenBang = "duocnhapxuat,duoccongno,duocnhapxuatct"
        Me.txtsohoadontra.Name = "txtsohoadontra"
        Me.txtsohoadontra.ReadOnly = True
        Me.txtsohoadontra.Size = New System.Drawing.Size(257, 22)
        Me.txtsohoadontra.TabIndex = 10
        Me.txtsohoadontra.Tag = resources.GetObject("txtsohoadontra.Tag")
        Me.ttThongTin.SetToolTip(Me.txtsohoadontra, "Người giao")
        '
        'txtloaiphieu
        '
        Me.txtloaiphieu.BackColor = System.Drawing.Color.White
        Me.txtloaiphieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.txtloaiphieu.ForeColor = System.Drawing.Color.Blue
        Me.txtloaiphieu.Location = New System.Drawing.Point(200, 2)
        Me.txtloaiphieu.LrBatBuoc = False
        Me.txtloaiphieu.LrCauLenhNguon = "spgetdmloaiphieu"
        Me.txtloaiphieu.LrCotGiaTri = "maloai"
        Me.txtloaiphieu.LrCotHienThi = "tenloai"
        Me.txtloaiphieu.LrCotTimKiem = "maloai,tenloai"
        Me.txtloaiphieu.LrCotTimKiemEn = "tenloai"
        Me.txtloaiphieu.LrDieuKienLoc = "loai = 1"
        Me.txtloaiphieu.LrDinhDangTieuDe = "maloai|H=Mã|W=30;tenloai|H=Tên|W=FILL"
        Me.txtloaiphieu.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtloaiphieu.LrTenBang = "dmloaiphieu,dmloailydothongke"
        Me.txtloaiphieu.Name = "txtloaiphieu"
        Me.txtloaiphieu.ReadOnly = True
        Me.txtloaiphieu.Size = New System.Drawing.Size(150, 23)
        Me.txtloaiphieu.TabIndex = 1
        Me.txtloaiphieu.Tag = resources.GetObject("txtloaiphieu.Tag")
        Me.ttThongTin.SetToolTip(Me.txtloaiphieu, "Loại phiếu (Dùng để thống kê)")
        '
        'txtnguoigiao
        '
        Me.txtnguoigiao.BackColor = System.Drawing.Color.White
        Me.txtnguoigiao.Location = New System.Drawing.Point(439, 26)
        Me.txtnguoigiao.LrBatBuoc = False
        Me.txtnguoigiao.LrCauLenhNguon = "getdmduocnguoigiao"
        Me.txtnguoigiao.LrCotGiaTri = "nguoigiao"
        Me.txtnguoigiao.LrCotHienThi = "nguoigiao"
        Me.txtnguoigiao.LrCotTimKiem = "nguoigiao"
        Me.txtnguoigiao.LrCotTimKiemEn = "nguoigiao"
        Me.txtnguoigiao.LrDinhDangTieuDe = "nguoigiao|H=Người giao|W=FILL"
        Me.txtnguoigiao.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtnguoigiao.LrNhapTuDo = True
        Me.txtnguoigiao.LrTenBang = "dmduocnguoigiao"
        Me.txtnguoigiao.LrXoDeChon = False
        Me.txtnguoigiao.Name = "txtnguoigiao"
        Me.txtnguoigiao.ReadOnly = True
        Me.txtnguoigiao.Size = New System.Drawing.Size(253, 22)
        Me.txtnguoigiao.TabIndex = 5
        Me.txtnguoigiao.Tag = resources.GetObject("txtnguoigiao.Tag")
        Me.ttThongTin.SetToolTip(Me.txtnguoigiao, "Người giao")
        '
        'txtKhoNhap
        '
        Me.txtKhoNhap.BackColor = System.Drawing.Color.White
        Me.txtKhoNhap.Location = New System.Drawing.Point(765, 98)
        Me.txtKhoNhap.LrCauLenhNguon = "spgetdmkk"
        Me.txtKhoNhap.LrCotGiaTri = "makk"
        Me.txtKhoNhap.LrCotHienThi = "tenkk"
        Me.txtKhoNhap.LrCotTimKiem = "makk,tenkk,sapxep"
        Me.txtKhoNhap.LrCotTimKiemEn = "tenkk"
        Me.txtKhoNhap.LrCuonChuot = True
        Me.txtKhoNhap.LrDieuKienLoc = "khongsudung = 0"
        Me.txtKhoNhap.LrDinhDangTieuDe = "makk|H=Mã|W=40;tenkk|H=Tên|W=FILL"
        Me.txtKhoNhap.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtKhoNhap.Name = "txtKhoNhap"
        Me.txtKhoNhap.ReadOnly = True
        Me.txtKhoNhap.Size = New System.Drawing.Size(223, 22)
        Me.txtKhoNhap.TabIndex = 14
        Me.txtKhoNhap.Tag = resources.GetObject("txtKhoNhap.Tag")
        Me.ttThongTin.SetToolTip(Me.txtKhoNhap, "Người nhận")
        '
        'ucdateNgayPhieu
        '
        Me.ucdateNgayPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.ucdateNgayPhieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucdateNgayPhieu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdateNgayPhieu.Location = New System.Drawing.Point(439, 2)
        Me.ucdateNgayPhieu.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.DayLenUserControlNgay
        Me.ucdateNgayPhieu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdateNgayPhieu.Name = "ucdateNgayPhieu"
        Me.ucdateNgayPhieu.ReadOnly = True
        Me.ucdateNgayPhieu.Size = New System.Drawing.Size(124, 22)
        Me.ucdateNgayPhieu.TabIndex = 2
        Me.ttThongTin.SetToolTip(Me.ucdateNgayPhieu, "Ngày phiếu")
        Me.ucdateNgayPhieu.Value = New Date(CType(0, Long))
        '
        'txtDoiTuong
        '
        Me.txtDoiTuong.BackColor = System.Drawing.Color.White
        Me.txtDoiTuong.Location = New System.Drawing.Point(439, 98)
        Me.txtDoiTuong.LrCauLenhNguon = "getdmdoituong"
        Me.txtDoiTuong.LrCotGiaTri = "madoituong"
        Me.txtDoiTuong.LrCotHienThi = "tendoituong"
        Me.txtDoiTuong.LrCotTimKiem = "madoituong,tendoituong"
        Me.txtDoiTuong.LrCotTimKiemEn = "tendoituong"
        Me.txtDoiTuong.LrCuonChuot = True
        Me.txtDoiTuong.LrDinhDangTieuDe = "madoituong|H=Mã|W=40;tendoituong|H=Tên|W=FILL"
        Me.txtDoiTuong.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtDoiTuong.Name = "txtDoiTuong"
        Me.txtDoiTuong.ReadOnly = True
        Me.txtDoiTuong.Size = New System.Drawing.Size(253, 22)
        Me.txtDoiTuong.TabIndex = 13
        Me.txtDoiTuong.Tag = resources.GetObject("txtDoiTuong.Tag")
        Me.ttThongTin.SetToolTip(Me.txtDoiTuong, "Đối tượng sử dụng" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ví dụ: Có B" &
                "HYT, Không có BHYT (Viện phí)")
        '
        'txtDonViGiao
        '
        Me.txtDonViGiao.BackColor = System.Drawing.Color.White
        Me.txtDonViGiao.Location = New System.Drawing.Point(93, 26)
        Me.txtDonViGiao.LrCauLenhNguon = "spgetdmkkgiaonhan"
        Me.txtDonViGiao.LrCotGiaTri = "makk"
        Me.txtDonViGiao.LrCotHienThi = "tenkk"
        Me.txtDonViGiao.LrCotTimKiem = "makk,tenkk,sapxep"
        Me.txtDonViGiao.LrCotTimKiemEn = "tenkk"
        Me.txtDonViGiao.LrCuonChuot = True
        Me.txtDonViGiao.LrDinhDangTieuDe = "makk|H=Mã|W=40;tenkk|H=Tên|W=FILL"
        Me.txtDonViGiao.LrKichThuocLuoi = New System.Drawing.Size(300, 133)
        Me.txtDonViGiao.LrTenBang = "dmkk,dmduocnguoigiao,dmduocnguoinhan"
        Me.txtDonViGiao.Name = "txtDonViGiao"
        Me.txtDonViGiao.ReadOnly = True
        Me.txtDonViGiao.Size = New System.Drawing.Size(257, 22)
        Me.txtDonViGiao.TabIndex = 3
        Me.txtDonViGiao.Tag = resources.GetObject("txtDonViGiao.Tag")
        Me.ttThongTin.SetToolTip(Me.txtDonViGiao, "Đơn vị giao")
        '
        'txtBoPhanNhan
        '
        Me.txtBoPhanNhan.BackColor = System.Drawing.Color.White
        Me.txtBoPhanNhan.Location = New System.Drawing.Point(93, 50)
        Me.txtBoPhanNhan.LrCauLenhNguon = "spgetdmkkgiaonhan"
        Me.txtBoPhanNhan.LrCotGiaTri = "makk"
        Me.txtBoPhanNhan.LrCotHienThi = "tenkk"
        Me.txtBoPhanNhan.LrCotTimKiem = "makk,tenkk,sapxep"
        Me.txtBoPhanNhan.LrCotTimKiemEn = "tenkk"
        Me.txtBoPhanNhan.LrCuonChuot = True
        Me.txtBoPhanNhan.LrDinhDangTieuDe = "makk|H=Mã|W=40;tenkk|H=Tên|W=FILL"
        Me.txtBoPhanNhan.LrKichThuocLuoi = New System.Drawing.Size(300, 133)
        Me.txtBoPhanNhan.LrTenBang = "dmkk,dmduocnguoigiao,dmduocnguoinhan"
        Me.txtBoPhanNhan.Name = "txtBoPhanNhan"
        Me.txtBoPhanNhan.ReadOnly = True
        Me.txtBoPhanNhan.Size = New System.Drawing.Size(257, 22)
        Me.txtBoPhanNhan.TabIndex = 7
        Me.txtBoPhanNhan.Tag = resources.GetObject("txtBoPhanNhan.Tag")
        Me.ttThongTin.SetToolTip(Me.txtBoPhanNhan, "Bộ phận nhận")
        '
        'gsDanhSach
        '
        Me.gsDanhSach.BackColor = System.Drawing.SystemColors.Window
        Me.gsDanhSach.DataGridView = Me.dgvDSPhieu
        Me.gsDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gsDanhSach.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gsDanhSach.Location = New System.Drawing.Point(0, 0)
        Me.gsDanhSach.Name = "gsDanhSach"
        Me.gsDanhSach.SetGridCurrentCell = False
        Me.gsDanhSach.Size = New System.Drawing.Size(216, 22)
        Me.gsDanhSach.TabIndex = 39
        Me.gsDanhSach.TabStop = False
        Me.gsDanhSach.TargetColumns = "sophieu"
        Me.ttThongTin.SetToolTip(Me.gsDanhSach, "Lọc phiếu trên danh sách")
        Me.gsDanhSach.WatermarkText = "Lọc phiếu..."
        '
        'dgvDSPhieu
        '
        Me.dgvDSPhieu.AllowUserToAddRows = False
        Me.dgvDSPhieu.AllowUserToDeleteRows = False
        Me.dgvDSPhieu.AllowUserToResizeColumns = False
        Me.dgvDSPhieu.AllowUserToResizeRows = False
        Me.dgvDSPhieu.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDSPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDSPhieu.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDSPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dgvDSPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDSPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDSPhieu.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDSPhieu.GridColor = System.Drawing.Color.LightGray
        Me.dgvDSPhieu.Location = New System.Drawing.Point(0, 0)
        Me.dgvDSPhieu.LrDangVaoDong = False
        Me.dgvDSPhieu.LrDangVaoO = False
        Me.dgvDSPhieu.LrDanhSoDong = False
        Me.dgvDSPhieu.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDSPhieu.MultiSelect = False
        Me.dgvDSPhieu.Name = "dgvDSPhieu"
        Me.dgvDSPhieu.ReadOnly = True
        Me.dgvDSPhieu.RowHeadersVisible = False
        Me.dgvDSPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDSPhieu.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDSPhieu.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDSPhieu.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDSPhieu.Size = New System.Drawing.Size(274, 348)
        Me.dgvDSPhieu.TabIndex = 153
        '
        'extbtnLocDS
        '
        Me.extbtnLocDS.Dock = System.Windows.Forms.DockStyle.Right
        '
        'extbtnLocDS.ExPanel
        '
        Me.extbtnLocDS.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.Label18)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multichonbpn)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.Label17)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multichonmahh)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.Label16)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multilocloaidichvu)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.txtLocSoPhieu)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.Label13)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.Label11)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multichondvg)
        Me.extbtnLocDS.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.extbtnLocDS.ExPanel.Location = New System.Drawing.Point(216, 188)
        Me.extbtnLocDS.ExPanel.Name = "ExPanel"
        Me.extbtnLocDS.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.extbtnLocDS.ExPanel.Size = New System.Drawing.Size(554, 250)
        Me.extbtnLocDS.ExPanel.TabIndex = 0
        Me.extbtnLocDS.ExPanelSize = New System.Drawing.Size(554, 250)
        Me.extbtnLocDS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.extbtnLocDS.Location = New System.Drawing.Point(216, 0)
        Me.extbtnLocDS.Name = "extbtnLocDS"
        Me.extbtnLocDS.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.extbtnLocDS.PopupAutoClose = False
        Me.extbtnLocDS.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.extbtnLocDS.Size = New System.Drawing.Size(58, 23)
        Me.extbtnLocDS.SplitImage = CType(resources.GetObject("extbtnLocDS.SplitImage"), System.Drawing.Image)
        Me.extbtnLocDS.TabIndex = 41
        Me.extbtnLocDS.Text = "Lọc..."
        Me.extbtnLocDS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttThongTin.SetToolTip(Me.extbtnLocDS, "Lọc theo nhiều điều kiện")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(3, 53)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(79, 16)
        Me.Label18.TabIndex = 194
        Me.Label18.Text = "Đơn vị nhận:"
        Me.ttThongTin.SetToolTip(Me.Label18, "Chọn bộ phận nhận")
        '
        'multichonbpn
        '
        Me.multichonbpn.GridSearchTargetColums = ""
        Me.multichonbpn.Location = New System.Drawing.Point(87, 50)
        Me.multichonbpn.Name = "multichonbpn"
        Me.multichonbpn.Size = New System.Drawing.Size(465, 22)
        Me.multichonbpn.TabIndex = 186
        Me.multichonbpn.Text = "Không chọn"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(3, 105)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(76, 16)
        Me.Label17.TabIndex = 193
        Me.Label17.Text = "Thuốc - VT:"
        Me.ttThongTin.SetToolTip(Me.Label17, "Chọn Thuốc - Vật tư lọc")
        '
        'multichonmahh
        '
        Me.multichonmahh.GridSearchTargetColums = ""
        Me.multichonmahh.Location = New System.Drawing.Point(87, 102)
        Me.multichonmahh.Name = "multichonmahh"
        Me.multichonmahh.Size = New System.Drawing.Size(465, 22)
        Me.multichonmahh.TabIndex = 189
        Me.multichonmahh.Text = "Không chọn"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.BackColor = System.Drawing.SystemColors.Control
        Me.Label16.Location = New System.Drawing.Point(4, 79)
        Me.Label16.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(70, 16)
        Me.Label16.TabIndex = 192
        Me.Label16.Text = "Danh mục:"
        '
        'multilocloaidichvu
        '
        Me.multilocloaidichvu.AutoText = False
        Me.multilocloaidichvu.GridSearchTargetColums = ""
        Me.multilocloaidichvu.Location = New System.Drawing.Point(87, 74)
        Me.multilocloaidichvu.Name = "multilocloaidichvu"
        Me.multilocloaidichvu.Size = New System.Drawing.Size(265, 26)
        Me.multilocloaidichvu.TabIndex = 188
        Me.multilocloaidichvu.Text = "Loại dịch vụ"
        '
        'txtLocSoPhieu
        '
        Me.txtLocSoPhieu.BackColor = System.Drawing.Color.White
        Me.txtLocSoPhieu.ForeColor = System.Drawing.Color.Red
        Me.txtLocSoPhieu.Location = New System.Drawing.Point(87, 2)
        Me.txtLocSoPhieu.LrBatBuoc = False
        Me.txtLocSoPhieu.LrKichThuocLuoi = New System.Drawing.Size(326, 133)
        Me.txtLocSoPhieu.LrNhapTuDo = True
        Me.txtLocSoPhieu.LrTuDongLaynguon = False
        Me.txtLocSoPhieu.LrXoDeChon = False
        Me.txtLocSoPhieu.Name = "txtLocSoPhieu"
        Me.txtLocSoPhieu.Size = New System.Drawing.Size(265, 22)
        Me.txtLocSoPhieu.TabIndex = 183
        Me.txtLocSoPhieu.Tag = resources.GetObject("txtLocSoPhieu.Tag")
        Me.txtLocSoPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(3, 5)
        Me.Label13.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(63, 16)
        Me.Label13.TabIndex = 190
        Me.Label13.Text = "Số phiếu:"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(3, 29)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(77, 16)
        Me.Label11.TabIndex = 187
        Me.Label11.Text = "Đơn vị giao:"
        Me.ttThongTin.SetToolTip(Me.Label11, "Chọn Đơn vị giao")
        '
        'multichondvg
        '
        Me.multichondvg.GridSearchTargetColums = ""
        Me.multichondvg.Location = New System.Drawing.Point(87, 26)
        Me.multichondvg.Name = "multichondvg"
        Me.multichondvg.Size = New System.Drawing.Size(465, 22)
        Me.multichondvg.TabIndex = 185
        Me.multichondvg.Text = "Không chọn"
        '
        'chkDaDuyet
        '
        Me.chkDaDuyet.AutoSize = True
        Me.chkDaDuyet.CheckedNumber = 0
        Me.chkDaDuyet.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkDaDuyet.Location = New System.Drawing.Point(193, 0)
        Me.chkDaDuyet.Name = "chkDaDuyet"
        Me.chkDaDuyet.Size = New System.Drawing.Size(79, 20)
        Me.chkDaDuyet.TabIndex = 0
        Me.chkDaDuyet.Text = "Đã duyệt"
        Me.ttThongTin.SetToolTip(Me.chkDaDuyet, "Lấy các phiếu đã duyệt")
        Me.chkDaDuyet.UseVisualStyleBackColor = True
        '
        'chkChuaDuyet
        '
        Me.chkChuaDuyet.AutoSize = True
        Me.chkChuaDuyet.CheckedNumber = 0
        Me.chkChuaDuyet.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkChuaDuyet.Location = New System.Drawing.Point(0, 0)
        Me.chkChuaDuyet.Name = "chkChuaDuyet"
        Me.chkChuaDuyet.Size = New System.Drawing.Size(93, 20)
        Me.chkChuaDuyet.TabIndex = 0
        Me.chkChuaDuyet.Text = "Chưa duyệt"
        Me.ttThongTin.SetToolTip(Me.chkChuaDuyet, "Lấy các phiếu chưa duyệt")
        Me.chkChuaDuyet.UseVisualStyleBackColor = True
        '
        'ucngaygioTuNgay
        '
        Me.ucngaygioTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.ucngaygioTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucngaygioTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucngaygioTuNgay.Location = New System.Drawing.Point(35, 0)
        Me.ucngaygioTuNgay.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.DayLenUserControlNgay
        Me.ucngaygioTuNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.gio_ngay_thang
        Me.ucngaygioTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucngaygioTuNgay.Name = "ucngaygioTuNgay"
        Me.ucngaygioTuNgay.Size = New System.Drawing.Size(87, 22)
        Me.ucngaygioTuNgay.TabIndex = 36
        Me.ttThongTin.SetToolTip(Me.ucngaygioTuNgay, "Ngày bắt đầu")
        Me.ucngaygioTuNgay.Value = New Date(CType(0, Long))
        '
        'ucngaygioDenNgay
        '
        Me.ucngaygioDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.ucngaygioDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ucngaygioDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucngaygioDenNgay.Location = New System.Drawing.Point(162, 0)
        Me.ucngaygioDenNgay.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.DayLenUserControlNgay
        Me.ucngaygioDenNgay.LrKieuNhap = LrSystemCore.KieuNhapNgay.gio_ngay_thang
        Me.ucngaygioDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucngaygioDenNgay.Name = "ucngaygioDenNgay"
        Me.ucngaygioDenNgay.Size = New System.Drawing.Size(87, 22)
        Me.ucngaygioDenNgay.TabIndex = 36
        Me.ttThongTin.SetToolTip(Me.ucngaygioDenNgay, "Ngày kết thúc")
        Me.ucngaygioDenNgay.Value = New Date(CType(0, Long))
        '
        'txtmabpnmau
        '
        Me.txtmabpnmau.BackColor = System.Drawing.Color.White
        Me.txtmabpnmau.Location = New System.Drawing.Point(89, 0)
        Me.txtmabpnmau.LrCauLenhNguon = "getdmbpnmau"
        Me.txtmabpnmau.LrCotGiaTri = "mabpnmau"
        Me.txtmabpnmau.LrCotHienThi = "tenbpnmau"
        Me.txtmabpnmau.LrCotTimKiem = "mabpnmau,tenbpnmau"
        Me.txtmabpnmau.LrCotTimKiemEn = "tenbpnmau"
        Me.txtmabpnmau.LrCuonChuot = True
        Me.txtmabpnmau.LrDieuKienLoc = "khongsudung = 0"
        Me.txtmabpnmau.LrDinhDangTieuDe = "mabpnmau|H=Mã|W=40;tenbpnmau|H=Tên|W=FILL"
        Me.txtmabpnmau.LrKichThuocLuoi = New System.Drawing.Size(300, 133)
        Me.txtmabpnmau.LrTenBang = "dmbpnmau"
        Me.txtmabpnmau.Name = "txtmabpnmau"
        Me.txtmabpnmau.ReadOnly = True
        Me.txtmabpnmau.Size = New System.Drawing.Size(253, 22)
        Me.txtmabpnmau.TabIndex = 1
        Me.txtmabpnmau.Tag = resources.GetObject("txtmabpnmau.Tag")
        Me.ttThongTin.SetToolTip(Me.txtmabpnmau, "Đơn vị giao")
        '
        'txtnguonthuoc
        '
        Me.txtnguonthuoc.BackColor = System.Drawing.Color.White
        Me.txtnguonthuoc.Location = New System.Drawing.Point(93, 122)
        Me.txtnguonthuoc.LrCauLenhNguon = "getdmnguonthuoc"
        Me.txtnguonthuoc.LrCotGiaTri = "manguonthuoc"
        Me.txtnguonthuoc.LrCotHienThi = "tennguonthuoc"
        Me.txtnguonthuoc.LrCotTimKiem = "manguonthuoc,tennguonthuoc"
        Me.txtnguonthuoc.LrCotTimKiemEn = "tennguonthuoc"
        Me.txtnguonthuoc.LrCuonChuot = True
        Me.txtnguonthuoc.LrDinhDangTieuDe = "manguonthuoc|H=Mã|W=40;tennguonthuoc|H=Tên|W=FILL"
        Me.txtnguonthuoc.LrKichThuocLuoi = New System.Drawing.Size(279, 133)
        Me.txtnguonthuoc.LrTenBang = "dmnguonthuoc"
        Me.txtnguonthuoc.Name = "txtnguonthuoc"
        Me.txtnguonthuoc.ReadOnly = True
        Me.txtnguonthuoc.Size = New System.Drawing.Size(257, 22)
        Me.txtnguonthuoc.TabIndex = 46
        Me.txtnguonthuoc.Tag = resources.GetObject("txtnguonthuoc.Tag")
        Me.ttThongTin.SetToolTip(Me.txtnguonthuoc, "Nguồn nhập hàng")
        '
        'panDortalorPhieu
        '
        Me.panDortalorPhieu.BackColor = System.Drawing.Color.WhiteSmoke
        Me.panDortalorPhieu.Controls.Add(Me.txtnguonthuoc)
        Me.panDortalorPhieu.Controls.Add(Me.lblnguonthuoc)
        Me.panDortalorPhieu.Controls.Add(Me.panSoPhieuDTMau)
        Me.panDortalorPhieu.Controls.Add(Me.txtsohoadontra)
        Me.panDortalorPhieu.Controls.Add(Me.Label4)
        Me.panDortalorPhieu.Controls.Add(Me.btnSuaNgay)
        Me.panDortalorPhieu.Controls.Add(Me.txtghichu)
        Me.panDortalorPhieu.Controls.Add(Me.Label3)
        Me.panDortalorPhieu.Controls.Add(Me.txtloaiphieu)
        Me.panDortalorPhieu.Controls.Add(Me.txtSoPhieu)
        Me.panDortalorPhieu.Controls.Add(Me.txtnguoinhan)
        Me.panDortalorPhieu.Controls.Add(Me.txtDiaDiem)
        Me.panDortalorPhieu.Controls.Add(Me.txtNoiDung)
        Me.panDortalorPhieu.Controls.Add(Me.txtnguoigiao)
        Me.panDortalorPhieu.Controls.Add(Me.txtKhoNhap)
        Me.panDortalorPhieu.Controls.Add(Me.ucdateNgayPhieu)
        Me.panDortalorPhieu.Controls.Add(Me.txtDoiTuong)
        Me.panDortalorPhieu.Controls.Add(Me.txtDonViGiao)
        Me.panDortalorPhieu.Controls.Add(Me.txtBoPhanNhan)
        Me.panDortalorPhieu.Controls.Add(Me.labelDiaDiem)
        Me.panDortalorPhieu.Controls.Add(Me.labmadt)
        Me.panDortalorPhieu.Controls.Add(Me.labmakk)
        Me.panDortalorPhieu.Controls.Add(Me.labelNguoiNhan)
        Me.panDortalorPhieu.Controls.Add(Me.labmabpn)
        Me.panDortalorPhieu.Controls.Add(Me.labelNguoiGiao)
        Me.panDortalorPhieu.Controls.Add(Me.labmadvg)
        Me.panDortalorPhieu.Controls.Add(Me.labelNoiDung)
        Me.panDortalorPhieu.Controls.Add(Me.labelNgay)
        Me.panDortalorPhieu.Controls.Add(Me.labelSoPhieu)
        Me.panDortalorPhieu.Controls.Add(Me.txtmanx)
        Me.panDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.panDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.panDortalorPhieu.Name = "panDortalorPhieu"
        Me.panDortalorPhieu.Size = New System.Drawing.Size(989, 147)
        Me.panDortalorPhieu.TabIndex = 1
        '
        'lblnguonthuoc
        '
        Me.lblnguonthuoc.AutoSize = True
        Me.lblnguonthuoc.Location = New System.Drawing.Point(3, 125)
        Me.lblnguonthuoc.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblnguonthuoc.Name = "lblnguonthuoc"
        Me.lblnguonthuoc.Size = New System.Drawing.Size(85, 16)
        Me.lblnguonthuoc.TabIndex = 45
        Me.lblnguonthuoc.Text = "Nguồn thuốc:"
        '
        'panSoPhieuDTMau
        '
        Me.panSoPhieuDTMau.Controls.Add(Me.txtmabpnmau)
        Me.panSoPhieuDTMau.Controls.Add(Me.Label6)
        Me.panSoPhieuDTMau.Controls.Add(Me.txtSoPhieuDTMau)
        Me.panSoPhieuDTMau.Controls.Add(Me.Label5)
        Me.panSoPhieuDTMau.Location = New System.Drawing.Point(350, 74)
        Me.panSoPhieuDTMau.Name = "panSoPhieuDTMau"
        Me.panSoPhieuDTMau.Size = New System.Drawing.Size(638, 22)
        Me.panSoPhieuDTMau.TabIndex = 11
        Me.panSoPhieuDTMau.Visible = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 3)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Xuất về:"
        '
        'txtSoPhieuDTMau
        '
        Me.txtSoPhieuDTMau.BackColor = System.Drawing.Color.White
        Me.txtSoPhieuDTMau.Location = New System.Drawing.Point(415, 0)
        Me.txtSoPhieuDTMau.LrBatBuoc = False
        Me.txtSoPhieuDTMau.LrKichThuocLuoi = New System.Drawing.Size(300, 133)
        Me.txtSoPhieuDTMau.LrNhapTuDo = True
        Me.txtSoPhieuDTMau.LrTuDongLaynguon = False
        Me.txtSoPhieuDTMau.LrXoDeChon = False
        Me.txtSoPhieuDTMau.Name = "txtSoPhieuDTMau"
        Me.txtSoPhieuDTMau.ReadOnly = True
        Me.txtSoPhieuDTMau.Size = New System.Drawing.Size(223, 22)
        Me.txtSoPhieuDTMau.TabIndex = 3
        Me.txtSoPhieuDTMau.Tag = resources.GetObject("txtSoPhieuDTMau.Tag")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(344, 3)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(58, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "DT máu:"
        '
        'txtghichu
        '
        Me.txtghichu.BackColor = System.Drawing.Color.White
        Me.txtghichu.Location = New System.Drawing.Point(765, 50)
        Me.txtghichu.LrBatBuoc = False
        Me.txtghichu.LrKichThuocLuoi = New System.Drawing.Size(300, 133)
        Me.txtghichu.LrNhapTuDo = True
        Me.txtghichu.LrTuDongLaynguon = False
        Me.txtghichu.LrXoDeChon = False
        Me.txtghichu.Name = "txtghichu"
        Me.txtghichu.ReadOnly = True
        Me.txtghichu.Size = New System.Drawing.Size(223, 22)
        Me.txtghichu.TabIndex = 9
        Me.txtghichu.Tag = resources.GetObject("txtghichu.Tag")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(694, 53)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 40
        Me.Label3.Text = "Ghi chú:"
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.BackColor = System.Drawing.Color.White
        Me.txtSoPhieu.ForeColor = System.Drawing.Color.Red
        Me.txtSoPhieu.Location = New System.Drawing.Point(93, 2)
        Me.txtSoPhieu.LrBatBuoc = False
        Me.txtSoPhieu.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtSoPhieu.LrNhapTuDo = True
        Me.txtSoPhieu.LrTuDongLaynguon = False
        Me.txtSoPhieu.LrXoDeChon = False
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(105, 22)
        Me.txtSoPhieu.TabIndex = 0
        Me.txtSoPhieu.Tag = resources.GetObject("txtSoPhieu.Tag")
        Me.txtSoPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtnguoinhan
        '
        Me.txtnguoinhan.BackColor = System.Drawing.Color.White
        Me.txtnguoinhan.Location = New System.Drawing.Point(439, 50)
        Me.txtnguoinhan.LrBatBuoc = False
        Me.txtnguoinhan.LrCauLenhNguon = "getdmduocnguoinhan"
        Me.txtnguoinhan.LrCotGiaTri = "nguoinhan"
        Me.txtnguoinhan.LrCotHienThi = "nguoinhan"
        Me.txtnguoinhan.LrCotTimKiem = "nguoinhan"
        Me.txtnguoinhan.LrCotTimKiemEn = "nguoinhan"
        Me.txtnguoinhan.LrDinhDangTieuDe = "nguoinhan|H=Người nhận|W=FILL"
        Me.txtnguoinhan.LrKichThuocLuoi = New System.Drawing.Size(260, 133)
        Me.txtnguoinhan.LrNhapTuDo = True
        Me.txtnguoinhan.LrTenBang = "dmduocnguoinhan"
        Me.txtnguoinhan.LrXoDeChon = False
        Me.txtnguoinhan.Name = "txtnguoinhan"
        Me.txtnguoinhan.ReadOnly = True
        Me.txtnguoinhan.Size = New System.Drawing.Size(253, 22)
        Me.txtnguoinhan.TabIndex = 8
        Me.txtnguoinhan.Tag = resources.GetObject("txtnguoinhan.Tag")
        '
        'txtDiaDiem
        '
        Me.txtDiaDiem.BackColor = System.Drawing.Color.White
        Me.txtDiaDiem.Location = New System.Drawing.Point(93, 98)
        Me.txtDiaDiem.LrBatBuoc = False
        Me.txtDiaDiem.LrKichThuocLuoi = New System.Drawing.Size(300, 133)
        Me.txtDiaDiem.LrNhapTuDo = True
        Me.txtDiaDiem.LrTuDongLaynguon = False
        Me.txtDiaDiem.LrXoDeChon = False
        Me.txtDiaDiem.Name = "txtDiaDiem"
        Me.txtDiaDiem.ReadOnly = True
        Me.txtDiaDiem.Size = New System.Drawing.Size(257, 22)
        Me.txtDiaDiem.TabIndex = 12
        Me.txtDiaDiem.Tag = resources.GetObject("txtDiaDiem.Tag")
        '
        'txtNoiDung
        '
        Me.txtNoiDung.BackColor = System.Drawing.Color.White
        Me.txtNoiDung.Location = New System.Drawing.Point(765, 26)
        Me.txtNoiDung.LrBatBuoc = False
        Me.txtNoiDung.LrKichThuocLuoi = New System.Drawing.Size(300, 133)
        Me.txtNoiDung.LrNhapTuDo = True
        Me.txtNoiDung.LrTuDongLaynguon = False
        Me.txtNoiDung.LrXoDeChon = False
        Me.txtNoiDung.Name = "txtNoiDung"
        Me.txtNoiDung.ReadOnly = True
        Me.txtNoiDung.Size = New System.Drawing.Size(223, 22)
        Me.txtNoiDung.TabIndex = 6
        Me.txtNoiDung.Tag = resources.GetObject("txtNoiDung.Tag")
        '
        'labelDiaDiem
        '
        Me.labelDiaDiem.AutoSize = True
        Me.labelDiaDiem.Location = New System.Drawing.Point(3, 101)
        Me.labelDiaDiem.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelDiaDiem.Name = "labelDiaDiem"
        Me.labelDiaDiem.Size = New System.Drawing.Size(63, 16)
        Me.labelDiaDiem.TabIndex = 31
        Me.labelDiaDiem.Text = "Địa điểm:"
        '
        'labmadt
        '
        Me.labmadt.AutoSize = True
        Me.labmadt.Location = New System.Drawing.Point(352, 102)
        Me.labmadt.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labmadt.Name = "labmadt"
        Me.labmadt.Size = New System.Drawing.Size(66, 16)
        Me.labmadt.TabIndex = 30
        Me.labmadt.Text = "Đối tượng:"
        '
        'labmakk
        '
        Me.labmakk.AutoSize = True
        Me.labmakk.Location = New System.Drawing.Point(694, 101)
        Me.labmakk.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labmakk.Name = "labmakk"
        Me.labmakk.Size = New System.Drawing.Size(60, 16)
        Me.labmakk.TabIndex = 29
        Me.labmakk.Text = "Kho xuất:"
        '
        'labelNguoiNhan
        '
        Me.labelNguoiNhan.AutoSize = True
        Me.labelNguoiNhan.Location = New System.Drawing.Point(352, 53)
        Me.labelNguoiNhan.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelNguoiNhan.Name = "labelNguoiNhan"
        Me.labelNguoiNhan.Size = New System.Drawing.Size(78, 16)
        Me.labelNguoiNhan.TabIndex = 24
        Me.labelNguoiNhan.Text = "Người nhận:"
        '
        'labmabpn
        '
        Me.labmabpn.AutoSize = True
        Me.labmabpn.Location = New System.Drawing.Point(3, 53)
        Me.labmabpn.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labmabpn.Name = "labmabpn"
        Me.labmabpn.Size = New System.Drawing.Size(79, 16)
        Me.labmabpn.TabIndex = 33
        Me.labmabpn.Text = "Đơn vị nhận:"
        '
        'labelNguoiGiao
        '
        Me.labelNguoiGiao.AutoSize = True
        Me.labelNguoiGiao.Location = New System.Drawing.Point(352, 30)
        Me.labelNguoiGiao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelNguoiGiao.Name = "labelNguoiGiao"
        Me.labelNguoiGiao.Size = New System.Drawing.Size(76, 16)
        Me.labelNguoiGiao.TabIndex = 17
        Me.labelNguoiGiao.Text = "Người giao:"
        '
        'labmadvg
        '
        Me.labmadvg.AutoSize = True
        Me.labmadvg.Location = New System.Drawing.Point(3, 29)
        Me.labmadvg.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labmadvg.Name = "labmadvg"
        Me.labmadvg.Size = New System.Drawing.Size(77, 16)
        Me.labmadvg.TabIndex = 27
        Me.labmadvg.Text = "Đơn vị giao:"
        '
        'labelNoiDung
        '
        Me.labelNoiDung.AutoSize = True
        Me.labelNoiDung.Location = New System.Drawing.Point(694, 29)
        Me.labelNoiDung.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelNoiDung.Name = "labelNoiDung"
        Me.labelNoiDung.Size = New System.Drawing.Size(64, 16)
        Me.labelNoiDung.TabIndex = 23
        Me.labelNoiDung.Text = "Nội dung:"
        '
        'labelNgay
        '
        Me.labelNgay.AutoSize = True
        Me.labelNgay.Location = New System.Drawing.Point(352, 5)
        Me.labelNgay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelNgay.Name = "labelNgay"
        Me.labelNgay.Size = New System.Drawing.Size(43, 16)
        Me.labelNgay.TabIndex = 19
        Me.labelNgay.Text = "Ngày:"
        '
        'labelSoPhieu
        '
        Me.labelSoPhieu.AutoSize = True
        Me.labelSoPhieu.Location = New System.Drawing.Point(3, 5)
        Me.labelSoPhieu.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labelSoPhieu.Name = "labelSoPhieu"
        Me.labelSoPhieu.Size = New System.Drawing.Size(63, 16)
        Me.labelSoPhieu.TabIndex = 32
        Me.labelSoPhieu.Text = "Số phiếu:"
        '
        'txtmanx
        '
        Me.txtmanx.BackColor = System.Drawing.Color.White
        Me.txtmanx.Location = New System.Drawing.Point(82, 2)
        Me.txtmanx.Name = "txtmanx"
        Me.txtmanx.Size = New System.Drawing.Size(10, 22)
        Me.txtmanx.TabIndex = 35
        Me.txtmanx.Visible = False
        '
        'panbtn
        '
        Me.panbtn.Controls.Add(Me.pankyso)
        Me.panbtn.Controls.Add(Me.exbtnXuTri)
        Me.panbtn.Controls.Add(Me.btnThem)
        Me.panbtn.Controls.Add(Me.btnSua)
        Me.panbtn.Controls.Add(Me.btnLuu)
        Me.panbtn.Controls.Add(Me.btnXoa)
        Me.panbtn.Controls.Add(Me.btnDuyet)
        Me.panbtn.Controls.Add(Me.btnInPhieuXuat)
        Me.panbtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panbtn.Location = New System.Drawing.Point(0, 0)
        Me.panbtn.Name = "panbtn"
        Me.panbtn.Size = New System.Drawing.Size(882, 30)
        Me.panbtn.TabIndex = 2
        '
        'pankyso
        '
        Me.pankyso.Controls.Add(Me.picKySo)
        Me.pankyso.Dock = System.Windows.Forms.DockStyle.Left
        Me.pankyso.Location = New System.Drawing.Point(216, 0)
        Me.pankyso.Name = "pankyso"
        Me.pankyso.Size = New System.Drawing.Size(29, 30)
        Me.pankyso.TabIndex = 191
        '
        'picKySo
        '
        Me.picKySo.Image = Global.My.Resources.Resources.Unlock
        Me.picKySo.Location = New System.Drawing.Point(6, 6)
        Me.picKySo.Name = "picKySo"
        Me.picKySo.Size = New System.Drawing.Size(16, 17)
        Me.picKySo.TabIndex = 542
        Me.picKySo.TabStop = False
        '
        'exbtnXuTri
        '
        Me.exbtnXuTri.Dock = System.Windows.Forms.DockStyle.Left
        '
        'exbtnXuTri.ExPanel
        '
        Me.exbtnXuTri.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.exbtnXuTri.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.exbtnXuTri.ExPanel.Location = New System.Drawing.Point(417, 295)
        Me.exbtnXuTri.ExPanel.Name = "ExPanel"
        Me.exbtnXuTri.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.exbtnXuTri.ExPanel.Size = New System.Drawing.Size(208, 136)
        Me.exbtnXuTri.ExPanel.TabIndex = 0
        Me.exbtnXuTri.ExPanelSize = New System.Drawing.Size(208, 136)
        Me.exbtnXuTri.Image = Global.My.Resources.Resources.magic
        Me.exbtnXuTri.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.exbtnXuTri.Location = New System.Drawing.Point(142, 0)
        Me.exbtnXuTri.Name = "exbtnXuTri"
        Me.exbtnXuTri.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.exbtnXuTri.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.exbtnXuTri.Size = New System.Drawing.Size(74, 30)
        Me.exbtnXuTri.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.exbtnXuTri.TabIndex = 192
        Me.exbtnXuTri.Text = "Xử trí"
        Me.exbtnXuTri.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnInPhieuXuat
        '
        '
        'btnInPhieuXuat.CheckInLuon
        '
        Me.btnInPhieuXuat.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuXuat.CheckInLuon.AutoSize = True
        Me.btnInPhieuXuat.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnInPhieuXuat.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieuXuat.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieuXuat.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieuXuat.CheckInLuon.TabIndex = 0
        Me.btnInPhieuXuat.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieuXuat.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInPhieuXuat.CheckMacDinh
        '
        Me.btnInPhieuXuat.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuXuat.CheckMacDinh.AutoSize = True
        Me.btnInPhieuXuat.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnInPhieuXuat.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieuXuat.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieuXuat.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhieuXuat.CheckMacDinh.TabIndex = 0
        Me.btnInPhieuXuat.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieuXuat.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieuXuat.chkInLuon = Me.btnInPhieuXuat.CheckInLuon
        Me.btnInPhieuXuat.Dock = System.Windows.Forms.DockStyle.Right
        '
        'btnInPhieuXuat.ExPanel
        '
        Me.btnInPhieuXuat.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieuXuat.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnInPhieuXuat.ExPanel.Location = New System.Drawing.Point(889, 181)
        Me.btnInPhieuXuat.ExPanel.Name = "ExPanel"
        Me.btnInPhieuXuat.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieuXuat.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieuXuat.ExPanel.TabIndex = 0
        Me.btnInPhieuXuat.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        '
        'btnInPhieuXuat.FlowPanelCheck
        '
        Me.btnInPhieuXuat.FlowPanelCheck.AutoSize = True
        Me.btnInPhieuXuat.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieuXuat.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieuXuat.FlowPanelCheck.Location = New System.Drawing.Point(150, 0)
        Me.btnInPhieuXuat.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieuXuat.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
        Me.btnInPhieuXuat.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieuXuat.FlowPanelCheck.WrapContents = False
        '
        'btnInPhieuXuat.FlowPanelSettings
        '
        Me.btnInPhieuXuat.FlowPanelSettings.AutoSize = True
        Me.btnInPhieuXuat.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieuXuat.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieuXuat.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieuXuat.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieuXuat.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnInPhieuXuat.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieuXuat.FlowPanelSettings.WrapContents = False
        Me.btnInPhieuXuat.Image = Global.My.Resources.Resources.Print
        Me.btnInPhieuXuat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieuXuat.KeyMauIn = "Rpt_DuocXuatKho"
        Me.btnInPhieuXuat.KeyMIni = "btnInDuocPhieuXuatKho"
        '
        'btnInPhieuXuat.LinkLeGiay
        '
        Me.btnInPhieuXuat.LinkLeGiay.AutoSize = True
        Me.btnInPhieuXuat.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieuXuat.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuXuat.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieuXuat.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieuXuat.LinkLeGiay.TabIndex = 0
        Me.btnInPhieuXuat.LinkLeGiay.TabStop = True
        Me.btnInPhieuXuat.LinkLeGiay.Text = "LG"
        '
        'btnInPhieuXuat.LinkLichSu
        '
        Me.btnInPhieuXuat.LinkLichSu.AutoSize = True
        Me.btnInPhieuXuat.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInPhieuXuat.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuXuat.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieuXuat.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuXuat.LinkLichSu.TabIndex = 0
        Me.btnInPhieuXuat.LinkLichSu.TabStop = True
        Me.btnInPhieuXuat.LinkLichSu.Text = "LS"
        '
        'btnInPhieuXuat.LinkThietLap
        '
        Me.btnInPhieuXuat.LinkThietLap.AutoSize = True
        Me.btnInPhieuXuat.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInPhieuXuat.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuXuat.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieuXuat.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuXuat.LinkThietLap.TabIndex = 0
        Me.btnInPhieuXuat.LinkThietLap.TabStop = True
        Me.btnInPhieuXuat.LinkThietLap.Text = "TL"
        Me.btnInPhieuXuat.Location = New System.Drawing.Point(777, 0)
        Me.btnInPhieuXuat.Name = "btnInPhieuXuat"
        Me.btnInPhieuXuat.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnInPhieuXuat.PanelFooter
        '
        Me.btnInPhieuXuat.PanelFooter.Controls.Add(Me.chkChonDonGiaIn)
        Me.btnInPhieuXuat.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInPhieuXuat.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieuXuat.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieuXuat.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnInPhieuXuat.PanelFooter.TabIndex = 0
        '
        'btnInPhieuXuat.PanelHeader
        '
        Me.btnInPhieuXuat.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieuXuat.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieuXuat.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieuXuat.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInPhieuXuat.PanelHeader.TabIndex = 0
        '
        'btnInPhieuXuat.PanelLeft
        '
        Me.btnInPhieuXuat.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieuXuat.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieuXuat.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieuXuat.PanelLeft.TabIndex = 0
        '
        'btnInPhieuXuat.PanelOptions
        '
        Me.btnInPhieuXuat.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieuXuat.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieuXuat.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieuXuat.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnInPhieuXuat.PanelOptions.TabIndex = 0
        '
        'btnInPhieuXuat.PanelRight
        '
        Me.btnInPhieuXuat.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieuXuat.PanelRight.Name = "PnlRight"
        Me.btnInPhieuXuat.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieuXuat.PanelRight.TabIndex = 1
        Me.btnInPhieuXuat.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuXuat.PopupAutoHide = LrSystemCore.PopupAutoHides.OnLostFocusNPressEscape
        Me.btnInPhieuXuat.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuXuat.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BelowRight
        Me.btnInPhieuXuat.Size = New System.Drawing.Size(105, 30)
        Me.btnInPhieuXuat.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnInPhieuXuat.TabIndex = 7
        Me.btnInPhieuXuat.Text = "&In phiếu"
        Me.btnInPhieuXuat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'grslaytienichthuoc
        '
        Me.grslaytienichthuoc.BackColor = System.Drawing.SystemColors.Window
        Me.grslaytienichthuoc.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grslaytienichthuoc.Location = New System.Drawing.Point(258, 1)
        Me.grslaytienichthuoc.Name = "grslaytienichthuoc"
        Me.grslaytienichthuoc.SetGridCurrentCell = False
        Me.grslaytienichthuoc.Size = New System.Drawing.Size(68, 22)
        Me.grslaytienichthuoc.TabIndex = 188
        Me.grslaytienichthuoc.TabStop = False
        Me.grslaytienichthuoc.Visible = False
        Me.grslaytienichthuoc.WatermarkText = ""
        '
        'panbtnAll
        '
        Me.panbtnAll.Controls.Add(Me.panbtn)
        Me.panbtnAll.Controls.Add(Me.btnThoat)
        Me.panbtnAll.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panbtnAll.Location = New System.Drawing.Point(0, 284)
        Me.panbtnAll.Name = "panbtnAll"
        Me.panbtnAll.Size = New System.Drawing.Size(989, 30)
        Me.panbtnAll.TabIndex = 37
        '
        'dgvChiTietPhieu
        '
        Me.dgvChiTietPhieu.AllowUserToAddRows = False
        Me.dgvChiTietPhieu.AllowUserToDeleteRows = False
        Me.dgvChiTietPhieu.AllowUserToResizeColumns = False
        Me.dgvChiTietPhieu.AllowUserToResizeRows = False
        Me.dgvChiTietPhieu.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvChiTietPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvChiTietPhieu.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        Me.dgvChiTietPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChiTietPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChiTietPhieu.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvChiTietPhieu.GridColor = System.Drawing.Color.LightGray
        Me.dgvChiTietPhieu.Location = New System.Drawing.Point(0, 28)
        Me.dgvChiTietPhieu.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvChiTietPhieu.MultiSelect = False
        Me.dgvChiTietPhieu.Name = "dgvChiTietPhieu"
        Me.dgvChiTietPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvChiTietPhieu.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvChiTietPhieu.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvChiTietPhieu.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvChiTietPhieu.Size = New System.Drawing.Size(989, 231)
        Me.dgvChiTietPhieu.TabIndex = 169
        '
        'picChitietInfo
        '
        Me.picChitietInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picChitietInfo.BackColor = System.Drawing.Color.LightGray
        Me.picChitietInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picChitietInfo.Image = Global.My.Resources.Resources.KiemTra
        Me.picChitietInfo.Location = New System.Drawing.Point(967, 2)
        Me.picChitietInfo.Name = "picChitietInfo"
        Me.picChitietInfo.Size = New System.Drawing.Size(21, 19)
        Me.picChitietInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picChitietInfo.TabIndex = 174
        Me.picChitietInfo.TabStop = False
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.btnLamTuoiDS)
        Me.Panel9.Controls.Add(Me.ucngaygioTuNgay)
        Me.Panel9.Controls.Add(Me.labDSTuNgay)
        Me.Panel9.Controls.Add(Me.ucngaygioDenNgay)
        Me.Panel9.Controls.Add(Me.labDSDenNgay)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel9.Location = New System.Drawing.Point(0, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(274, 22)
        Me.Panel9.TabIndex = 2
        '
        'labDSTuNgay
        '
        Me.labDSTuNgay.AutoSize = True
        Me.labDSTuNgay.Location = New System.Drawing.Point(4, 3)
        Me.labDSTuNgay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.labDSTuNgay.Name = "labDSTuNgay"
        Me.labDSTuNgay.Size = New System.Drawing.Size(26, 16)
        Me.labDSTuNgay.TabIndex = 31
        Me.labDSTuNgay.Text = "Từ:"
        '
        'labDSDenNgay
        '
        Me.labDSDenNgay.AutoSize = True
        Me.labDSDenNgay.Location = New System.Drawing.Point(124, 2)
        Me.labDSDenNgay.Margin = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.labDSDenNgay.Name = "labDSDenNgay"
        Me.labDSDenNgay.Size = New System.Drawing.Size(33, 16)
        Me.labDSDenNgay.TabIndex = 31
        Me.labDSDenNgay.Text = "đến:"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gray
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label1.Location = New System.Drawing.Point(274, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(1, 461)
        Me.Label1.TabIndex = 3
        '
        'panChiTiet
        '
        Me.panChiTiet.Controls.Add(Me.PanChiTietPhieu)
        Me.panChiTiet.Controls.Add(Me.panDortalorPhieu)
        Me.panChiTiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panChiTiet.Location = New System.Drawing.Point(275, 0)
        Me.panChiTiet.Name = "panChiTiet"
        Me.panChiTiet.Size = New System.Drawing.Size(989, 461)
        Me.panChiTiet.TabIndex = 3
        '
        'PanChiTietPhieu
        '
        Me.PanChiTietPhieu.Controls.Add(Me.btngoimau)
        Me.PanChiTietPhieu.Controls.Add(Me.multiloaidichvu)
        Me.PanChiTietPhieu.Controls.Add(Me.chkhiendongiaban)
        Me.PanChiTietPhieu.Controls.Add(Me.picMoKhoaPhieu)
        Me.PanChiTietPhieu.Controls.Add(Me.picXoaDong)
        Me.PanChiTietPhieu.Controls.Add(Me.lnkNhapTuFile)
        Me.PanChiTietPhieu.Controls.Add(Me.dgvLookUp)
        Me.PanChiTietPhieu.Controls.Add(Me.dgvChiTietPhieu)
        Me.PanChiTietPhieu.Controls.Add(Me.picChitietInfo)
        Me.PanChiTietPhieu.Controls.Add(Me.labStatus)
        Me.PanChiTietPhieu.Controls.Add(Me.labTTChiTietPhieu)
        Me.PanChiTietPhieu.Controls.Add(Me.panThongTinTongHop)
        Me.PanChiTietPhieu.Controls.Add(Me.panbtnAll)
        Me.PanChiTietPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanChiTietPhieu.Location = New System.Drawing.Point(0, 147)
        Me.PanChiTietPhieu.Name = "PanChiTietPhieu"
        Me.PanChiTietPhieu.Size = New System.Drawing.Size(989, 314)
        Me.PanChiTietPhieu.TabIndex = 1
        '
        'btngoimau
        '
        Me.btngoimau.Location = New System.Drawing.Point(340, 0)
        Me.btngoimau.Name = "btngoimau"
        Me.btngoimau.Size = New System.Drawing.Size(106, 27)
        Me.btngoimau.TabIndex = 191
        Me.btngoimau.Text = "Chọn gói máu"
        Me.btngoimau.UseVisualStyleBackColor = True
        '
        'multiloaidichvu
        '
        Me.multiloaidichvu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.multiloaidichvu.AutoText = False
        Me.multiloaidichvu.GridSearchTargetColums = ""
        Me.multiloaidichvu.Location = New System.Drawing.Point(769, -2)
        Me.multiloaidichvu.Name = "multiloaidichvu"
        Me.multiloaidichvu.Size = New System.Drawing.Size(192, 26)
        Me.multiloaidichvu.TabIndex = 190
        Me.multiloaidichvu.Text = "Loại dịch vụ"
        '
        'picMoKhoaPhieu
        '
        Me.picMoKhoaPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picMoKhoaPhieu.BackColor = System.Drawing.Color.LightGray
        Me.picMoKhoaPhieu.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picMoKhoaPhieu.Image = Global.My.Resources.Resources.FlagOff
        Me.picMoKhoaPhieu.Location = New System.Drawing.Point(510, 2)
        Me.picMoKhoaPhieu.Name = "picMoKhoaPhieu"
        Me.picMoKhoaPhieu.Size = New System.Drawing.Size(19, 19)
        Me.picMoKhoaPhieu.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picMoKhoaPhieu.TabIndex = 183
        Me.picMoKhoaPhieu.TabStop = False
        '
        'dgvLookUp
        '
        Me.dgvLookUp.AllowUserToAddRows = False
        Me.dgvLookUp.AllowUserToDeleteRows = False
        Me.dgvLookUp.AllowUserToResizeRows = False
        Me.dgvLookUp.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvLookUp.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLookUp.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvLookUp.EnableHeadersVisualStyles = False
        Me.dgvLookUp.Location = New System.Drawing.Point(588, 19)
        Me.dgvLookUp.MultiSelect = False
        Me.dgvLookUp.Name = "dgvLookUp"
        Me.dgvLookUp.ReadOnly = True
        Me.dgvLookUp.RowHeadersVisible = False
        Me.dgvLookUp.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLookUp.Size = New System.Drawing.Size(67, 50)
        Me.dgvLookUp.TabIndex = 172
        Me.dgvLookUp.Visible = False
        '
        'labStatus
        '
        Me.labStatus.AutoSize = True
        Me.labStatus.BackColor = System.Drawing.Color.LightGray
        Me.labStatus.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labStatus.ForeColor = System.Drawing.Color.Red
        Me.labStatus.Location = New System.Drawing.Point(119, 4)
        Me.labStatus.Name = "labStatus"
        Me.labStatus.Size = New System.Drawing.Size(95, 16)
        Me.labStatus.TabIndex = 167
        Me.labStatus.Text = "lab Trạng thái"
        Me.labStatus.Visible = False
        '
        'labTTChiTietPhieu
        '
        Me.labTTChiTietPhieu.BackColor = System.Drawing.Color.LightGray
        Me.labTTChiTietPhieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.labTTChiTietPhieu.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labTTChiTietPhieu.ForeColor = System.Drawing.Color.Black
        Me.labTTChiTietPhieu.Location = New System.Drawing.Point(0, 0)
        Me.labTTChiTietPhieu.Name = "labTTChiTietPhieu"
        Me.labTTChiTietPhieu.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.labTTChiTietPhieu.Size = New System.Drawing.Size(989, 28)
        Me.labTTChiTietPhieu.TabIndex = 168
        Me.labTTChiTietPhieu.Text = "CHI TIẾT PHIẾU"
        '
        'panThongTinTongHop
        '
        Me.panThongTinTongHop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panThongTinTongHop.Controls.Add(Me.gsChiTiet)
        Me.panThongTinTongHop.Controls.Add(Me.labtongtienxuat)
        Me.panThongTinTongHop.Controls.Add(Me.grslaytienichthuoc)
        Me.panThongTinTongHop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panThongTinTongHop.Location = New System.Drawing.Point(0, 259)
        Me.panThongTinTongHop.Name = "panThongTinTongHop"
        Me.panThongTinTongHop.Size = New System.Drawing.Size(989, 25)
        Me.panThongTinTongHop.TabIndex = 2
        '
        'gsChiTiet
        '
        Me.gsChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.gsChiTiet.DataGridView = Me.dgvChiTietPhieu
        Me.gsChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gsChiTiet.Location = New System.Drawing.Point(0, 1)
        Me.gsChiTiet.Name = "gsChiTiet"
        Me.gsChiTiet.SetGridCurrentCell = False
        Me.gsChiTiet.Size = New System.Drawing.Size(257, 22)
        Me.gsChiTiet.TabIndex = 38
        Me.gsChiTiet.TabStop = False
        Me.gsChiTiet.TargetColumns = "maview, tenhh"
        Me.gsChiTiet.WatermarkText = "Lọc thuốc, vật tư trên phiếu..."
        '
        'panDS
        '
        Me.panDS.Controls.Add(Me.panDSPhieu)
        Me.panDS.Controls.Add(Me.Panel1)
        Me.panDS.Controls.Add(Me.multichonkho)
        Me.panDS.Controls.Add(Me.panTrangThaiDuyet)
        Me.panDS.Controls.Add(Me.Panel9)
        Me.panDS.Controls.Add(Me.Label1)
        Me.panDS.Dock = System.Windows.Forms.DockStyle.Left
        Me.panDS.Location = New System.Drawing.Point(0, 0)
        Me.panDS.Name = "panDS"
        Me.panDS.Size = New System.Drawing.Size(275, 461)
        Me.panDS.TabIndex = 2
        '
        'panDSPhieu
        '
        Me.panDSPhieu.Controls.Add(Me.dgvDSPhieu)
        Me.panDSPhieu.Controls.Add(Me.Panel2)
        Me.panDSPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDSPhieu.Location = New System.Drawing.Point(0, 90)
        Me.panDSPhieu.Name = "panDSPhieu"
        Me.panDSPhieu.Size = New System.Drawing.Size(274, 371)
        Me.panDSPhieu.TabIndex = 37
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.gsDanhSach)
        Me.Panel2.Controls.Add(Me.extbtnLocDS)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 348)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(274, 23)
        Me.Panel2.TabIndex = 154
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.LightGray
        Me.Panel1.Controls.Add(Me.labdemds)
        Me.Panel1.Controls.Add(Me.picShowDS)
        Me.Panel1.Controls.Add(Me.picDSInfo)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 66)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(274, 24)
        Me.Panel1.TabIndex = 179
        '
        'labdemds
        '
        Me.labdemds.AutoSize = True
        Me.labdemds.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labdemds.ForeColor = System.Drawing.Color.Red
        Me.labdemds.Location = New System.Drawing.Point(168, 4)
        Me.labdemds.Name = "labdemds"
        Me.labdemds.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.labdemds.Size = New System.Drawing.Size(25, 16)
        Me.labdemds.TabIndex = 179
        Me.labdemds.Text = "0/0"
        Me.labdemds.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'picShowDS
        '
        Me.picShowDS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picShowDS.BackColor = System.Drawing.Color.LightGray
        Me.picShowDS.Image = Global.My.Resources.Resources.r5
        Me.picShowDS.Location = New System.Drawing.Point(252, 2)
        Me.picShowDS.Name = "picShowDS"
        Me.picShowDS.Size = New System.Drawing.Size(20, 20)
        Me.picShowDS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picShowDS.TabIndex = 178
        Me.picShowDS.TabStop = False
        '
        'picDSInfo
        '
        Me.picDSInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picDSInfo.BackColor = System.Drawing.Color.LightGray
        Me.picDSInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picDSInfo.Image = Global.My.Resources.Resources.KiemTra
        Me.picDSInfo.Location = New System.Drawing.Point(231, 2)
        Me.picDSInfo.Name = "picDSInfo"
        Me.picDSInfo.Size = New System.Drawing.Size(19, 19)
        Me.picDSInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picDSInfo.TabIndex = 177
        Me.picDSInfo.TabStop = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightGray
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(158, 24)
        Me.Label2.TabIndex = 176
        Me.Label2.Text = "DANH SÁCH PHIẾU"
        '
        'multichonkho
        '
        Me.multichonkho.Dock = System.Windows.Forms.DockStyle.Top
        Me.multichonkho.GridSearchTargetColums = ""
        Me.multichonkho.Location = New System.Drawing.Point(0, 44)
        Me.multichonkho.Name = "multichonkho"
        Me.multichonkho.RowFilter = "NOT maloaikk = 6"
        Me.multichonkho.Size = New System.Drawing.Size(274, 22)
        Me.multichonkho.TabIndex = 178
        Me.multichonkho.Text = "Không chọn"
        '
        'panTrangThaiDuyet
        '
        Me.panTrangThaiDuyet.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panTrangThaiDuyet.Controls.Add(Me.chkDaDuyet)
        Me.panTrangThaiDuyet.Controls.Add(Me.chkChuaDuyet)
        Me.panTrangThaiDuyet.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTrangThaiDuyet.Location = New System.Drawing.Point(0, 22)
        Me.panTrangThaiDuyet.Name = "panTrangThaiDuyet"
        Me.panTrangThaiDuyet.Size = New System.Drawing.Size(274, 22)
        Me.panTrangThaiDuyet.TabIndex = 2
        '
        'frmXuatKho
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 461)
        Me.Controls.Add(Me.panChiTiet)
        Me.Controls.Add(Me.panDS)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmXuatKho"
        Me.Text = "Xuất kho"
        CType(Me.picXoaDong, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnSua.ExPanel.ResumeLayout(False)
        Me.btnSua.ResumeLayout(False)
        CType(Me.dgvDSPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.extbtnLocDS.ExPanel.ResumeLayout(False)
        Me.extbtnLocDS.ExPanel.PerformLayout()
        Me.extbtnLocDS.ResumeLayout(False)
        Me.panDortalorPhieu.ResumeLayout(False)
        Me.panDortalorPhieu.PerformLayout()
        Me.panSoPhieuDTMau.ResumeLayout(False)
        Me.panSoPhieuDTMau.PerformLayout()
        Me.panbtn.ResumeLayout(False)
        Me.pankyso.ResumeLayout(False)
        CType(Me.picKySo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.exbtnXuTri.ResumeLayout(False)
        Me.btnInPhieuXuat.ExPanel.ResumeLayout(False)
        Me.btnInPhieuXuat.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieuXuat.FlowPanelCheck.PerformLayout()
        Me.btnInPhieuXuat.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieuXuat.FlowPanelSettings.PerformLayout()
        Me.btnInPhieuXuat.PanelFooter.ResumeLayout(False)
        Me.btnInPhieuXuat.PanelFooter.PerformLayout()
        Me.btnInPhieuXuat.PanelOptions.ResumeLayout(False)
        Me.btnInPhieuXuat.PanelOptions.PerformLayout()
        Me.btnInPhieuXuat.ResumeLayout(False)
        Me.panbtnAll.ResumeLayout(False)
        CType(Me.dgvChiTietPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChitietInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.panChiTiet.ResumeLayout(False)
        Me.PanChiTietPhieu.ResumeLayout(False)
        Me.PanChiTietPhieu.PerformLayout()
        CType(Me.picMoKhoaPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvLookUp, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panThongTinTongHop.ResumeLayout(False)
        Me.panThongTinTongHop.PerformLayout()
        Me.panDS.ResumeLayout(False)
        Me.panDSPhieu.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.picShowDS, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picDSInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTrangThaiDuyet.ResumeLayout(False)
        Me.panTrangThaiDuyet.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
