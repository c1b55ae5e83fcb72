Partial Class frmTaiNanThuongTich
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTaiNanThuongTich))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.lblKhoa = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.lblTitleAiKham = New System.Windows.Forms.Label()
        Me.PanelNoiDung = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txtNoiCap = New System.Windows.Forms.TextBox()
        Me.btnChonDM = New System.Windows.Forms.Button()
        Me.txtTinhTrangBenhNhan = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtlydovv = New System.Windows.Forms.TextBox()
        Me.txtdieutri = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txttinhtrangravien = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txthuongxutri = New LrSystemCore.ExTextComboBox()
        Me.picKySo = New System.Windows.Forms.PictureBox()
        Me.txtmabs = New LrSystemCore.LrTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txttinhtrangvaovien = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtmaphuongtientainan = New LrSystemCore.LrTextBox()
        Me.txtNgayCap = New LrSystemCore.uc_NgayGio()
        Me.lblTrangThai = New LrSystemCore.uc_DenLed()
        Me.chkMuBaoHien = New System.Windows.Forms.CheckBox()
        Me.txtNoiXayRaTaiNan = New LrSystemCore.LrTextBox()
        Me.txtNgayGioTN = New LrSystemCore.uc_NgayGio()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.txtBoPhanThuongTich = New LrSystemCore.LrTextBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.txtXuLySauTaiNan = New System.Windows.Forms.TextBox()
        Me.Label20 = New System.Windows.Forms.Label()
        Me.txtDieuTriBanDau = New LrSystemCore.LrTextBox()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.txtEvrofenNhanTaiNan = New LrSystemCore.LrTextBox()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.txtDiaDiemTaiNan = New LrSystemCore.LrTextBox()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.txtTaiNan = New LrSystemCore.LrTextBox()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.cbxPhanLoaiTaiNan = New System.Windows.Forms.ComboBox()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.chkcophauthuat = New System.Windows.Forms.CheckBox()
        Me.chkCoSuDungRuouBia = New System.Windows.Forms.CheckBox()
        Me.Label23 = New System.Windows.Forms.Label()
        Me.chkDaXacNhanCoQuanCongAn = New System.Windows.Forms.CheckBox()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.txtHoChieu = New System.Windows.Forms.TextBox()
        Me.cbxDoiTuongTaiNan = New System.Windows.Forms.ComboBox()
        Me.LabelTBLoi = New LrSystemCore.uc_DenLed()
        Me.pnLeft = New System.Windows.Forms.Panel()
        Me.GridSearch1 = New LrSystemCore.GridSearch()
        Me.dtgKCB = New LrSystemCore.LrDataGridView()
        Me.makcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hovaten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.gioitinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tuoi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngaytn = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cbxKhoa = New System.Windows.Forms.ComboBox()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnTrinhKy = New System.Windows.Forms.Button()
        Me.BtnIn = New LrHelperCore.BtnPrint()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.pnHeader = New System.Windows.Forms.Panel()
        Me.Uc_HanhChinhTaiNanThuongTich = New LrHelperCore.uc_HanhChinh()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtsotn = New System.Windows.Forms.TextBox()
        Me.Panel3.SuspendLayout()
        Me.PanelNoiDung.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.picKySo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnLeft.SuspendLayout()
        CType(Me.dtgKCB, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.BtnIn.ExPanel.SuspendLayout()
        Me.BtnIn.FlowPanelCheck.SuspendLayout()
        Me.BtnIn.FlowPanelSettings.SuspendLayout()
        Me.BtnIn.PanelFooter.SuspendLayout()
        Me.BtnIn.PanelOptions.SuspendLayout()
        Me.BtnIn.SuspendLayout()
        Me.pnHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Panel3.Controls.Add(Me.lblKhoa)
        Me.Panel3.Controls.Add(Me.Label33)
        Me.Panel3.Controls.Add(Me.Label32)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 187)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1362, 22)
        Me.Panel3.TabIndex = 1
        '
        'lblKhoa
        '
        Me.lblKhoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblKhoa.AutoSize = True
        Me.lblKhoa.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblKhoa.ForeColor = System.Drawing.Color.White
        Me.lblKhoa.Location = New System.Drawing.Point(900, 4)
        Me.lblKhoa.Name = "lblKhoa"
        Me.lblKhoa.Size = New System.Drawing.Size(117, 20)
        Me.lblKhoa.TabIndex = 15
        Me.lblKhoa.Text = "Toàn bệnh viện"
        '
        'Label33
        '
        Me.Label33.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.White
        Me.Label33.Location = New System.Drawing.Point(729, 4)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(165, 20)
        Me.Label33.TabIndex = 14
        Me.Label33.Text = "Danh sách của Khoa: "
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.White
        Me.Label32.Location = New System.Drawing.Point(2, 3)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(275, 20)
        Me.Label32.TabIndex = 13
        Me.Label32.Text = "THÔNG TIN TAI NẠN THƯƠNG TÍCH"
        '
        'lblTitleAiKham
        '
        Me.lblTitleAiKham.AutoSize = True
        Me.lblTitleAiKham.BackColor = System.Drawing.SystemColors.Control
        Me.lblTitleAiKham.ForeColor = System.Drawing.Color.Red
        Me.lblTitleAiKham.Location = New System.Drawing.Point(119, 8)
        Me.lblTitleAiKham.Name = "lblTitleAiKham"
        Me.lblTitleAiKham.Size = New System.Drawing.Size(51, 16)
        Me.lblTitleAiKham.TabIndex = 16
        Me.lblTitleAiKham.Text = "Ai làm?"
        '
        'PanelNoiDung
        '
        Me.PanelNoiDung.Controls.Add(Me.Panel2)
        Me.PanelNoiDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelNoiDung.Location = New System.Drawing.Point(0, 209)
        Me.PanelNoiDung.Name = "PanelNoiDung"
        Me.PanelNoiDung.Size = New System.Drawing.Size(732, 321)
        Me.PanelNoiDung.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txtsotn)
        Me.Panel2.Controls.Add(Me.txtNoiCap)
        Me.Panel2.Controls.Add(Me.btnChonDM)
        Me.Panel2.Controls.Add(Me.txtTinhTrangBenhNhan)
        Me.Panel2.Controls.Add(Me.Label7)
        Me.Panel2.Controls.Add(Me.txtlydovv)
        Me.Panel2.Controls.Add(Me.txtdieutri)
        Me.Panel2.Controls.Add(Me.Label6)
        Me.Panel2.Controls.Add(Me.txttinhtrangravien)
        Me.Panel2.Controls.Add(Me.Label5)
        Me.Panel2.Controls.Add(Me.Label4)
        Me.Panel2.Controls.Add(Me.txthuongxutri)
        Me.Panel2.Controls.Add(Me.picKySo)
        Me.Panel2.Controls.Add(Me.txtmabs)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.txttinhtrangvaovien)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.Label1)
        Me.Panel2.Controls.Add(Me.txtmaphuongtientainan)
        Me.Panel2.Controls.Add(Me.txtNgayCap)
        Me.Panel2.Controls.Add(Me.lblTrangThai)
        Me.Panel2.Controls.Add(Me.chkMuBaoHien)
        Me.Panel2.Controls.Add(Me.txtNoiXayRaTaiNan)
        Me.Panel2.Controls.Add(Me.txtNgayGioTN)
        Me.Panel2.Controls.Add(Me.Label8)
        Me.Panel2.Controls.Add(Me.Label17)
        Me.Panel2.Controls.Add(Me.Label18)
        Me.Panel2.Controls.Add(Me.txtBoPhanThuongTich)
        Me.Panel2.Controls.Add(Me.Label19)
        Me.Panel2.Controls.Add(Me.Label22)
        Me.Panel2.Controls.Add(Me.Label21)
        Me.Panel2.Controls.Add(Me.txtXuLySauTaiNan)
        Me.Panel2.Controls.Add(Me.Label20)
        Me.Panel2.Controls.Add(Me.txtDieuTriBanDau)
        Me.Panel2.Controls.Add(Me.Label28)
        Me.Panel2.Controls.Add(Me.txtEvrofenNhanTaiNan)
        Me.Panel2.Controls.Add(Me.Label27)
        Me.Panel2.Controls.Add(Me.txtDiaDiemTaiNan)
        Me.Panel2.Controls.Add(Me.Label26)
        Me.Panel2.Controls.Add(Me.txtTaiNan)
        Me.Panel2.Controls.Add(Me.Label25)
        Me.Panel2.Controls.Add(Me.cbxPhanLoaiTaiNan)
        Me.Panel2.Controls.Add(Me.Label24)
        Me.Panel2.Controls.Add(Me.chkcophauthuat)
        Me.Panel2.Controls.Add(Me.chkCoSuDungRuouBia)
        Me.Panel2.Controls.Add(Me.Label23)
        Me.Panel2.Controls.Add(Me.chkDaXacNhanCoQuanCongAn)
        Me.Panel2.Controls.Add(Me.Label29)
        Me.Panel2.Controls.Add(Me.Label30)
        Me.Panel2.Controls.Add(Me.txtHoChieu)
        Me.Panel2.Controls.Add(Me.cbxDoiTuongTaiNan)
        Me.Panel2.Location = New System.Drawing.Point(3, 2)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(729, 312)
        Me.Panel2.TabIndex = 0
        '
        'txtNoiCap
        '
        Me.txtNoiCap.Location = New System.Drawing.Point(536, 2)
        Me.txtNoiCap.Name = "txtNoiCap"
        Me.txtNoiCap.Size = New System.Drawing.Size(165, 22)
        Me.txtNoiCap.TabIndex = 2
        '
        'btnChonDM
        '
        Me.btnChonDM.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnChonDM.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChonDM.Image = Global.My.Resources.Resources.AddBlock
        Me.btnChonDM.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChonDM.Location = New System.Drawing.Point(698, 2)
        Me.btnChonDM.Name = "btnChonDM"
        Me.btnChonDM.Size = New System.Drawing.Size(24, 23)
        Me.btnChonDM.TabIndex = 575
        Me.btnChonDM.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ToolTip1.SetToolTip(Me.btnChonDM, "Chọn sự cố")
        Me.btnChonDM.UseVisualStyleBackColor = True
        '
        'txtTinhTrangBenhNhan
        '
        Me.txtTinhTrangBenhNhan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTinhTrangBenhNhan.Location = New System.Drawing.Point(167, 242)
        Me.txtTinhTrangBenhNhan.Margin = New System.Windows.Forms.Padding(0)
        Me.txtTinhTrangBenhNhan.Name = "txtTinhTrangBenhNhan"
        Me.txtTinhTrangBenhNhan.Size = New System.Drawing.Size(554, 22)
        Me.txtTinhTrangBenhNhan.TabIndex = 17
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(381, 126)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(78, 16)
        Me.Label7.TabIndex = 138
        Me.Label7.Text = "Lý do v.viện"
        Me.ToolTip1.SetToolTip(Me.Label7, "Lý do vào viện")
        '
        'txtlydovv
        '
        Me.txtlydovv.Location = New System.Drawing.Point(464, 123)
        Me.txtlydovv.Name = "txtlydovv"
        Me.txtlydovv.Size = New System.Drawing.Size(254, 22)
        Me.txtlydovv.TabIndex = 21
        '
        'txtdieutri
        '
        Me.txtdieutri.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtdieutri.Location = New System.Drawing.Point(431, 266)
        Me.txtdieutri.Margin = New System.Windows.Forms.Padding(0)
        Me.txtdieutri.Name = "txtdieutri"
        Me.txtdieutri.Size = New System.Drawing.Size(290, 22)
        Me.txtdieutri.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(379, 269)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(47, 16)
        Me.Label6.TabIndex = 136
        Me.Label6.Text = "Điều trị"
        '
        'txttinhtrangravien
        '
        Me.txttinhtrangravien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttinhtrangravien.Location = New System.Drawing.Point(464, 100)
        Me.txttinhtrangravien.Margin = New System.Windows.Forms.Padding(0)
        Me.txttinhtrangravien.Name = "txttinhtrangravien"
        Me.txttinhtrangravien.Size = New System.Drawing.Size(257, 22)
        Me.txttinhtrangravien.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(328, 103)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 16)
        Me.Label5.TabIndex = 134
        Me.Label5.Text = "Tình trạng t.t ra viện"
        Me.ToolTip1.SetToolTip(Me.Label5, "Tình trạng thương tích ra viện")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(4, 292)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(76, 16)
        Me.Label4.TabIndex = 132
        Me.Label4.Text = "Hướng xử trí"
        '
        'txthuongxutri
        '
        Me.txthuongxutri.DisplayMember = "tenhuongxutri"
        Me.txthuongxutri.Image = CType(resources.GetObject("txthuongxutri.Image"), System.Drawing.Image)
        Me.txthuongxutri.Location = New System.Drawing.Point(167, 289)
        Me.txthuongxutri.Name = "txthuongxutri"
        Me.txthuongxutri.Size = New System.Drawing.Size(208, 22)
        Me.txthuongxutri.TabIndex = 23
        Me.txthuongxutri.ValueMember = "mahuongxutri"
        '
        'picKySo
        '
        Me.picKySo.Image = Global.My.Resources.Resources.Unlock
        Me.picKySo.Location = New System.Drawing.Point(278, 5)
        Me.picKySo.Name = "picKySo"
        Me.picKySo.Size = New System.Drawing.Size(16, 17)
        Me.picKySo.TabIndex = 130
        Me.picKySo.TabStop = False
        '
        'txtmabs
        '
        Me.txtmabs.BackColor = System.Drawing.Color.White
        Me.txtmabs.Location = New System.Drawing.Point(167, 266)
        Me.txtmabs.LrCauLenhNguon = "getdmnhanvien"
        Me.txtmabs.LrCotGiaTri = "manv"
        Me.txtmabs.LrCotHienThi = "tennv"
        Me.txtmabs.LrCotTimKiem = "manv,tennv"
        Me.txtmabs.LrCotTimKiemEn = "tennv"
        Me.txtmabs.LrDinhDangTieuDe = "tennv|H=Tên nhân viên|W=Fill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtmabs.LrKichThuocLuoi = New System.Drawing.Size(402, 133)
        Me.txtmabs.Name = "txtmabs"
        Me.txtmabs.Size = New System.Drawing.Size(208, 22)
        Me.txtmabs.TabIndex = 18
        Me.txtmabs.Tag = resources.GetObject("txtmabs.Tag")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(4, 269)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 129
        Me.Label3.Text = "Bác sĩ điều trị:(*)"
        '
        'txttinhtrangvaovien
        '
        Me.txttinhtrangvaovien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttinhtrangvaovien.Location = New System.Drawing.Point(464, 77)
        Me.txttinhtrangvaovien.LrLan = 10
        Me.txttinhtrangvaovien.LrPhongToDai = 440
        Me.txttinhtrangvaovien.LrPhongToHien = True
        Me.txttinhtrangvaovien.LrPhongToRong = 220
        Me.txttinhtrangvaovien.Margin = New System.Windows.Forms.Padding(0)
        Me.txttinhtrangvaovien.Name = "txttinhtrangvaovien"
        Me.txttinhtrangvaovien.Size = New System.Drawing.Size(257, 22)
        Me.txttinhtrangvaovien.TabIndex = 10
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(328, 80)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(132, 16)
        Me.Label2.TabIndex = 10
        Me.Label2.Text = "Tình trạng t.t vào viện"
        Me.ToolTip1.SetToolTip(Me.Label2, "Tình trạng thương tích vào viện")
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(539, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 16)
        Me.Label1.TabIndex = 30
        Me.Label1.Text = "Phương tiện:"
        '
        'txtmaphuongtientainan
        '
        Me.txtmaphuongtientainan.BackColor = System.Drawing.SystemColors.Window
        Me.txtmaphuongtientainan.Location = New System.Drawing.Point(620, 53)
        Me.txtmaphuongtientainan.LrCauLenhNguon = "select * from dmphuongtientainan"
        Me.txtmaphuongtientainan.LrCotGiaTri = "maphuongtientainan"
        Me.txtmaphuongtientainan.LrCotHienThi = "tenphuongtientainan"
        Me.txtmaphuongtientainan.LrCotTimKiem = "tenphuongtientainan"
        Me.txtmaphuongtientainan.LrDinhDangTieuDe = "tenphuongtientainan|H=tên|W=FILL"
        Me.txtmaphuongtientainan.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtmaphuongtientainan.LrTenBang = "dmphuongtientainan"
        Me.txtmaphuongtientainan.Name = "txtmaphuongtientainan"
        Me.txtmaphuongtientainan.Size = New System.Drawing.Size(100, 22)
        Me.txtmaphuongtientainan.TabIndex = 8
        Me.txtmaphuongtientainan.Tag = resources.GetObject("txtmaphuongtientainan.Tag")
        '
        'txtNgayCap
        '
        Me.txtNgayCap.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayCap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayCap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayCap.Location = New System.Drawing.Point(365, 2)
        Me.txtNgayCap.LrKieuNhap = LrSystemCore.KieuNhapNgay.Ngay_Thang_Nam
        Me.txtNgayCap.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayCap.Name = "txtNgayCap"
        Me.txtNgayCap.Size = New System.Drawing.Size(108, 22)
        Me.txtNgayCap.TabIndex = 1
        Me.txtNgayCap.Value = New Date(CType(0, Long))
        '
        'lblTrangThai
        '
        Me.lblTrangThai.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrangThai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrangThai.Location = New System.Drawing.Point(643, 54)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(77, 20)
        Me.lblTrangThai.TabIndex = 17
        Me.lblTrangThai.Text = ""
        '
        'chkMuBaoHien
        '
        Me.chkMuBaoHien.AutoSize = True
        Me.chkMuBaoHien.Location = New System.Drawing.Point(419, 54)
        Me.chkMuBaoHien.Name = "chkMuBaoHien"
        Me.chkMuBaoHien.Size = New System.Drawing.Size(123, 20)
        Me.chkMuBaoHien.TabIndex = 7
        Me.chkMuBaoHien.Text = "Có mũ bảo hiểm"
        Me.chkMuBaoHien.UseVisualStyleBackColor = True
        '
        'txtNoiXayRaTaiNan
        '
        Me.txtNoiXayRaTaiNan.BackColor = System.Drawing.SystemColors.Window
        Me.txtNoiXayRaTaiNan.Location = New System.Drawing.Point(167, 123)
        Me.txtNoiXayRaTaiNan.LrBatBuoc = False
        Me.txtNoiXayRaTaiNan.LrKichThuocLuoi = New System.Drawing.Size(571, 133)
        Me.txtNoiXayRaTaiNan.LrNhapTuDo = True
        Me.txtNoiXayRaTaiNan.LrTuDongLaynguon = False
        Me.txtNoiXayRaTaiNan.LrXoDeChon = False
        Me.txtNoiXayRaTaiNan.Name = "txtNoiXayRaTaiNan"
        Me.txtNoiXayRaTaiNan.Size = New System.Drawing.Size(208, 22)
        Me.txtNoiXayRaTaiNan.TabIndex = 12
        Me.txtNoiXayRaTaiNan.Tag = resources.GetObject("txtNoiXayRaTaiNan.Tag")
        '
        'txtNgayGioTN
        '
        Me.txtNgayGioTN.BackColor = System.Drawing.SystemColors.Control
        Me.txtNgayGioTN.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayGioTN.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayGioTN.Location = New System.Drawing.Point(132, 53)
        Me.txtNgayGioTN.LrBatBuoc = True
        Me.txtNgayGioTN.LrKieuBaoLoi = LrSystemCore.KieuBaoLoi.Cap_bach
        Me.txtNgayGioTN.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayGioTN.Name = "txtNgayGioTN"
        Me.txtNgayGioTN.Size = New System.Drawing.Size(142, 22)
        Me.txtNgayGioTN.TabIndex = 5
        Me.txtNgayGioTN.Value = New Date(CType(0, Long))
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(4, 5)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(116, 16)
        Me.Label17.TabIndex = 9
        Me.Label17.Text = "Số CMT/Hộ chiếu:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(476, 5)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(57, 16)
        Me.Label18.TabIndex = 10
        Me.Label18.Text = "Nơi cấp:"
        '
        'txtBoPhanThuongTich
        '
        Me.txtBoPhanThuongTich.BackColor = System.Drawing.SystemColors.Window
        Me.txtBoPhanThuongTich.Location = New System.Drawing.Point(167, 195)
        Me.txtBoPhanThuongTich.LrCauLenhNguon = "getdmtainan dmbophanbithuong"
        Me.txtBoPhanThuongTich.LrCotGiaTri = "mabpbt"
        Me.txtBoPhanThuongTich.LrCotHienThi = "tenbpbt"
        Me.txtBoPhanThuongTich.LrCotTimKiem = "tenbpbt"
        Me.txtBoPhanThuongTich.LrDinhDangTieuDe = "tenbpbt|H=tên|W=FILL"
        Me.txtBoPhanThuongTich.LrKichThuocLuoi = New System.Drawing.Size(587, 133)
        Me.txtBoPhanThuongTich.Name = "txtBoPhanThuongTich"
        Me.txtBoPhanThuongTich.Size = New System.Drawing.Size(551, 22)
        Me.txtBoPhanThuongTich.TabIndex = 15
        Me.txtBoPhanThuongTich.Tag = resources.GetObject("txtBoPhanThuongTich.Tag")
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(4, 31)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(122, 16)
        Me.Label19.TabIndex = 11
        Me.Label19.Text = "Đối tượng bị tai nạn:"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(4, 56)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(123, 16)
        Me.Label22.TabIndex = 12
        Me.Label22.Text = "Ngày giờ tai nạn: (*)"
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(4, 80)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(71, 16)
        Me.Label21.TabIndex = 13
        Me.Label21.Text = "Tai nạn: (*)"
        '
        'txtXuLySauTaiNan
        '
        Me.txtXuLySauTaiNan.Location = New System.Drawing.Point(167, 219)
        Me.txtXuLySauTaiNan.Name = "txtXuLySauTaiNan"
        Me.txtXuLySauTaiNan.Size = New System.Drawing.Size(551, 22)
        Me.txtXuLySauTaiNan.TabIndex = 16
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(4, 103)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(121, 16)
        Me.Label20.TabIndex = 14
        Me.Label20.Text = "Địa điểm tai nạn: (*)"
        '
        'txtDieuTriBanDau
        '
        Me.txtDieuTriBanDau.BackColor = System.Drawing.SystemColors.Window
        Me.txtDieuTriBanDau.Location = New System.Drawing.Point(167, 171)
        Me.txtDieuTriBanDau.LrCauLenhNguon = "getdmtainan dmdieutribandausautn"
        Me.txtDieuTriBanDau.LrCotGiaTri = "madtbd"
        Me.txtDieuTriBanDau.LrCotHienThi = "tendtbd"
        Me.txtDieuTriBanDau.LrCotTimKiem = "tendtbd"
        Me.txtDieuTriBanDau.LrDinhDangTieuDe = "tendtbd|H=tên|W=FILL"
        Me.txtDieuTriBanDau.LrKichThuocLuoi = New System.Drawing.Size(587, 133)
        Me.txtDieuTriBanDau.Name = "txtDieuTriBanDau"
        Me.txtDieuTriBanDau.Size = New System.Drawing.Size(551, 22)
        Me.txtDieuTriBanDau.TabIndex = 14
        Me.txtDieuTriBanDau.Tag = resources.GetObject("txtDieuTriBanDau.Tag")
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(4, 125)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(128, 16)
        Me.Label28.TabIndex = 15
        Me.Label28.Text = "Nơi xẩy ra tai nạn: (*)"
        '
        'txtEvrofenNhanTaiNan
        '
        Me.txtEvrofenNhanTaiNan.BackColor = System.Drawing.SystemColors.Window
        Me.txtEvrofenNhanTaiNan.Location = New System.Drawing.Point(167, 147)
        Me.txtEvrofenNhanTaiNan.LrCauLenhNguon = "getdmtainan dmnguyennhantainan"
        Me.txtEvrofenNhanTaiNan.LrCotGiaTri = "mangn"
        Me.txtEvrofenNhanTaiNan.LrCotHienThi = "tenngn"
        Me.txtEvrofenNhanTaiNan.LrCotTimKiem = "tenngn"
        Me.txtEvrofenNhanTaiNan.LrDinhDangTieuDe = "tenngn|H=tên|W=FILL"
        Me.txtEvrofenNhanTaiNan.LrKichThuocLuoi = New System.Drawing.Size(587, 133)
        Me.txtEvrofenNhanTaiNan.Name = "txtEvrofenNhanTaiNan"
        Me.txtEvrofenNhanTaiNan.Size = New System.Drawing.Size(418, 22)
        Me.txtEvrofenNhanTaiNan.TabIndex = 13
        Me.txtEvrofenNhanTaiNan.Tag = resources.GetObject("txtEvrofenNhanTaiNan.Tag")
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(4, 149)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(147, 16)
        Me.Label27.TabIndex = 16
        Me.Label27.Text = "Nguyên nhân tai nạn: (*)"
        '
        'txtDiaDiemTaiNan
        '
        Me.txtDiaDiemTaiNan.BackColor = System.Drawing.SystemColors.Window
        Me.txtDiaDiemTaiNan.Location = New System.Drawing.Point(167, 100)
        Me.txtDiaDiemTaiNan.LrCauLenhNguon = "getdmtainan dmdiadiem"
        Me.txtDiaDiemTaiNan.LrCotGiaTri = "maddtn"
        Me.txtDiaDiemTaiNan.LrCotHienThi = "tenddtn"
        Me.txtDiaDiemTaiNan.LrCotTimKiem = "tenddtn"
        Me.txtDiaDiemTaiNan.LrDinhDangTieuDe = "tenddtn|H=tên|W=FILL"
        Me.txtDiaDiemTaiNan.LrKichThuocLuoi = New System.Drawing.Size(587, 133)
        Me.txtDiaDiemTaiNan.Name = "txtDiaDiemTaiNan"
        Me.txtDiaDiemTaiNan.Size = New System.Drawing.Size(158, 22)
        Me.txtDiaDiemTaiNan.TabIndex = 11
        Me.txtDiaDiemTaiNan.Tag = resources.GetObject("txtDiaDiemTaiNan.Tag")
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(4, 174)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(153, 16)
        Me.Label26.TabIndex = 17
        Me.Label26.Text = "Điều trị ban đầu sau tn (*)"
        '
        'txtTaiNan
        '
        Me.txtTaiNan.BackColor = System.Drawing.SystemColors.Window
        Me.txtTaiNan.Location = New System.Drawing.Point(132, 77)
        Me.txtTaiNan.LrCauLenhNguon = "getdmtainan dmtainan"
        Me.txtTaiNan.LrCotGiaTri = "matn"
        Me.txtTaiNan.LrCotHienThi = "tentn"
        Me.txtTaiNan.LrCotJaldetro = "jaldetro"
        Me.txtTaiNan.LrCotTimKiem = "tentn"
        Me.txtTaiNan.LrDinhDangTieuDe = "tentn|H=tên|W=FILL"
        Me.txtTaiNan.LrKichThuocLuoi = New System.Drawing.Size(587, 133)
        Me.txtTaiNan.Name = "txtTaiNan"
        Me.txtTaiNan.Size = New System.Drawing.Size(185, 22)
        Me.txtTaiNan.TabIndex = 9
        Me.txtTaiNan.Tag = resources.GetObject("txtTaiNan.Tag")
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(4, 199)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(139, 16)
        Me.Label25.TabIndex = 18
        Me.Label25.Text = "Bộ phận thương tích:(*)"
        '
        'cbxPhanLoaiTaiNan
        '
        Me.cbxPhanLoaiTaiNan.FormattingEnabled = True
        Me.cbxPhanLoaiTaiNan.Location = New System.Drawing.Point(475, 27)
        Me.cbxPhanLoaiTaiNan.Name = "cbxPhanLoaiTaiNan"
        Me.cbxPhanLoaiTaiNan.Size = New System.Drawing.Size(245, 24)
        Me.cbxPhanLoaiTaiNan.TabIndex = 4
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(4, 220)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(121, 16)
        Me.Label24.TabIndex = 19
        Me.Label24.Text = "Xử lý sau tai nạn: (*)"
        '
        'chkcophauthuat
        '
        Me.chkcophauthuat.AutoSize = True
        Me.chkcophauthuat.Location = New System.Drawing.Point(381, 291)
        Me.chkcophauthuat.Name = "chkcophauthuat"
        Me.chkcophauthuat.Size = New System.Drawing.Size(107, 20)
        Me.chkcophauthuat.TabIndex = 6
        Me.chkcophauthuat.Text = "Có phẫu thuật"
        Me.chkcophauthuat.UseVisualStyleBackColor = True
        '
        'chkCoSuDungRuouBia
        '
        Me.chkCoSuDungRuouBia.AutoSize = True
        Me.chkCoSuDungRuouBia.Location = New System.Drawing.Point(277, 54)
        Me.chkCoSuDungRuouBia.Name = "chkCoSuDungRuouBia"
        Me.chkCoSuDungRuouBia.Size = New System.Drawing.Size(144, 20)
        Me.chkCoSuDungRuouBia.TabIndex = 6
        Me.chkCoSuDungRuouBia.Text = "Có sử dụng rượu bia"
        Me.chkCoSuDungRuouBia.UseVisualStyleBackColor = True
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(4, 245)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(150, 16)
        Me.Label23.TabIndex = 20
        Me.Label23.Text = "Tình trạng bệnh nhân: (*)"
        '
        'chkDaXacNhanCoQuanCongAn
        '
        Me.chkDaXacNhanCoQuanCongAn.AutoSize = True
        Me.chkDaXacNhanCoQuanCongAn.Location = New System.Drawing.Point(495, 291)
        Me.chkDaXacNhanCoQuanCongAn.Name = "chkDaXacNhanCoQuanCongAn"
        Me.chkDaXacNhanCoQuanCongAn.Size = New System.Drawing.Size(219, 20)
        Me.chkDaXacNhanCoQuanCongAn.TabIndex = 19
        Me.chkDaXacNhanCoQuanCongAn.Text = "Đã có xác nhận cơ quan công an"
        Me.chkDaXacNhanCoQuanCongAn.UseVisualStyleBackColor = True
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(299, 5)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(66, 16)
        Me.Label29.TabIndex = 21
        Me.Label29.Text = "Ngày cấp"
        '
        'Label30
        '
        Me.Label30.AutoSize = True
        Me.Label30.Location = New System.Drawing.Point(364, 31)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(108, 16)
        Me.Label30.TabIndex = 27
        Me.Label30.Text = "Phân loại tai nạn:"
        '
        'txtHoChieu
        '
        Me.txtHoChieu.Location = New System.Drawing.Point(132, 2)
        Me.txtHoChieu.Name = "txtHoChieu"
        Me.txtHoChieu.Size = New System.Drawing.Size(140, 22)
        Me.txtHoChieu.TabIndex = 0
        '
        'cbxDoiTuongTaiNan
        '
        Me.cbxDoiTuongTaiNan.FormattingEnabled = True
        Me.cbxDoiTuongTaiNan.Location = New System.Drawing.Point(132, 27)
        Me.cbxDoiTuongTaiNan.Name = "cbxDoiTuongTaiNan"
        Me.cbxDoiTuongTaiNan.Size = New System.Drawing.Size(204, 24)
        Me.cbxDoiTuongTaiNan.TabIndex = 3
        '
        'LabelTBLoi
        '
        Me.LabelTBLoi.BackColor = System.Drawing.SystemColors.Control
        Me.LabelTBLoi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelTBLoi.Location = New System.Drawing.Point(184, 6)
        Me.LabelTBLoi.Margin = New System.Windows.Forms.Padding(0)
        Me.LabelTBLoi.Name = "LabelTBLoi"
        Me.LabelTBLoi.Size = New System.Drawing.Size(317, 20)
        Me.LabelTBLoi.TabIndex = 28
        Me.LabelTBLoi.Text = "Uc_DenLed1"
        Me.LabelTBLoi.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnLeft
        '
        Me.pnLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnLeft.Controls.Add(Me.GridSearch1)
        Me.pnLeft.Controls.Add(Me.Label9)
        Me.pnLeft.Controls.Add(Me.cbxKhoa)
        Me.pnLeft.Controls.Add(Me.dtgKCB)
        Me.pnLeft.Controls.Add(Me.txtDenNgay)
        Me.pnLeft.Controls.Add(Me.Label10)
        Me.pnLeft.Controls.Add(Me.Label11)
        Me.pnLeft.Controls.Add(Me.txtTuNgay)
        Me.pnLeft.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnLeft.Location = New System.Drawing.Point(732, 209)
        Me.pnLeft.Name = "pnLeft"
        Me.pnLeft.Size = New System.Drawing.Size(630, 321)
        Me.pnLeft.TabIndex = 3
        '
        'GridSearch1
        '
        Me.GridSearch1.BackColor = System.Drawing.SystemColors.Window
        Me.GridSearch1.DataGridView = Me.dtgKCB
        Me.GridSearch1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.GridSearch1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridSearch1.Location = New System.Drawing.Point(0, 297)
        Me.GridSearch1.Name = "GridSearch1"
        Me.GridSearch1.SetGridCurrentCell = False
        Me.GridSearch1.Size = New System.Drawing.Size(628, 22)
        Me.GridSearch1.TabIndex = 25
        '
        'dtgKCB
        '
        Me.dtgKCB.AllowUserToAddRows = False
        Me.dtgKCB.AllowUserToDeleteRows = False
        Me.dtgKCB.AllowUserToResizeColumns = False
        Me.dtgKCB.AllowUserToResizeRows = False
        Me.dtgKCB.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgKCB.BackgroundColor = System.Drawing.Color.White
        Me.dtgKCB.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgKCB.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        Me.dtgKCB.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgKCB.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgKCB.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgKCB.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.makcb, Me.hovaten, Me.gioitinh, Me.tuoi, Me.ngaytn})
        Me.dtgKCB.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgKCB.GridColor = System.Drawing.Color.Gainsboro
        Me.dtgKCB.Location = New System.Drawing.Point(0, 29)
        Me.dtgKCB.LrDangVaoDong = False
        Me.dtgKCB.LrDangVaoO = False
        Me.dtgKCB.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgKCB.MultiSelect = False
        Me.dtgKCB.Name = "dtgKCB"
        Me.dtgKCB.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.dtgKCB.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.AutoSizeToAllHeaders
        Me.dtgKCB.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgKCB.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgKCB.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgKCB.Size = New System.Drawing.Size(628, 268)
        Me.dtgKCB.TabIndex = 3
        '
        'makcb
        '
        Me.makcb.DataPropertyName = "makcb"
        Me.makcb.FillWeight = 110.0!
        Me.makcb.HeaderText = "Mã KCB"
        Me.makcb.MinimumWidth = 110
        Me.makcb.Name = "makcb"
        Me.makcb.ReadOnly = True
        Me.makcb.Width = 110
        '
        'hovaten
        '
        Me.hovaten.DataPropertyName = "hoten"
        Me.hovaten.FillWeight = 150.0!
        Me.hovaten.HeaderText = "Họ tên"
        Me.hovaten.MinimumWidth = 150
        Me.hovaten.Name = "hovaten"
        Me.hovaten.ReadOnly = True
        Me.hovaten.Width = 150
        '
        'gioitinh
        '
        Me.gioitinh.DataPropertyName = "tenphai"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.gioitinh.DefaultCellStyle = DataGridViewCellStyle2
        Me.gioitinh.FillWeight = 80.0!
        Me.gioitinh.HeaderText = "GT"
        Me.gioitinh.MinimumWidth = 80
        Me.gioitinh.Name = "gioitinh"
        Me.gioitinh.ReadOnly = True
        Me.gioitinh.ToolTipText = "Giới tính"
        Me.gioitinh.Width = 80
        '
        'tuoi
        '
        Me.tuoi.DataPropertyName = "tuoi"
        Me.tuoi.FillWeight = 80.0!
        Me.tuoi.HeaderText = "Tuổi"
        Me.tuoi.MinimumWidth = 80
        Me.tuoi.Name = "tuoi"
        Me.tuoi.ReadOnly = True
        Me.tuoi.Width = 80
        '
        'ngaytn
        '
        Me.ngaytn.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ngaytn.DataPropertyName = "ngay"
        Me.ngaytn.FillWeight = 120.0!
        Me.ngaytn.HeaderText = "Ngày TN"
        Me.ngaytn.MinimumWidth = 120
        Me.ngaytn.Name = "ngaytn"
        Me.ngaytn.ReadOnly = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(380, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(44, 16)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Khoa: "
        '
        'cbxKhoa
        '
        Me.cbxKhoa.FormattingEnabled = True
        Me.cbxKhoa.Location = New System.Drawing.Point(427, 3)
        Me.cbxKhoa.Name = "cbxKhoa"
        Me.cbxKhoa.Size = New System.Drawing.Size(196, 24)
        Me.cbxKhoa.TabIndex = 2
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Control
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(235, 3)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(142, 22)
        Me.txtDenNgay.TabIndex = 1
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(213, 6)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(21, 16)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = ">>"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(1, 6)
        Me.Label11.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(62, 16)
        Me.Label11.TabIndex = 17
        Me.Label11.Text = "Từ ngày: "
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Control
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(67, 3)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(142, 22)
        Me.txtTuNgay.TabIndex = 0
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.btnTrinhKy)
        Me.Panel1.Controls.Add(Me.BtnIn)
        Me.Panel1.Controls.Add(Me.btnThoat)
        Me.Panel1.Controls.Add(Me.lblTitleAiKham)
        Me.Panel1.Controls.Add(Me.btnLuu)
        Me.Panel1.Controls.Add(Me.btnXoa)
        Me.Panel1.Controls.Add(Me.LabelTBLoi)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 530)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1362, 35)
        Me.Panel1.TabIndex = 13
        '
        'btnTrinhKy
        '
        Me.btnTrinhKy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTrinhKy.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnTrinhKy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTrinhKy.Image = Global.My.Resources.Resources.Unlock
        Me.btnTrinhKy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTrinhKy.Location = New System.Drawing.Point(5, 1)
        Me.btnTrinhKy.Name = "btnTrinhKy"
        Me.btnTrinhKy.Size = New System.Drawing.Size(89, 30)
        Me.btnTrinhKy.TabIndex = 29
        Me.btnTrinhKy.Text = "Trình ký"
        Me.btnTrinhKy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTrinhKy.UseVisualStyleBackColor = True
        '
        'BtnIn
        '
        Me.BtnIn.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        'BtnIn.CheckInLuon
        '
        Me.BtnIn.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnIn.CheckInLuon.AutoSize = True
        Me.BtnIn.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.BtnIn.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.BtnIn.CheckInLuon.Name = "ChkInLuon"
        Me.BtnIn.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.BtnIn.CheckInLuon.TabIndex = 0
        Me.BtnIn.CheckInLuon.Text = "In &luôn"
        Me.BtnIn.CheckInLuon.UseVisualStyleBackColor = True
        '
        'BtnIn.CheckMacDinh
        '
        Me.BtnIn.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnIn.CheckMacDinh.AutoSize = True
        Me.BtnIn.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.BtnIn.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.BtnIn.CheckMacDinh.Name = "ChkMacDinh"
        Me.BtnIn.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.BtnIn.CheckMacDinh.TabIndex = 0
        Me.BtnIn.CheckMacDinh.Text = "&Mặc định"
        Me.BtnIn.CheckMacDinh.UseVisualStyleBackColor = True
        Me.BtnIn.chkInLuon = Me.BtnIn.CheckInLuon
        Me.BtnIn.ChoPhepNhapLieu = True
        '
        'BtnIn.ExPanel
        '
        Me.BtnIn.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.BtnIn.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnIn.ExPanel.Location = New System.Drawing.Point(987, 280)
        Me.BtnIn.ExPanel.Name = "ExPanel"
        Me.BtnIn.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.BtnIn.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.BtnIn.ExPanel.TabIndex = 0
        '
        'BtnIn.FlowPanelCheck
        '
        Me.BtnIn.FlowPanelCheck.AutoSize = True
        Me.BtnIn.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnIn.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.BtnIn.FlowPanelCheck.Location = New System.Drawing.Point(150, 0)
        Me.BtnIn.FlowPanelCheck.Name = "FpnCheck"
        Me.BtnIn.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
        Me.BtnIn.FlowPanelCheck.TabIndex = 0
        Me.BtnIn.FlowPanelCheck.WrapContents = False
        '
        'BtnIn.FlowPanelSettings
        '
        Me.BtnIn.FlowPanelSettings.AutoSize = True
        Me.BtnIn.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnIn.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.BtnIn.FlowPanelSettings.Name = "FpnSettings"
        Me.BtnIn.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.BtnIn.FlowPanelSettings.Size = New System.Drawing.Size(54, 26)
        Me.BtnIn.FlowPanelSettings.TabIndex = 0
        Me.BtnIn.FlowPanelSettings.WrapContents = False
        Me.BtnIn.Image = CType(resources.GetObject("BtnIn.Image"), System.Drawing.Image)
        Me.BtnIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnIn.KeyMauIn = "inbenhnhantainanthuongtich"
        Me.BtnIn.KeyMIni = "inbenhnhantainanthuongtich"
        '
        'BtnIn.LinkLeGiay
        '
        Me.BtnIn.LinkLeGiay.AutoSize = True
        Me.BtnIn.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.BtnIn.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.BtnIn.LinkLeGiay.Name = "LblLeGiay"
        Me.BtnIn.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.BtnIn.LinkLeGiay.TabIndex = 0
        Me.BtnIn.LinkLeGiay.TabStop = True
        Me.BtnIn.LinkLeGiay.Text = "LG"
        '
        'BtnIn.LinkLichSu
        '
        Me.BtnIn.LinkLichSu.AutoSize = True
        Me.BtnIn.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.BtnIn.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.BtnIn.LinkLichSu.Name = "LblLichSu"
        Me.BtnIn.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.BtnIn.LinkLichSu.TabIndex = 0
        Me.BtnIn.LinkLichSu.TabStop = True
        Me.BtnIn.LinkLichSu.Text = "LS"
        '
        'BtnIn.LinkThietLap
        '
        Me.BtnIn.LinkThietLap.AutoSize = True
        Me.BtnIn.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.BtnIn.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.BtnIn.LinkThietLap.Name = "LblThietLap"
        Me.BtnIn.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.BtnIn.LinkThietLap.TabIndex = 0
        Me.BtnIn.LinkThietLap.TabStop = True
        Me.BtnIn.LinkThietLap.Text = "TL"
        Me.BtnIn.Location = New System.Drawing.Point(1170, 1)
        Me.BtnIn.LuuLanInGiay = True
        Me.BtnIn.Name = "BtnIn"
        Me.BtnIn.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'BtnIn.PanelFooter
        '
        Me.BtnIn.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.BtnIn.PanelFooter.Name = "PnlFooter"
        Me.BtnIn.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.BtnIn.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.BtnIn.PanelFooter.TabIndex = 0
        '
        'BtnIn.PanelHeader
        '
        Me.BtnIn.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.BtnIn.PanelHeader.Name = "PnlHeader"
        Me.BtnIn.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.BtnIn.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.BtnIn.PanelHeader.TabIndex = 0
        '
        'BtnIn.PanelLeft
        '
        Me.BtnIn.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.BtnIn.PanelLeft.Name = "PnlLeft"
        Me.BtnIn.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.BtnIn.PanelLeft.TabIndex = 0
        '
        'BtnIn.PanelOptions
        '
        Me.BtnIn.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnIn.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.BtnIn.PanelOptions.Name = "PnlOptions"
        Me.BtnIn.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.BtnIn.PanelOptions.TabIndex = 0
        '
        'BtnIn.PanelRight
        '
        Me.BtnIn.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.BtnIn.PanelRight.Name = "PnlRight"
        Me.BtnIn.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.BtnIn.PanelRight.TabIndex = 1
        Me.BtnIn.PhkSQLDefault = " Exec inphieutainanthuongtich @makcbID=N'{makcbID}'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            " &
    "Exec finddangkybhxh @makcbID=N'{makcbID}'" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "            Exec findchandoa" &
    "ndieutrivaokhoa @makcb=N'{makcb}', @loai={loai}"
        Me.BtnIn.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnIn.PopupAutoHide = LrSystemCore.PopupAutoHides.Disabled
        Me.BtnIn.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnIn.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomCenter
        Me.BtnIn.Size = New System.Drawing.Size(81, 30)
        Me.BtnIn.SplitImage = CType(resources.GetObject("BtnIn.SplitImage"), System.Drawing.Image)
        Me.BtnIn.TabIndex = 2
        Me.BtnIn.Text = "In (F9)"
        Me.BtnIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1253, 1)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(107, 30)
        Me.btnThoat.TabIndex = 3
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(989, 1)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(89, 30)
        Me.btnLuu.TabIndex = 0
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(1080, 1)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(88, 30)
        Me.btnXoa.TabIndex = 1
        Me.btnXoa.Text = "Xóa (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'pnHeader
        '
        Me.pnHeader.Controls.Add(Me.Uc_HanhChinhTaiNanThuongTich)
        Me.pnHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnHeader.Name = "pnHeader"
        Me.pnHeader.Size = New System.Drawing.Size(1362, 187)
        Me.pnHeader.TabIndex = 0
        '
        'Uc_HanhChinhTaiNanThuongTich
        '
        Me.Uc_HanhChinhTaiNanThuongTich.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Uc_HanhChinhTaiNanThuongTich.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uc_HanhChinhTaiNanThuongTich.Location = New System.Drawing.Point(0, 0)
        Me.Uc_HanhChinhTaiNanThuongTich.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Uc_HanhChinhTaiNanThuongTich.Name = "Uc_HanhChinhTaiNanThuongTich"
        Me.Uc_HanhChinhTaiNanThuongTich.Size = New System.Drawing.Size(1362, 187)
        Me.Uc_HanhChinhTaiNanThuongTich.TabIndex = 0
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "makcb"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mã KCB"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Width = 114
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "hoten"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Họ tên"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 114
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "tenphai"
        Me.DataGridViewTextBoxColumn3.HeaderText = "Giới tính"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Width = 114
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "tuoi"
        Me.DataGridViewTextBoxColumn4.HeaderText = "Tuổi"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 114
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "ngay"
        Me.DataGridViewTextBoxColumn5.HeaderText = "Ngày TN"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 114
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.ForeColor = System.Drawing.Color.Blue
        Me.Label8.Location = New System.Drawing.Point(591, 150)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(49, 16)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Số TN:"
        '
        'txtsotn
        '
        Me.txtsotn.Location = New System.Drawing.Point(643, 147)
        Me.txtsotn.Name = "txtsotn"
        Me.txtsotn.Size = New System.Drawing.Size(75, 22)
        Me.txtsotn.TabIndex = 576
        Me.txtsotn.TabStop = False
        '
        'frmTaiNanThuongTich
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1362, 565)
        Me.Controls.Add(Me.PanelNoiDung)
        Me.Controls.Add(Me.pnLeft)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnHeader)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTaiNanThuongTich"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tai nạn thương tích"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.PanelNoiDung.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.picKySo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnLeft.ResumeLayout(False)
        Me.pnLeft.PerformLayout()
        CType(Me.dtgKCB, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.BtnIn.ExPanel.ResumeLayout(False)
        Me.BtnIn.FlowPanelCheck.ResumeLayout(False)
        Me.BtnIn.FlowPanelCheck.PerformLayout()
        Me.BtnIn.FlowPanelSettings.ResumeLayout(False)
        Me.BtnIn.FlowPanelSettings.PerformLayout()
        Me.BtnIn.PanelFooter.ResumeLayout(False)
        Me.BtnIn.PanelOptions.ResumeLayout(False)
        Me.BtnIn.PanelOptions.PerformLayout()
        Me.BtnIn.ResumeLayout(False)
        Me.pnHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
