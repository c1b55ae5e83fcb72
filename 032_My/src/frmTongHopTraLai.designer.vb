Partial Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTongHopTraLai))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabTongHop = New System.Windows.Forms.TabControl()
        Me.TabPageChuaTongHop = New System.Windows.Forms.TabPage()
        Me.panchuaTHCT = New System.Windows.Forms.Panel()
        Me.dtgThuocVatTu = New System.Windows.Forms.DataGridView()
        Me.makkxuat = New LrSystemCore.MakeGridView.ComboboxColumn()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.panchuaTHDS = New System.Windows.Forms.Panel()
        Me.dtgPhieuTraLai = New System.Windows.Forms.DataGridView()
        Me.chon = New LrSystemCore.MakeGridView.CheckboxColumn()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.labvachChuaTH1 = New System.Windows.Forms.Label()
        Me.panchuaTHbtn = New System.Windows.Forms.Panel()
        Me.txtghichu = New System.Windows.Forms.TextBox()
        Me.lblGhichu = New System.Windows.Forms.Label()
        Me.btnTongHop = New System.Windows.Forms.Button()
        Me.txtThanhTien = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.lblTongTien = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.txtNgayTongHop = New LrSystemCore.uc_NgayGio()
        Me.txtNguoiTongHop = New LrSystemCore.LrTextBox()
        Me.TabPageDaTongHop = New System.Windows.Forms.TabPage()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPageTH = New System.Windows.Forms.TabPage()
        Me.dtgTH = New LrSystemCore.LrDataGridView()
        Me.TabPageCT = New System.Windows.Forms.TabPage()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.dtgChiTietThuocTH = New LrSystemCore.LrDataGridView()
        Me.panThongTinTongHop = New System.Windows.Forms.Panel()
        Me.labtongtien = New System.Windows.Forms.Label()
        Me.txtTongTienTH = New System.Windows.Forms.TextBox()
        Me.panTieuDeDaTHChiTiet = New System.Windows.Forms.Panel()
        Me.chkHienMinhChiTiet = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtgDaTHPhieuTraLai = New LrSystemCore.LrDataGridView()
        Me.panTieuDeDaTHPhieuTralai = New System.Windows.Forms.Panel()
        Me.labTieuDeDSPhieuTralai = New System.Windows.Forms.Label()
        Me.panDaTHDS = New System.Windows.Forms.Panel()
        Me.dtgDaTHDSPhieu = New LrSystemCore.LrDataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.picKySo = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.chkDaDuyet = New System.Windows.Forms.CheckBox()
        Me.labvachDaTH1 = New System.Windows.Forms.Label()
        Me.palky = New System.Windows.Forms.Panel()
        Me.rdodaky = New System.Windows.Forms.RadioButton()
        Me.rdochuaky = New System.Windows.Forms.RadioButton()
        Me.rdotatca = New System.Windows.Forms.RadioButton()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.grslocphieu = New LrSystemCore.GridSearch()
        Me.txtNguoiNhan = New LrSystemCore.LrTextBox()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txtNgayDuyet = New LrSystemCore.uc_NgayGio()
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnHuyDuyet = New System.Windows.Forms.Button()
        Me.btnDuyetThuocVatTu = New System.Windows.Forms.Button()
        Me.TabPageTongNo = New System.Windows.Forms.TabPage()
        Me.dtgChiTietNo = New System.Windows.Forms.DataGridView()
        Me.duyet = New LrSystemCore.MakeGridView.CheckboxColumn()
        Me.dtgTongNo = New System.Windows.Forms.DataGridView()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbokhoxuat = New System.Windows.Forms.ComboBox()
        Me.btnluudk = New System.Windows.Forms.Button()
        Me.btnlammoi = New System.Windows.Forms.Button()
        Me.txtdieutridn = New LrSystemCore.LrTextBox()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.cbbKhoa = New System.Windows.Forms.ComboBox()
        Me.multichonkho = New LrSystemCore.MultiSelect()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.GridGrouperNo = New LrSystemCore.GridGrouper(Me.components)
        Me.btnSuaNo = New System.Windows.Forms.Button()
        Me.btnIn = New LrHelperCore.BtnPrint()
        Me.btnLuuMacDinh = New System.Windows.Forms.Button()
        Me.cbbKho = New System.Windows.Forms.ComboBox()
        Me.chkInNgayKhiDuyet = New System.Windows.Forms.CheckBox()
        Me.cbbKhoaTra = New System.Windows.Forms.ComboBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.dtgKhoan = New System.Windows.Forms.DataGridView()
        Me.chonCot = New LrSystemCore.MakeGridView.CheckboxColumn()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.btncaidat = New CommonComponents.ExPanelSplitButton()
        Me.chkchonldkhiduyettra = New CommonComponents.CheckBoxX()
        Me.chkngayduyetlangayth = New CommonComponents.CheckBoxX()
        Me.btnInPhieuDaDuyetTongHopAll = New LrHelperCore.BtnPrint()
        Me.chkDuyetInPhieu = New System.Windows.Forms.CheckBox()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.GridMultiCheckLoaiDichVu = New LrSystemCore.GridMultiCheckProvider()
        Me.gmcCheck = New LrSystemCore.GridMultiCheckProvider()
        Me.GridMultiTongPhieuTra = New LrSystemCore.GridMultiCheckProvider()
        Me.chkkhoxuat = New System.Windows.Forms.CheckBox()
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tenhh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.soluong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dongia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.thanhtien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tendonvitinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cltllosx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cltlhandung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieulinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.angayduyet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.stt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.matralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.emakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hoten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.atenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amatralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ahovaten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieutralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngaylap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcghichu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amaview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.soluongtonghop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.soluongno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.soluongtonghopsauno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.thucphat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nolai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.mahh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tenloaidichvu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.maloaidichvu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.TabTongHop.SuspendLayout()
        Me.TabPageChuaTongHop.SuspendLayout()
        Me.panchuaTHCT.SuspendLayout()
        CType(Me.dtgThuocVatTu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel11.SuspendLayout()
        Me.panchuaTHDS.SuspendLayout()
        CType(Me.dtgPhieuTraLai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel12.SuspendLayout()
        Me.panchuaTHbtn.SuspendLayout()
        Me.TabPageDaTongHop.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPageTH.SuspendLayout()
        CType(Me.dtgTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageCT.SuspendLayout()
        Me.Panel10.SuspendLayout()
        CType(Me.dtgChiTietThuocTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panThongTinTongHop.SuspendLayout()
        Me.panTieuDeDaTHChiTiet.SuspendLayout()
        CType(Me.dtgDaTHPhieuTraLai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panTieuDeDaTHPhieuTralai.SuspendLayout()
        Me.panDaTHDS.SuspendLayout()
        CType(Me.dtgDaTHDSPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.picKySo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.palky.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.TabPageTongNo.SuspendLayout()
        CType(Me.dtgChiTietNo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgTongNo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.btnIn.ExPanel.SuspendLayout()
        Me.btnIn.FlowPanelCheck.SuspendLayout()
        Me.btnIn.FlowPanelSettings.SuspendLayout()
        Me.btnIn.PanelFooter.SuspendLayout()
        Me.btnIn.PanelLeft.SuspendLayout()
        Me.btnIn.PanelOptions.SuspendLayout()
        Me.btnIn.SuspendLayout()
        CType(Me.dtgKhoan, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        Me.btncaidat.ExPanel.SuspendLayout()
        Me.btncaidat.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(-1, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Khoa trả lại"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(666, 8)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Ngày trả từ"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(867, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 6
        Me.Label4.Text = "Ngày trả đến"
        '
        'TabTongHop
        '
        Me.TabTongHop.Controls.Add(Me.TabPageChuaTongHop)
        Me.TabTongHop.Controls.Add(Me.TabPageDaTongHop)
        Me.TabTongHop.Controls.Add(Me.TabPageTongNo)
        Me.TabTongHop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabTongHop.Location = New System.Drawing.Point(0, 0)
        Me.TabTongHop.Name = "TabTongHop"
        Me.TabTongHop.SelectedIndex = 0
        Me.TabTongHop.Size = New System.Drawing.Size(1354, 505)
        Me.TabTongHop.TabIndex = 8
        '
        'TabPageChuaTongHop
        '
        Me.TabPageChuaTongHop.Controls.Add(Me.panchuaTHCT)
        Me.TabPageChuaTongHop.Controls.Add(Me.panchuaTHDS)
        Me.TabPageChuaTongHop.Controls.Add(Me.panchuaTHbtn)
        Me.TabPageChuaTongHop.Location = New System.Drawing.Point(4, 25)
        Me.TabPageChuaTongHop.Name = "TabPageChuaTongHop"
        Me.TabPageChuaTongHop.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageChuaTongHop.Size = New System.Drawing.Size(1346, 476)
        Me.TabPageChuaTongHop.TabIndex = 0
        Me.TabPageChuaTongHop.Text = "Chưa tổng hợp"
        Me.TabPageChuaTongHop.UseVisualStyleBackColor = True
        '
        'panchuaTHCT
        '
        Me.panchuaTHCT.BackColor = System.Drawing.SystemColors.Control
        Me.panchuaTHCT.Controls.Add(Me.dtgThuocVatTu)
        Me.panchuaTHCT.Controls.Add(Me.Panel11)
        Me.panchuaTHCT.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panchuaTHCT.Location = New System.Drawing.Point(491, 3)
        Me.panchuaTHCT.Name = "panchuaTHCT"
        Me.panchuaTHCT.Size = New System.Drawing.Size(852, 436)
        Me.panchuaTHCT.TabIndex = 36
        '
        'dtgThuocVatTu
        '
        Me.dtgThuocVatTu.AllowUserToAddRows = False
        Me.dtgThuocVatTu.AllowUserToResizeRows = False
        Me.dtgThuocVatTu.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgThuocVatTu.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.maview, Me.tenhh, Me.soluong, Me.dongia, Me.thanhtien, Me.tendonvitinh, Me.cltllosx, Me.cltlhandung, Me.sophieulinh, Me.angayduyet, Me.makkxuat})
        Me.dtgThuocVatTu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgThuocVatTu.Location = New System.Drawing.Point(0, 26)
        Me.dtgThuocVatTu.Name = "dtgThuocVatTu"
        Me.dtgThuocVatTu.RowHeadersVisible = False
        Me.dtgThuocVatTu.Size = New System.Drawing.Size(852, 410)
        Me.dtgThuocVatTu.TabIndex = 2
        '
        'makkxuat
        '
        Me.makkxuat.DataPropertyName = "makk"
        Me.makkxuat.DataSource = Nothing
        Me.makkxuat.DisplayMember = Nothing
        Me.makkxuat.HeaderText = "Kho xuất"
        Me.makkxuat.Name = "makkxuat"
        Me.makkxuat.ReadOnly = True
        Me.makkxuat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.makkxuat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.makkxuat.ValueMember = Nothing
        Me.makkxuat.WidthDTG = 100
        '
        'Panel11
        '
        Me.Panel11.BackColor = System.Drawing.Color.LightGray
        Me.Panel11.Controls.Add(Me.Label19)
        Me.Panel11.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel11.Location = New System.Drawing.Point(0, 0)
        Me.Panel11.Name = "Panel11"
        Me.Panel11.Size = New System.Drawing.Size(852, 26)
        Me.Panel11.TabIndex = 36
        '
        'Label19
        '
        Me.Label19.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Location = New System.Drawing.Point(4, 4)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(121, 18)
        Me.Label19.TabIndex = 4
        Me.Label19.Text = "CHI TIẾT PHIẾU"
        '
        'panchuaTHDS
        '
        Me.panchuaTHDS.BackColor = System.Drawing.SystemColors.Control
        Me.panchuaTHDS.Controls.Add(Me.dtgPhieuTraLai)
        Me.panchuaTHDS.Controls.Add(Me.Panel12)
        Me.panchuaTHDS.Controls.Add(Me.labvachChuaTH1)
        Me.panchuaTHDS.Dock = System.Windows.Forms.DockStyle.Left
        Me.panchuaTHDS.Location = New System.Drawing.Point(3, 3)
        Me.panchuaTHDS.Name = "panchuaTHDS"
        Me.panchuaTHDS.Size = New System.Drawing.Size(488, 436)
        Me.panchuaTHDS.TabIndex = 35
        '
        'dtgPhieuTraLai
        '
        Me.dtgPhieuTraLai.AllowUserToAddRows = False
        Me.dtgPhieuTraLai.AllowUserToResizeRows = False
        Me.dtgPhieuTraLai.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgPhieuTraLai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stt, Me.matralai, Me.chon, Me.emakcb, Me.hoten, Me.sophieu, Me.ngay, Me.atenkk})
        Me.dtgPhieuTraLai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgPhieuTraLai.Location = New System.Drawing.Point(0, 26)
        Me.dtgPhieuTraLai.Name = "dtgPhieuTraLai"
        Me.dtgPhieuTraLai.RowHeadersVisible = False
        Me.dtgPhieuTraLai.Size = New System.Drawing.Size(487, 410)
        Me.dtgPhieuTraLai.TabIndex = 1
        '
        'chon
        '
        Me.chon.DataPropertyName = "chon"
        Me.chon.FillWeight = 30.0!
        Me.chon.HeaderText = ""
        Me.chon.Name = "chon"
        Me.chon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.chon.Width = 30
        '
        'Panel12
        '
        Me.Panel12.BackColor = System.Drawing.Color.LightGray
        Me.Panel12.Controls.Add(Me.Label6)
        Me.Panel12.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel12.Location = New System.Drawing.Point(0, 0)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Size = New System.Drawing.Size(487, 26)
        Me.Panel12.TabIndex = 36
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(4, 4)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(153, 18)
        Me.Label6.TabIndex = 3
        Me.Label6.Text = "DANH SÁCH PHIẾU"
        '
        'labvachChuaTH1
        '
        Me.labvachChuaTH1.BackColor = System.Drawing.Color.Black
        Me.labvachChuaTH1.Dock = System.Windows.Forms.DockStyle.Right
        Me.labvachChuaTH1.Location = New System.Drawing.Point(487, 0)
        Me.labvachChuaTH1.Name = "labvachChuaTH1"
        Me.labvachChuaTH1.Size = New System.Drawing.Size(1, 436)
        Me.labvachChuaTH1.TabIndex = 37
        Me.labvachChuaTH1.Text = "Label5"
        '
        'panchuaTHbtn
        '
        Me.panchuaTHbtn.Controls.Add(Me.txtghichu)
        Me.panchuaTHbtn.Controls.Add(Me.lblGhichu)
        Me.panchuaTHbtn.Controls.Add(Me.btnTongHop)
        Me.panchuaTHbtn.Controls.Add(Me.txtThanhTien)
        Me.panchuaTHbtn.Controls.Add(Me.Label7)
        Me.panchuaTHbtn.Controls.Add(Me.lblTongTien)
        Me.panchuaTHbtn.Controls.Add(Me.Label8)
        Me.panchuaTHbtn.Controls.Add(Me.txtNgayTongHop)
        Me.panchuaTHbtn.Controls.Add(Me.txtNguoiTongHop)
        Me.panchuaTHbtn.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panchuaTHbtn.Location = New System.Drawing.Point(3, 439)
        Me.panchuaTHbtn.Name = "panchuaTHbtn"
        Me.panchuaTHbtn.Size = New System.Drawing.Size(1340, 34)
        Me.panchuaTHbtn.TabIndex = 38
        '
        'txtghichu
        '
        Me.txtghichu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtghichu.Location = New System.Drawing.Point(668, 7)
        Me.txtghichu.Name = "txtghichu"
        Me.txtghichu.Size = New System.Drawing.Size(354, 22)
        Me.txtghichu.TabIndex = 39
        Me.txtghichu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblGhichu
        '
        Me.lblGhichu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblGhichu.AutoSize = True
        Me.lblGhichu.Location = New System.Drawing.Point(613, 10)
        Me.lblGhichu.Name = "lblGhichu"
        Me.lblGhichu.Size = New System.Drawing.Size(54, 16)
        Me.lblGhichu.TabIndex = 38
        Me.lblGhichu.Text = "Ghi chú:"
        Me.lblGhichu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'btnTongHop
        '
        Me.btnTongHop.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnTongHop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTongHop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTongHop.Image = Global.My.Resources.Resources.Done
        Me.btnTongHop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTongHop.Location = New System.Drawing.Point(3, 2)
        Me.btnTongHop.Name = "btnTongHop"
        Me.btnTongHop.Size = New System.Drawing.Size(98, 30)
        Me.btnTongHop.TabIndex = 29
        Me.btnTongHop.Text = "Tổng hợp"
        Me.btnTongHop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTongHop.UseVisualStyleBackColor = True
        '
        'txtThanhTien
        '
        Me.txtThanhTien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtThanhTien.Location = New System.Drawing.Point(1238, 5)
        Me.txtThanhTien.Name = "txtThanhTien"
        Me.txtThanhTien.Size = New System.Drawing.Size(100, 22)
        Me.txtThanhTien.TabIndex = 37
        Me.txtThanhTien.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(109, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 16)
        Me.Label7.TabIndex = 30
        Me.Label7.Text = "Người tổng hợp"
        '
        'lblTongTien
        '
        Me.lblTongTien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongTien.AutoSize = True
        Me.lblTongTien.Location = New System.Drawing.Point(1159, 8)
        Me.lblTongTien.Name = "lblTongTien"
        Me.lblTongTien.Size = New System.Drawing.Size(72, 16)
        Me.lblTongTien.TabIndex = 36
        Me.lblTongTien.Text = "Thành tiền:"
        Me.lblTongTien.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(379, 9)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 16)
        Me.Label8.TabIndex = 32
        Me.Label8.Text = "Ngày tổng hợp"
        '
        'txtNgayTongHop
        '
        Me.txtNgayTongHop.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayTongHop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayTongHop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayTongHop.Location = New System.Drawing.Point(479, 6)
        Me.txtNgayTongHop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayTongHop.Name = "txtNgayTongHop"
        Me.txtNgayTongHop.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayTongHop.TabIndex = 33
        Me.txtNgayTongHop.Value = New Date(CType(0, Long))
        '
        'txtNguoiTongHop
        '
        Me.txtNguoiTongHop.BackColor = System.Drawing.Color.White
        Me.txtNguoiTongHop.Location = New System.Drawing.Point(211, 6)
        Me.txtNguoiTongHop.LrCauLenhNguon = "getdmnhanvien"
        Me.txtNguoiTongHop.LrCotGiaTri = "manv"
        Me.txtNguoiTongHop.LrCotHienThi = "tennv"
        Me.txtNguoiTongHop.LrCotTimKiem = "manv,tennv"
        Me.txtNguoiTongHop.LrDinhDangTieuDe = "tennv|H=Tên nhân viên|W=Fill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtNguoiTongHop.LrKichThuocLuoi = New System.Drawing.Size(165, 133)
        Me.txtNguoiTongHop.Name = "txtNguoiTongHop"
        Me.txtNguoiTongHop.Size = New System.Drawing.Size(165, 22)
        Me.txtNguoiTongHop.TabIndex = 34
        Me.txtNguoiTongHop.Tag = resources.GetObject("txtNguoiTongHop.Tag")
        '
        'TabPageDaTongHop
        '
        Me.TabPageDaTongHop.Controls.Add(Me.TabControl1)
        Me.TabPageDaTongHop.Controls.Add(Me.panDaTHDS)
        Me.TabPageDaTongHop.Location = New System.Drawing.Point(4, 25)
        Me.TabPageDaTongHop.Name = "TabPageDaTongHop"
        Me.TabPageDaTongHop.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDaTongHop.Size = New System.Drawing.Size(1346, 476)
        Me.TabPageDaTongHop.TabIndex = 1
        Me.TabPageDaTongHop.Text = "Đã tổng hợp"
        Me.TabPageDaTongHop.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageTH)
        Me.TabControl1.Controls.Add(Me.TabPageCT)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(521, 3)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(822, 470)
        Me.TabControl1.TabIndex = 38
        '
        'TabPageTH
        '
        Me.TabPageTH.Controls.Add(Me.dtgTH)
        Me.TabPageTH.Location = New System.Drawing.Point(4, 25)
        Me.TabPageTH.Name = "TabPageTH"
        Me.TabPageTH.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTH.Size = New System.Drawing.Size(814, 441)
        Me.TabPageTH.TabIndex = 1
        Me.TabPageTH.Text = "Tổng hợp   "
        Me.TabPageTH.UseVisualStyleBackColor = True
        '
        'dtgTH
        '
        Me.dtgTH.AllowUserToAddRows = False
        Me.dtgTH.AllowUserToDeleteRows = False
        Me.dtgTH.AllowUserToResizeColumns = False
        Me.dtgTH.AllowUserToResizeRows = False
        Me.dtgTH.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgTH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgTH.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgTH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgTH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgTH.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgTH.GridColor = System.Drawing.Color.LightGray
        Me.dtgTH.Location = New System.Drawing.Point(3, 3)
        Me.dtgTH.LrDangVaoDong = False
        Me.dtgTH.LrDangVaoO = False
        Me.dtgTH.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgTH.MultiSelect = False
        Me.dtgTH.Name = "dtgTH"
        Me.dtgTH.ReadOnly = True
        Me.dtgTH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgTH.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgTH.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgTH.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgTH.Size = New System.Drawing.Size(808, 435)
        Me.dtgTH.TabIndex = 33
        '
        'TabPageCT
        '
        Me.TabPageCT.Controls.Add(Me.Panel10)
        Me.TabPageCT.Location = New System.Drawing.Point(4, 25)
        Me.TabPageCT.Name = "TabPageCT"
        Me.TabPageCT.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageCT.Size = New System.Drawing.Size(814, 444)
        Me.TabPageCT.TabIndex = 0
        Me.TabPageCT.Text = "Chi tiết  "
        Me.TabPageCT.UseVisualStyleBackColor = True
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.dtgChiTietThuocTH)
        Me.Panel10.Controls.Add(Me.panThongTinTongHop)
        Me.Panel10.Controls.Add(Me.panTieuDeDaTHChiTiet)
        Me.Panel10.Controls.Add(Me.dtgDaTHPhieuTraLai)
        Me.Panel10.Controls.Add(Me.panTieuDeDaTHPhieuTralai)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel10.Location = New System.Drawing.Point(3, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(808, 438)
        Me.Panel10.TabIndex = 37
        '
        'dtgChiTietThuocTH
        '
        Me.dtgChiTietThuocTH.AllowUserToAddRows = False
        Me.dtgChiTietThuocTH.AllowUserToDeleteRows = False
        Me.dtgChiTietThuocTH.AllowUserToResizeColumns = False
        Me.dtgChiTietThuocTH.AllowUserToResizeRows = False
        Me.dtgChiTietThuocTH.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgChiTietThuocTH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgChiTietThuocTH.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiTietThuocTH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.dtgChiTietThuocTH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgChiTietThuocTH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietThuocTH.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTietThuocTH.GridColor = System.Drawing.Color.LightGray
        Me.dtgChiTietThuocTH.Location = New System.Drawing.Point(0, 244)
        Me.dtgChiTietThuocTH.LrDangVaoDong = False
        Me.dtgChiTietThuocTH.LrDangVaoO = False
        Me.dtgChiTietThuocTH.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgChiTietThuocTH.MultiSelect = False
        Me.dtgChiTietThuocTH.Name = "dtgChiTietThuocTH"
        Me.dtgChiTietThuocTH.ReadOnly = True
        Me.dtgChiTietThuocTH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTietThuocTH.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgChiTietThuocTH.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgChiTietThuocTH.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgChiTietThuocTH.Size = New System.Drawing.Size(808, 170)
        Me.dtgChiTietThuocTH.TabIndex = 32
        '
        'panThongTinTongHop
        '
        Me.panThongTinTongHop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.panThongTinTongHop.Controls.Add(Me.labtongtien)
        Me.panThongTinTongHop.Controls.Add(Me.txtTongTienTH)
        Me.panThongTinTongHop.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panThongTinTongHop.Location = New System.Drawing.Point(0, 414)
        Me.panThongTinTongHop.Name = "panThongTinTongHop"
        Me.panThongTinTongHop.Size = New System.Drawing.Size(808, 24)
        Me.panThongTinTongHop.TabIndex = 36
        '
        'labtongtien
        '
        Me.labtongtien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.labtongtien.AutoSize = True
        Me.labtongtien.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.labtongtien.ForeColor = System.Drawing.Color.Black
        Me.labtongtien.Location = New System.Drawing.Point(608, 4)
        Me.labtongtien.Name = "labtongtien"
        Me.labtongtien.Size = New System.Drawing.Size(73, 18)
        Me.labtongtien.TabIndex = 0
        Me.labtongtien.Text = "Tổng tiền:"
        '
        'txtTongTienTH
        '
        Me.txtTongTienTH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTongTienTH.ForeColor = System.Drawing.Color.Red
        Me.txtTongTienTH.Location = New System.Drawing.Point(683, 1)
        Me.txtTongTienTH.Name = "txtTongTienTH"
        Me.txtTongTienTH.Size = New System.Drawing.Size(121, 22)
        Me.txtTongTienTH.TabIndex = 13
        Me.txtTongTienTH.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'panTieuDeDaTHChiTiet
        '
        Me.panTieuDeDaTHChiTiet.BackColor = System.Drawing.Color.LightGray
        Me.panTieuDeDaTHChiTiet.Controls.Add(Me.chkHienMinhChiTiet)
        Me.panTieuDeDaTHChiTiet.Controls.Add(Me.Label11)
        Me.panTieuDeDaTHChiTiet.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTieuDeDaTHChiTiet.Location = New System.Drawing.Point(0, 216)
        Me.panTieuDeDaTHChiTiet.Name = "panTieuDeDaTHChiTiet"
        Me.panTieuDeDaTHChiTiet.Size = New System.Drawing.Size(808, 28)
        Me.panTieuDeDaTHChiTiet.TabIndex = 34
        '
        'chkHienMinhChiTiet
        '
        Me.chkHienMinhChiTiet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkHienMinhChiTiet.AutoSize = True
        Me.chkHienMinhChiTiet.ForeColor = System.Drawing.Color.Red
        Me.chkHienMinhChiTiet.Location = New System.Drawing.Point(690, 4)
        Me.chkHienMinhChiTiet.Name = "chkHienMinhChiTiet"
        Me.chkHienMinhChiTiet.Size = New System.Drawing.Size(113, 20)
        Me.chkHienMinhChiTiet.TabIndex = 11
        Me.chkHienMinhChiTiet.Text = "Chỉ hiện chi tiết"
        Me.chkHienMinhChiTiet.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(3, 5)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(132, 18)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "CHI TIẾT TRẢ LẠI"
        '
        'dtgDaTHPhieuTraLai
        '
        Me.dtgDaTHPhieuTraLai.AllowUserToAddRows = False
        Me.dtgDaTHPhieuTraLai.AllowUserToDeleteRows = False
        Me.dtgDaTHPhieuTraLai.AllowUserToResizeColumns = False
        Me.dtgDaTHPhieuTraLai.AllowUserToResizeRows = False
        Me.dtgDaTHPhieuTraLai.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgDaTHPhieuTraLai.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgDaTHPhieuTraLai.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDaTHPhieuTraLai.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle5
        Me.dtgDaTHPhieuTraLai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDaTHPhieuTraLai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.amatralai, Me.amakcb, Me.ahovaten, Me.sophieutralai, Me.ngaylap, Me.dgvcghichu})
        Me.dtgDaTHPhieuTraLai.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtgDaTHPhieuTraLai.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDaTHPhieuTraLai.GridColor = System.Drawing.Color.LightGray
        Me.dtgDaTHPhieuTraLai.Location = New System.Drawing.Point(0, 28)
        Me.dtgDaTHPhieuTraLai.LrDangVaoDong = False
        Me.dtgDaTHPhieuTraLai.LrDangVaoO = False
        Me.dtgDaTHPhieuTraLai.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgDaTHPhieuTraLai.MultiSelect = False
        Me.dtgDaTHPhieuTraLai.Name = "dtgDaTHPhieuTraLai"
        Me.dtgDaTHPhieuTraLai.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDaTHPhieuTraLai.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgDaTHPhieuTraLai.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgDaTHPhieuTraLai.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgDaTHPhieuTraLai.Size = New System.Drawing.Size(808, 188)
        Me.dtgDaTHPhieuTraLai.TabIndex = 7
        '
        'panTieuDeDaTHPhieuTralai
        '
        Me.panTieuDeDaTHPhieuTralai.BackColor = System.Drawing.Color.LightGray
        Me.panTieuDeDaTHPhieuTralai.Controls.Add(Me.labTieuDeDSPhieuTralai)
        Me.panTieuDeDaTHPhieuTralai.Dock = System.Windows.Forms.DockStyle.Top
        Me.panTieuDeDaTHPhieuTralai.Location = New System.Drawing.Point(0, 0)
        Me.panTieuDeDaTHPhieuTralai.Name = "panTieuDeDaTHPhieuTralai"
        Me.panTieuDeDaTHPhieuTralai.Size = New System.Drawing.Size(808, 28)
        Me.panTieuDeDaTHPhieuTralai.TabIndex = 35
        '
        'labTieuDeDSPhieuTralai
        '
        Me.labTieuDeDSPhieuTralai.AutoSize = True
        Me.labTieuDeDSPhieuTralai.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.labTieuDeDSPhieuTralai.ForeColor = System.Drawing.Color.Black
        Me.labTieuDeDSPhieuTralai.Location = New System.Drawing.Point(5, 5)
        Me.labTieuDeDSPhieuTralai.Name = "labTieuDeDSPhieuTralai"
        Me.labTieuDeDSPhieuTralai.Size = New System.Drawing.Size(144, 18)
        Me.labTieuDeDSPhieuTralai.TabIndex = 14
        Me.labTieuDeDSPhieuTralai.Text = "DS PHIẾU TRẢ LẠI"
        '
        'panDaTHDS
        '
        Me.panDaTHDS.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDaTHDS.Controls.Add(Me.dtgDaTHDSPhieu)
        Me.panDaTHDS.Controls.Add(Me.Panel3)
        Me.panDaTHDS.Controls.Add(Me.labvachDaTH1)
        Me.panDaTHDS.Controls.Add(Me.palky)
        Me.panDaTHDS.Controls.Add(Me.Panel9)
        Me.panDaTHDS.Dock = System.Windows.Forms.DockStyle.Left
        Me.panDaTHDS.Location = New System.Drawing.Point(3, 3)
        Me.panDaTHDS.Name = "panDaTHDS"
        Me.panDaTHDS.Size = New System.Drawing.Size(518, 470)
        Me.panDaTHDS.TabIndex = 37
        '
        'dtgDaTHDSPhieu
        '
        Me.dtgDaTHDSPhieu.AllowUserToAddRows = False
        Me.dtgDaTHDSPhieu.AllowUserToDeleteRows = False
        Me.dtgDaTHDSPhieu.AllowUserToResizeColumns = False
        Me.dtgDaTHDSPhieu.AllowUserToResizeRows = False
        Me.dtgDaTHDSPhieu.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgDaTHDSPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgDaTHDSPhieu.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDaTHDSPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.dtgDaTHDSPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDaTHDSPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDaTHDSPhieu.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDaTHDSPhieu.GridColor = System.Drawing.Color.LightGray
        Me.dtgDaTHDSPhieu.Location = New System.Drawing.Point(0, 26)
        Me.dtgDaTHDSPhieu.LrDangVaoDong = False
        Me.dtgDaTHDSPhieu.LrDangVaoO = False
        Me.dtgDaTHDSPhieu.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgDaTHDSPhieu.MultiSelect = False
        Me.dtgDaTHDSPhieu.Name = "dtgDaTHDSPhieu"
        Me.dtgDaTHDSPhieu.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDaTHDSPhieu.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgDaTHDSPhieu.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgDaTHDSPhieu.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgDaTHDSPhieu.Size = New System.Drawing.Size(515, 357)
        Me.dtgDaTHDSPhieu.TabIndex = 39
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LightGray
        Me.Panel3.Controls.Add(Me.picKySo)
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.chkDaDuyet)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(515, 26)
        Me.Panel3.TabIndex = 37
        '
        'picKySo
        '
        Me.picKySo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picKySo.Image = Global.My.Resources.Resources.Unlock
        Me.picKySo.Location = New System.Drawing.Point(292, 4)
        Me.picKySo.Name = "picKySo"
        Me.picKySo.Size = New System.Drawing.Size(16, 17)
        Me.picKySo.TabIndex = 539
        Me.picKySo.TabStop = False
        Me.ttInfo.SetToolTip(Me.picKySo, "Ký số/ Hủy ký số")
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(4, 4)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(170, 18)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "DS PHIẾU TỔNG HỢP"
        '
        'chkDaDuyet
        '
        Me.chkDaDuyet.AutoSize = True
        Me.chkDaDuyet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDaDuyet.ForeColor = System.Drawing.Color.Red
        Me.chkDaDuyet.Location = New System.Drawing.Point(198, 3)
        Me.chkDaDuyet.Name = "chkDaDuyet"
        Me.chkDaDuyet.Size = New System.Drawing.Size(79, 20)
        Me.chkDaDuyet.TabIndex = 10
        Me.chkDaDuyet.Text = "Đã duyệt"
        Me.chkDaDuyet.UseVisualStyleBackColor = True
        '
        'labvachDaTH1
        '
        Me.labvachDaTH1.BackColor = System.Drawing.Color.Black
        Me.labvachDaTH1.Dock = System.Windows.Forms.DockStyle.Right
        Me.labvachDaTH1.Location = New System.Drawing.Point(515, 0)
        Me.labvachDaTH1.Name = "labvachDaTH1"
        Me.labvachDaTH1.Size = New System.Drawing.Size(1, 383)
        Me.labvachDaTH1.TabIndex = 38
        Me.labvachDaTH1.Text = "Label5"
        '
        'palky
        '
        Me.palky.Controls.Add(Me.rdodaky)
        Me.palky.Controls.Add(Me.rdochuaky)
        Me.palky.Controls.Add(Me.rdotatca)
        Me.palky.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.palky.Location = New System.Drawing.Point(0, 383)
        Me.palky.Name = "palky"
        Me.palky.Padding = New System.Windows.Forms.Padding(2)
        Me.palky.Size = New System.Drawing.Size(516, 25)
        Me.palky.TabIndex = 45
        '
        'rdodaky
        '
        Me.rdodaky.AutoSize = True
        Me.rdodaky.Dock = System.Windows.Forms.DockStyle.Left
        Me.rdodaky.Location = New System.Drawing.Point(159, 2)
        Me.rdodaky.Name = "rdodaky"
        Me.rdodaky.Size = New System.Drawing.Size(68, 21)
        Me.rdodaky.TabIndex = 1
        Me.rdodaky.Text = "Đã ký   "
        Me.rdodaky.UseVisualStyleBackColor = True
        '
        'rdochuaky
        '
        Me.rdochuaky.AutoSize = True
        Me.rdochuaky.Dock = System.Windows.Forms.DockStyle.Left
        Me.rdochuaky.Location = New System.Drawing.Point(77, 2)
        Me.rdochuaky.Name = "rdochuaky"
        Me.rdochuaky.Size = New System.Drawing.Size(82, 21)
        Me.rdochuaky.TabIndex = 0
        Me.rdochuaky.Text = "Chưa ký   "
        Me.rdochuaky.UseVisualStyleBackColor = True
        '
        'rdotatca
        '
        Me.rdotatca.AutoSize = True
        Me.rdotatca.Checked = True
        Me.rdotatca.Dock = System.Windows.Forms.DockStyle.Left
        Me.rdotatca.Location = New System.Drawing.Point(2, 2)
        Me.rdotatca.Name = "rdotatca"
        Me.rdotatca.Size = New System.Drawing.Size(75, 21)
        Me.rdotatca.TabIndex = 0
        Me.rdotatca.TabStop = True
        Me.rdotatca.Text = "Tất cả    "
        Me.rdotatca.UseVisualStyleBackColor = True
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.grslocphieu)
        Me.Panel9.Controls.Add(Me.txtNguoiNhan)
        Me.Panel9.Controls.Add(Me.Label17)
        Me.Panel9.Controls.Add(Me.txtNgayDuyet)
        Me.Panel9.Controls.Add(Me.btnHuy)
        Me.Panel9.Controls.Add(Me.btnHuyDuyet)
        Me.Panel9.Controls.Add(Me.btnDuyetThuocVatTu)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(0, 408)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(516, 60)
        Me.Panel9.TabIndex = 36
        '
        'grslocphieu
        '
        Me.grslocphieu.BackColor = System.Drawing.SystemColors.Window
        Me.grslocphieu.DataGridView = Me.dtgDaTHDSPhieu
        Me.grslocphieu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grslocphieu.Location = New System.Drawing.Point(3, 3)
        Me.grslocphieu.Name = "grslocphieu"
        Me.grslocphieu.SetGridCurrentCell = False
        Me.grslocphieu.Size = New System.Drawing.Size(243, 22)
        Me.grslocphieu.TabIndex = 11
        Me.grslocphieu.TargetColumns = "sophieu, tenkk, tennv"
        '
        'txtNguoiNhan
        '
        Me.txtNguoiNhan.BackColor = System.Drawing.Color.White
        Me.txtNguoiNhan.Location = New System.Drawing.Point(334, 3)
        Me.txtNguoiNhan.LrBatBuoc = False
        Me.txtNguoiNhan.LrCauLenhNguon = "getdmnhanvien"
        Me.txtNguoiNhan.LrCotGiaTri = "manv"
        Me.txtNguoiNhan.LrCotHienThi = "tennv"
        Me.txtNguoiNhan.LrCotTimKiem = "manv,tennv"
        Me.txtNguoiNhan.LrDinhDangTieuDe = "manv|H=Mã|W=60;tennv|H=Tên nhân viên|W=Fill"
        Me.txtNguoiNhan.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtNguoiNhan.LrNhapTuDo = True
        Me.txtNguoiNhan.Name = "txtNguoiNhan"
        Me.txtNguoiNhan.Size = New System.Drawing.Size(178, 22)
        Me.txtNguoiNhan.TabIndex = 37
        Me.txtNguoiNhan.Tag = resources.GetObject("txtNguoiNhan.Tag")
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(251, 6)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(78, 16)
        Me.Label17.TabIndex = 38
        Me.Label17.Text = "Người nhận:"
        '
        'txtNgayDuyet
        '
        Me.txtNgayDuyet.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayDuyet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayDuyet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayDuyet.Location = New System.Drawing.Point(390, 31)
        Me.txtNgayDuyet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayDuyet.Name = "txtNgayDuyet"
        Me.txtNgayDuyet.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayDuyet.TabIndex = 36
        Me.txtNgayDuyet.Value = New Date(CType(0, Long))
        '
        'btnHuy
        '
        Me.btnHuy.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnHuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHuy.ForeColor = System.Drawing.Color.Blue
        Me.btnHuy.Image = Global.My.Resources.Resources.Xoa
        Me.btnHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuy.Location = New System.Drawing.Point(3, 27)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(106, 30)
        Me.btnHuy.TabIndex = 29
        Me.btnHuy.Text = "Xóa phiếu"
        Me.btnHuy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHuy.UseVisualStyleBackColor = True
        '
        'btnHuyDuyet
        '
        Me.btnHuyDuyet.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnHuyDuyet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuyDuyet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHuyDuyet.ForeColor = System.Drawing.Color.Blue
        Me.btnHuyDuyet.Image = Global.My.Resources.Resources.Huyduyet
        Me.btnHuyDuyet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuyDuyet.Location = New System.Drawing.Point(115, 27)
        Me.btnHuyDuyet.Name = "btnHuyDuyet"
        Me.btnHuyDuyet.Size = New System.Drawing.Size(150, 30)
        Me.btnHuyDuyet.TabIndex = 35
        Me.btnHuyDuyet.Text = "Hủy duyệt phiếu"
        Me.btnHuyDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHuyDuyet.UseVisualStyleBackColor = True
        '
        'btnDuyetThuocVatTu
        '
        Me.btnDuyetThuocVatTu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnDuyetThuocVatTu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyetThuocVatTu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuyetThuocVatTu.ForeColor = System.Drawing.Color.Blue
        Me.btnDuyetThuocVatTu.Image = Global.My.Resources.Resources.Done
        Me.btnDuyetThuocVatTu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyetThuocVatTu.Location = New System.Drawing.Point(271, 27)
        Me.btnDuyetThuocVatTu.Name = "btnDuyetThuocVatTu"
        Me.btnDuyetThuocVatTu.Size = New System.Drawing.Size(114, 30)
        Me.btnDuyetThuocVatTu.TabIndex = 30
        Me.btnDuyetThuocVatTu.Text = "Dược duyệt"
        Me.btnDuyetThuocVatTu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDuyetThuocVatTu.UseVisualStyleBackColor = True
        '
        'TabPageTongNo
        '
        Me.TabPageTongNo.Controls.Add(Me.dtgChiTietNo)
        Me.TabPageTongNo.Controls.Add(Me.dtgTongNo)
        Me.TabPageTongNo.Controls.Add(Me.Panel6)
        Me.TabPageTongNo.Location = New System.Drawing.Point(4, 25)
        Me.TabPageTongNo.Name = "TabPageTongNo"
        Me.TabPageTongNo.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageTongNo.Size = New System.Drawing.Size(1346, 476)
        Me.TabPageTongNo.TabIndex = 2
        Me.TabPageTongNo.Text = "Quản lý nợ"
        Me.TabPageTongNo.UseVisualStyleBackColor = True
        '
        'dtgChiTietNo
        '
        Me.dtgChiTietNo.AllowUserToAddRows = False
        Me.dtgChiTietNo.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgChiTietNo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgChiTietNo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.DataGridViewTextBoxColumn28, Me.DataGridViewTextBoxColumn29, Me.duyet, Me.amaview, Me.soluongtonghop, Me.soluongno, Me.soluongtonghopsauno, Me.thucphat, Me.nolai})
        Me.dtgChiTietNo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietNo.EnableHeadersVisualStyles = False
        Me.dtgChiTietNo.Location = New System.Drawing.Point(583, 29)
        Me.dtgChiTietNo.Name = "dtgChiTietNo"
        Me.dtgChiTietNo.RowHeadersWidth = 24
        Me.dtgChiTietNo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTietNo.Size = New System.Drawing.Size(760, 447)
        Me.dtgChiTietNo.TabIndex = 34
        '
        'duyet
        '
        Me.duyet.DataPropertyName = "duyet"
        Me.duyet.HeaderText = "Đã duyệt"
        Me.duyet.Name = "duyet"
        Me.duyet.ReadOnly = True
        '
        'dtgTongNo
        '
        Me.dtgTongNo.AllowUserToAddRows = False
        Me.dtgTongNo.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgTongNo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTongNo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.mahh, Me.DataGridViewTextBoxColumn30, Me.DataGridViewTextBoxColumn31, Me.DataGridViewTextBoxColumn32, Me.DataGridViewTextBoxColumn33})
        Me.dtgTongNo.Dock = System.Windows.Forms.DockStyle.Left
        Me.dtgTongNo.EnableHeadersVisualStyles = False
        Me.dtgTongNo.Location = New System.Drawing.Point(3, 29)
        Me.dtgTongNo.Name = "dtgTongNo"
        Me.dtgTongNo.RowHeadersWidth = 24
        Me.dtgTongNo.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgTongNo.Size = New System.Drawing.Size(580, 447)
        Me.dtgTongNo.TabIndex = 36
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.LightGray
        Me.Panel6.Controls.Add(Me.Label16)
        Me.Panel6.Controls.Add(Me.Label12)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1340, 26)
        Me.Panel6.TabIndex = 35
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Location = New System.Drawing.Point(582, 4)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(378, 18)
        Me.Label16.TabIndex = 7
        Me.Label16.Text = "Danh sách thuốc vật tư kê lẻ theo phiếu tổng hợp (nợ)"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(4, 4)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(343, 18)
        Me.Label12.TabIndex = 6
        Me.Label12.Text = "Danh sách thuốc còn nợ lại (Theo thuốc của kho)"
        '
        'btnThoat
        '
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1244, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(108, 28)
        Me.btnThoat.TabIndex = 26
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(955, 5)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 7
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(741, 5)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 5
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.chkkhoxuat)
        Me.Panel1.Controls.Add(Me.cbokhoxuat)
        Me.Panel1.Controls.Add(Me.btnluudk)
        Me.Panel1.Controls.Add(Me.btnlammoi)
        Me.Panel1.Controls.Add(Me.txtdieutridn)
        Me.Panel1.Controls.Add(Me.Label18)
        Me.Panel1.Controls.Add(Me.cbbKhoa)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtTuNgay)
        Me.Panel1.Controls.Add(Me.txtDenNgay)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.multichonkho)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1354, 34)
        Me.Panel1.TabIndex = 28
        '
        'cbokhoxuat
        '
        Me.cbokhoxuat.FormattingEnabled = True
        Me.cbokhoxuat.Location = New System.Drawing.Point(383, 3)
        Me.cbokhoxuat.Name = "cbokhoxuat"
        Me.cbokhoxuat.Size = New System.Drawing.Size(281, 24)
        Me.cbokhoxuat.TabIndex = 174
        '
        'btnluudk
        '
        Me.btnluudk.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnluudk.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnluudk.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnluudk.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnluudk.Image = Global.My.Resources.Resources.Luu
        Me.btnluudk.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnluudk.Location = New System.Drawing.Point(639, 6)
        Me.btnluudk.Name = "btnluudk"
        Me.btnluudk.Size = New System.Drawing.Size(25, 21)
        Me.btnluudk.TabIndex = 173
        Me.btnluudk.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnluudk, "Lưu mặc định điều kiện")
        Me.btnluudk.UseVisualStyleBackColor = True
        '
        'btnlammoi
        '
        Me.btnlammoi.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnlammoi.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnlammoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnlammoi.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnlammoi.Image = Global.My.Resources.Resources.Refresh
        Me.btnlammoi.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnlammoi.Location = New System.Drawing.Point(1320, 4)
        Me.btnlammoi.Name = "btnlammoi"
        Me.btnlammoi.Size = New System.Drawing.Size(29, 24)
        Me.btnlammoi.TabIndex = 49
        Me.btnlammoi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnlammoi.UseVisualStyleBackColor = True
        '
        'txtdieutridn
        '
        Me.txtdieutridn.BackColor = System.Drawing.SystemColors.Window
        Me.txtdieutridn.Location = New System.Drawing.Point(1165, 6)
        Me.txtdieutridn.LrCauLenhNguon = "getdmdonnguyentamung {0}"
        Me.txtdieutridn.LrCotGiaTri = "madonnguyen"
        Me.txtdieutridn.LrCotHienThi = "tendonnguyen"
        Me.txtdieutridn.LrCotTimKiem = "madonnguyen,tendonnguyen"
        Me.txtdieutridn.LrDinhDangTieuDe = "madonnguyen|H=Mã|W=60;tendonnguyen|H=tên ĐN|W=250;tenkk|H=Khoa|W=FILL"
        Me.txtdieutridn.LrHienTieuDe = True
        Me.txtdieutridn.LrKichThuocLuoi = New System.Drawing.Size(450, 155)
        Me.txtdieutridn.Name = "txtdieutridn"
        Me.txtdieutridn.Size = New System.Drawing.Size(153, 22)
        Me.txtdieutridn.TabIndex = 48
        Me.txtdieutridn.Tag = resources.GetObject("txtdieutridn.Tag")
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(1082, 9)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(81, 16)
        Me.Label18.TabIndex = 47
        Me.Label18.Text = "Đơn nguyên:"
        '
        'cbbKhoa
        '
        Me.cbbKhoa.FormattingEnabled = True
        Me.cbbKhoa.Location = New System.Drawing.Point(71, 4)
        Me.cbbKhoa.Name = "cbbKhoa"
        Me.cbbKhoa.Size = New System.Drawing.Size(226, 24)
        Me.cbbKhoa.TabIndex = 8
        '
        'multichonkho
        '
        Me.multichonkho.GridSearchTargetColums = ""
        Me.multichonkho.Location = New System.Drawing.Point(383, 5)
        Me.multichonkho.Name = "multichonkho"
        Me.multichonkho.RowFilter = "maloaikk = 1"
        Me.multichonkho.Size = New System.Drawing.Size(255, 22)
        Me.multichonkho.TabIndex = 172
        Me.multichonkho.Text = "Không chọn"
        Me.multichonkho.Title = "Chọn kho"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.TabTongHop)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 34)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1354, 505)
        Me.Panel2.TabIndex = 29
        '
        'GridGrouperNo
        '
        Me.GridGrouperNo.DataGridView = Me.dtgChiTietNo
        Me.GridGrouperNo.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.GridGrouperNo.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperNo.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperNo.GroupOn = "sophieu"
        Me.GridGrouperNo.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'btnSuaNo
        '
        Me.btnSuaNo.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSuaNo.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnSuaNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSuaNo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSuaNo.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnSuaNo.Image = Global.My.Resources.Resources.Sua
        Me.btnSuaNo.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSuaNo.Location = New System.Drawing.Point(957, 0)
        Me.btnSuaNo.Name = "btnSuaNo"
        Me.btnSuaNo.Size = New System.Drawing.Size(83, 28)
        Me.btnSuaNo.TabIndex = 33
        Me.btnSuaNo.Text = "Sửa nợ"
        Me.btnSuaNo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSuaNo.UseVisualStyleBackColor = True
        '
        'btnIn
        '
        Me.btnIn.AnMauKhongCoNoiDung = True
        Me.btnIn.BackColor = System.Drawing.Color.White
        Me.btnIn.BoQuaCacMauInLoi = True
        Me.btnIn.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnIn.CheckInLuon.AutoSize = True
        Me.btnIn.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnIn.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnIn.CheckInLuon.Name = "ChkInLuon"
        Me.btnIn.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnIn.CheckInLuon.TabIndex = 0
        Me.btnIn.CheckInLuon.Text = "In &luôn"
        Me.btnIn.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnIn.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnIn.CheckMacDinh.AutoSize = True
        Me.btnIn.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnIn.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnIn.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnIn.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnIn.CheckMacDinh.TabIndex = 0
        Me.btnIn.CheckMacDinh.Text = "&Mặc định"
        Me.btnIn.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnIn.chkInLuon = Me.btnIn.CheckInLuon
        Me.btnIn.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnIn.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnIn.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIn.ExPanel.Location = New System.Drawing.Point(896, 246)
        Me.btnIn.ExPanel.Name = "ExPanel"
        Me.btnIn.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnIn.ExPanel.Size = New System.Drawing.Size(458, 294)
        Me.btnIn.ExPanel.TabIndex = 0
        Me.btnIn.ExPanelSize = New System.Drawing.Size(458, 294)
        Me.btnIn.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        '
        'btnIn.FlowPanelCheck
        '
        Me.btnIn.FlowPanelCheck.AutoSize = True
        Me.btnIn.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnIn.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnIn.FlowPanelCheck.Location = New System.Drawing.Point(233, 0)
        Me.btnIn.FlowPanelCheck.Name = "FpnCheck"
        Me.btnIn.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
        Me.btnIn.FlowPanelCheck.TabIndex = 0
        Me.btnIn.FlowPanelCheck.WrapContents = False
        '
        'btnIn.FlowPanelSettings
        '
        Me.btnIn.FlowPanelSettings.AutoSize = True
        Me.btnIn.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnIn.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnIn.FlowPanelSettings.Name = "FpnSettings"
        Me.btnIn.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnIn.FlowPanelSettings.Size = New System.Drawing.Size(54, 26)
        Me.btnIn.FlowPanelSettings.TabIndex = 0
        Me.btnIn.FlowPanelSettings.WrapContents = False
        Me.btnIn.Image = CType(resources.GetObject("btnIn.Image"), System.Drawing.Image)
        Me.btnIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIn.KeyMauIn = "InPhieuDaDuyetTongHop"
        Me.btnIn.KeyMIni = "InPhieuDaDuyetTongHop"
        Me.btnIn.LinkLeGiay.AutoSize = True
        Me.btnIn.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnIn.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnIn.LinkLeGiay.Name = "LblLeGiay"
        Me.btnIn.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnIn.LinkLeGiay.TabIndex = 0
        Me.btnIn.LinkLeGiay.TabStop = True
        Me.btnIn.LinkLeGiay.Text = "LG"
        Me.btnIn.LinkLichSu.AutoSize = True
        Me.btnIn.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnIn.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnIn.LinkLichSu.Name = "LblLichSu"
        Me.btnIn.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnIn.LinkLichSu.TabIndex = 0
        Me.btnIn.LinkLichSu.TabStop = True
        Me.btnIn.LinkLichSu.Text = "LS"
        Me.btnIn.LinkThietLap.AutoSize = True
        Me.btnIn.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnIn.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnIn.LinkThietLap.Name = "LblThietLap"
        Me.btnIn.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnIn.LinkThietLap.TabIndex = 0
        Me.btnIn.LinkThietLap.TabStop = True
        Me.btnIn.LinkThietLap.Text = "TL"
        Me.btnIn.Location = New System.Drawing.Point(1168, 0)
        Me.btnIn.LuuLanInGiay = True
        Me.btnIn.MacDinhInTatCaMau = True
        Me.btnIn.Name = "btnIn"
        Me.btnIn.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnIn.PanelFooter
        '
        Me.btnIn.PanelFooter.Location = New System.Drawing.Point(1, 265)
        Me.btnIn.PanelFooter.Name = "PnlFooter"
        Me.btnIn.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnIn.PanelFooter.Size = New System.Drawing.Size(456, 28)
        Me.btnIn.PanelFooter.TabIndex = 0
        '
        'btnIn.PanelHeader
        '
        Me.btnIn.PanelHeader.Location = New System.Drawing.Point(1, 1)
        Me.btnIn.PanelHeader.Name = "PnlHeader"
        Me.btnIn.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnIn.PanelHeader.Size = New System.Drawing.Size(373, 28)
        Me.btnIn.PanelHeader.TabIndex = 0
        Me.btnIn.PanelLeft.Controls.Add(Me.btnLuuMacDinh)
        Me.btnIn.PanelLeft.Controls.Add(Me.cbbKho)
        Me.btnIn.PanelLeft.Controls.Add(Me.chkInNgayKhiDuyet)
        Me.btnIn.PanelLeft.Controls.Add(Me.cbbKhoaTra)
        Me.btnIn.PanelLeft.Controls.Add(Me.Label13)
        Me.btnIn.PanelLeft.Controls.Add(Me.Label1)
        Me.btnIn.PanelLeft.Controls.Add(Me.dtgKhoan)
        Me.btnIn.PanelLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIn.PanelLeft.Location = New System.Drawing.Point(1, 1)
        Me.btnIn.PanelLeft.Name = "PnlLeft"
        Me.btnIn.PanelLeft.Size = New System.Drawing.Size(226, 264)
        Me.btnIn.PanelLeft.TabIndex = 0
        Me.btnIn.PanelLeftVisible = True
        '
        'btnIn.PanelOptions
        '
        Me.btnIn.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnIn.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnIn.PanelOptions.Name = "PnlOptions"
        Me.btnIn.PanelOptions.Size = New System.Drawing.Size(456, 26)
        Me.btnIn.PanelOptions.TabIndex = 0
        '
        'btnIn.PanelRight
        '
        Me.btnIn.PanelRight.Location = New System.Drawing.Point(334, 1)
        Me.btnIn.PanelRight.Name = "PnlRight"
        Me.btnIn.PanelRight.Size = New System.Drawing.Size(40, 220)
        Me.btnIn.PanelRight.TabIndex = 1
        Me.btnIn.PhkSQLDefault = "intralaith  @matralaith='{matralaith}', @maloaidichvu=N'{maloaidichvu}'," & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "@makk_khoa='{makk_khoa}',@makk_kho='{makk_kho}', @macdinh ={macdinh},@t" & _
    "enmauin" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "=N'{tenmauin}'"
        Me.btnIn.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIn.PopupAutoHide = LrSystemCore.PopupAutoHides.Mouse
        Me.btnIn.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnIn.ShowPopupDirection = LrSystemCore.ShowPopupDirections.AtBottomRight
        Me.btnIn.Size = New System.Drawing.Size(76, 28)
        Me.btnIn.SplitImage = CType(resources.GetObject("btnIn.SplitImage"), System.Drawing.Image)
        Me.btnIn.TabIndex = 34
        Me.btnIn.Text = "&In (F9)"
        Me.btnIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnIn.UseVisualStyleBackColor = False
        '
        'btnLuuMacDinh
        '
        Me.btnLuuMacDinh.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuuMacDinh.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLuuMacDinh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuuMacDinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLuuMacDinh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnLuuMacDinh.Image = Global.My.Resources.Resources.Luu
        Me.btnLuuMacDinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuuMacDinh.Location = New System.Drawing.Point(108, 236)
        Me.btnLuuMacDinh.Name = "btnLuuMacDinh"
        Me.btnLuuMacDinh.Size = New System.Drawing.Size(116, 25)
        Me.btnLuuMacDinh.TabIndex = 34
        Me.btnLuuMacDinh.Text = "Lưu mặc định"
        Me.btnLuuMacDinh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuuMacDinh.UseVisualStyleBackColor = True
        '
        'cbbKho
        '
        Me.cbbKho.FormattingEnabled = True
        Me.cbbKho.Location = New System.Drawing.Point(65, 209)
        Me.cbbKho.Name = "cbbKho"
        Me.cbbKho.Size = New System.Drawing.Size(159, 24)
        Me.cbbKho.TabIndex = 4
        '
        'chkInNgayKhiDuyet
        '
        Me.chkInNgayKhiDuyet.AutoSize = True
        Me.chkInNgayKhiDuyet.Location = New System.Drawing.Point(4, 239)
        Me.chkInNgayKhiDuyet.Name = "chkInNgayKhiDuyet"
        Me.chkInNgayKhiDuyet.Size = New System.Drawing.Size(82, 20)
        Me.chkInNgayKhiDuyet.TabIndex = 1
        Me.chkInNgayKhiDuyet.Text = "Duyệt->In"
        Me.chkInNgayKhiDuyet.UseVisualStyleBackColor = True
        '
        'cbbKhoaTra
        '
        Me.cbbKhoaTra.FormattingEnabled = True
        Me.cbbKhoaTra.Location = New System.Drawing.Point(65, 182)
        Me.cbbKhoaTra.Name = "cbbKhoaTra"
        Me.cbbKhoaTra.Size = New System.Drawing.Size(159, 24)
        Me.cbbKhoaTra.TabIndex = 3
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.Blue
        Me.Label13.Location = New System.Drawing.Point(2, 213)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(65, 16)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Kho nhận:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Blue
        Me.Label1.Location = New System.Drawing.Point(2, 186)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(59, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Khoa trả:"
        '
        'dtgKhoan
        '
        Me.dtgKhoan.AllowUserToAddRows = False
        Me.dtgKhoan.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgKhoan.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgKhoan.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chonCot, Me.tenloaidichvu, Me.maloaidichvu})
        Me.dtgKhoan.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtgKhoan.Location = New System.Drawing.Point(0, 0)
        Me.dtgKhoan.Name = "dtgKhoan"
        Me.dtgKhoan.RowHeadersVisible = False
        Me.dtgKhoan.Size = New System.Drawing.Size(226, 181)
        Me.dtgKhoan.TabIndex = 0
        '
        'chonCot
        '
        Me.chonCot.DataPropertyName = "chon"
        Me.chonCot.FillWeight = 50.0!
        Me.chonCot.HeaderText = ""
        Me.chonCot.Name = "chonCot"
        Me.chonCot.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chonCot.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.chonCot.Width = 50
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.btncaidat)
        Me.Panel8.Controls.Add(Me.btnSuaNo)
        Me.Panel8.Controls.Add(Me.btnInPhieuDaDuyetTongHopAll)
        Me.Panel8.Controls.Add(Me.btnIn)
        Me.Panel8.Controls.Add(Me.btnThoat)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel8.Location = New System.Drawing.Point(0, 539)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1354, 30)
        Me.Panel8.TabIndex = 30
        '
        'btncaidat
        '
        Me.btncaidat.Dock = System.Windows.Forms.DockStyle.Left
        Me.btncaidat.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btncaidat.ExPanel.Controls.Add(Me.chkchonldkhiduyettra)
        Me.btncaidat.ExPanel.Controls.Add(Me.chkngayduyetlangayth)
        Me.btncaidat.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btncaidat.ExPanel.Location = New System.Drawing.Point(1, 290)
        Me.btncaidat.ExPanel.Name = "ExPanel"
        Me.btncaidat.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btncaidat.ExPanel.Size = New System.Drawing.Size(300, 250)
        Me.btncaidat.ExPanel.TabIndex = 31
        Me.btncaidat.ExPanelSize = New System.Drawing.Size(300, 250)
        Me.btncaidat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btncaidat.Location = New System.Drawing.Point(0, 0)
        Me.btncaidat.MaximumSize = New System.Drawing.Size(107, 28)
        Me.btncaidat.MinimumSize = New System.Drawing.Size(107, 28)
        Me.btncaidat.Name = "btncaidat"
        Me.btncaidat.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btncaidat.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btncaidat.Size = New System.Drawing.Size(107, 28)
        Me.btncaidat.TabIndex = 36
        Me.btncaidat.Text = "Cài đặt   ."
        Me.btncaidat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chkchonldkhiduyettra
        '
        Me.chkchonldkhiduyettra.AutoSize = True
        Me.chkchonldkhiduyettra.Location = New System.Drawing.Point(6, 32)
        Me.chkchonldkhiduyettra.Name = "chkchonldkhiduyettra"
        Me.chkchonldkhiduyettra.Size = New System.Drawing.Size(163, 20)
        Me.chkchonldkhiduyettra.TabIndex = 4
        Me.chkchonldkhiduyettra.Text = "Chọn lý do khi duyệt trả"
        Me.chkchonldkhiduyettra.UseVisualStyleBackColor = True
        '
        'chkngayduyetlangayth
        '
        Me.chkngayduyetlangayth.AutoSize = True
        Me.chkngayduyetlangayth.Location = New System.Drawing.Point(5, 9)
        Me.chkngayduyetlangayth.Name = "chkngayduyetlangayth"
        Me.chkngayduyetlangayth.Size = New System.Drawing.Size(255, 20)
        Me.chkngayduyetlangayth.TabIndex = 4
        Me.chkngayduyetlangayth.Text = "Ngày duyệt tổng hợp là ngày lập phiếu"
        Me.chkngayduyetlangayth.UseVisualStyleBackColor = True
        '
        'btnInPhieuDaDuyetTongHopAll
        '
        Me.btnInPhieuDaDuyetTongHopAll.AnMauKhongCoNoiDung = True
        Me.btnInPhieuDaDuyetTongHopAll.BackColor = System.Drawing.Color.White
        Me.btnInPhieuDaDuyetTongHopAll.BoQuaCacMauInLoi = True
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieuDaDuyetTongHopAll.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieuDaDuyetTongHopAll.chkInLuon = Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon
        Me.btnInPhieuDaDuyetTongHopAll.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.Location = New System.Drawing.Point(896, 242)
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.Name = "ExPanel"
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.Size = New System.Drawing.Size(458, 294)
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.ExPanelSize = New System.Drawing.Size(458, 294)
        Me.btnInPhieuDaDuyetTongHopAll.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        '
        'btnInPhieuDaDuyetTongHopAll.FlowPanelCheck
        '
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.Location = New System.Drawing.Point(233, 0)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.Size = New System.Drawing.Size(223, 26)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.WrapContents = False
        '
        'btnInPhieuDaDuyetTongHopAll.FlowPanelSettings
        '
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.Size = New System.Drawing.Size(54, 26)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.WrapContents = False
        Me.btnInPhieuDaDuyetTongHopAll.Image = CType(resources.GetObject("btnInPhieuDaDuyetTongHopAll.Image"), System.Drawing.Image)
        Me.btnInPhieuDaDuyetTongHopAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieuDaDuyetTongHopAll.KeyMauIn = "InPhieuDaDuyetTongHopAll"
        Me.btnInPhieuDaDuyetTongHopAll.KeyMIni = "InPhieuDaDuyetTongHopAll"
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.TabStop = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Text = "LG"
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.TabStop = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Text = "LS"
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.TabStop = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Text = "TL"
        Me.btnInPhieuDaDuyetTongHopAll.Location = New System.Drawing.Point(1040, 0)
        Me.btnInPhieuDaDuyetTongHopAll.LuuLanInGiay = True
        Me.btnInPhieuDaDuyetTongHopAll.MacDinhInTatCaMau = True
        Me.btnInPhieuDaDuyetTongHopAll.Name = "btnInPhieuDaDuyetTongHopAll"
        Me.btnInPhieuDaDuyetTongHopAll.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnInPhieuDaDuyetTongHopAll.PanelFooter
        '
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.Location = New System.Drawing.Point(1, 265)
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.Size = New System.Drawing.Size(456, 28)
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.TabIndex = 0
        '
        'btnInPhieuDaDuyetTongHopAll.PanelHeader
        '
        Me.btnInPhieuDaDuyetTongHopAll.PanelHeader.Location = New System.Drawing.Point(1, 1)
        Me.btnInPhieuDaDuyetTongHopAll.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieuDaDuyetTongHopAll.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieuDaDuyetTongHopAll.PanelHeader.Size = New System.Drawing.Size(373, 28)
        Me.btnInPhieuDaDuyetTongHopAll.PanelHeader.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Controls.Add(Me.chkDuyetInPhieu)
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Location = New System.Drawing.Point(1, 1)
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Size = New System.Drawing.Size(94, 264)
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeftVisible = True
        '
        'btnInPhieuDaDuyetTongHopAll.PanelOptions
        '
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.Size = New System.Drawing.Size(456, 26)
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.TabIndex = 0
        '
        'btnInPhieuDaDuyetTongHopAll.PanelRight
        '
        Me.btnInPhieuDaDuyetTongHopAll.PanelRight.Location = New System.Drawing.Point(334, 1)
        Me.btnInPhieuDaDuyetTongHopAll.PanelRight.Name = "PnlRight"
        Me.btnInPhieuDaDuyetTongHopAll.PanelRight.Size = New System.Drawing.Size(40, 220)
        Me.btnInPhieuDaDuyetTongHopAll.PanelRight.TabIndex = 1
        Me.btnInPhieuDaDuyetTongHopAll.PhkSQLDefault = "intralaithAll  @matralaith='{matralaith}'"
        Me.btnInPhieuDaDuyetTongHopAll.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuDaDuyetTongHopAll.PopupAutoHide = LrSystemCore.PopupAutoHides.Mouse
        Me.btnInPhieuDaDuyetTongHopAll.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuDaDuyetTongHopAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInPhieuDaDuyetTongHopAll.ShowPopupDirection = LrSystemCore.ShowPopupDirections.AtBottomRight
        Me.btnInPhieuDaDuyetTongHopAll.Size = New System.Drawing.Size(128, 28)
        Me.btnInPhieuDaDuyetTongHopAll.SplitImage = CType(resources.GetObject("btnInPhieuDaDuyetTongHopAll.SplitImage"), System.Drawing.Image)
        Me.btnInPhieuDaDuyetTongHopAll.TabIndex = 35
        Me.btnInPhieuDaDuyetTongHopAll.Text = "&In phiếu(F10)"
        Me.btnInPhieuDaDuyetTongHopAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInPhieuDaDuyetTongHopAll.UseVisualStyleBackColor = False
        '
        'chkDuyetInPhieu
        '
        Me.chkDuyetInPhieu.AutoSize = True
        Me.chkDuyetInPhieu.Location = New System.Drawing.Point(4, 240)
        Me.chkDuyetInPhieu.Name = "chkDuyetInPhieu"
        Me.chkDuyetInPhieu.Size = New System.Drawing.Size(82, 20)
        Me.chkDuyetInPhieu.TabIndex = 2
        Me.chkDuyetInPhieu.Text = "Duyệt->In"
        Me.chkDuyetInPhieu.UseVisualStyleBackColor = True
        '
        'chkkhoxuat
        '
        Me.chkkhoxuat.AutoSize = True
        Me.chkkhoxuat.Location = New System.Drawing.Point(302, 6)
        Me.chkkhoxuat.Name = "chkkhoxuat"
        Me.chkkhoxuat.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkkhoxuat.Size = New System.Drawing.Size(79, 20)
        Me.chkkhoxuat.TabIndex = 175
        Me.chkkhoxuat.Text = "Kho xuất "
        Me.chkkhoxuat.UseVisualStyleBackColor = True
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "tenloaidichvu"
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mã HH"
        Me.DataGridViewTextBoxColumn1.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "maloaidichvu"
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tên thuốc vật tư"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Visible = False
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "maview"
        Me.DataGridViewTextBoxColumn3.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn3.HeaderText = "ĐVT"
        Me.DataGridViewTextBoxColumn3.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.ToolTipText = "Mã thuốc - vật tư"
        Me.DataGridViewTextBoxColumn3.Width = 120
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "tenhh"
        Me.DataGridViewTextBoxColumn4.FillWeight = 135.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Số lượng"
        Me.DataGridViewTextBoxColumn4.MinimumWidth = 135
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 135
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "soluong"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn5.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn5.MinimumWidth = 60
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.ToolTipText = "Số lượng"
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "dongia"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn6.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn6.MinimumWidth = 80
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.Width = 80
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "thanhtien"
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle10.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn7.HeaderText = "Số phiếu lĩnh"
        Me.DataGridViewTextBoxColumn7.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "tendonvitinh"
        Me.DataGridViewTextBoxColumn8.FillWeight = 90.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Kho xuất"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 90
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.Width = 90
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "matralai"
        Me.DataGridViewTextBoxColumn9.HeaderText = "matralai"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Số phiếu lĩnh"
        Me.DataGridViewTextBoxColumn9.Visible = False
        Me.DataGridViewTextBoxColumn9.Width = 120
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "chon"
        DataGridViewCellStyle11.Format = "dd/MM/yyyy HH:mm"
        DataGridViewCellStyle11.NullValue = Nothing
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn10.FillWeight = 30.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = ""
        Me.DataGridViewTextBoxColumn10.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Ngày duyệt"
        Me.DataGridViewTextBoxColumn10.Width = 120
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "makcb"
        Me.DataGridViewTextBoxColumn11.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "makcb"
        Me.DataGridViewTextBoxColumn11.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Số phiếu lĩnh"
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "hovaten"
        DataGridViewCellStyle13.Format = "dd/MM/yyyy HH:mm"
        DataGridViewCellStyle13.NullValue = Nothing
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn12.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Họ và tên"
        Me.DataGridViewTextBoxColumn12.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Ngày duyệt"
        Me.DataGridViewTextBoxColumn12.Visible = False
        Me.DataGridViewTextBoxColumn12.Width = 150
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn13.FillWeight = 40.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Số phiêu trả"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.Width = 40
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "ngay"
        Me.DataGridViewTextBoxColumn14.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Ngày Lập phiếu"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Visible = False
        Me.DataGridViewTextBoxColumn14.Width = 150
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "matralaith"
        Me.DataGridViewTextBoxColumn15.HeaderText = "matralaith"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.ToolTipText = "Số phiếu trả"
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "sophieuth"
        Me.DataGridViewTextBoxColumn16.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn16.HeaderText = "Số phiếu TH"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.ToolTipText = "Ngày Lập phiếu"
        Me.DataGridViewTextBoxColumn16.Width = 120
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "tennguoitonghop"
        Me.DataGridViewTextBoxColumn17.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn17.HeaderText = "Tên người TH"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.ToolTipText = "Số phiếu trả"
        Me.DataGridViewTextBoxColumn17.Width = 150
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "ngaytonghop"
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle14.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn18.HeaderText = "Ngày tổng hợp"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Ngày Lập phiếu"
        Me.DataGridViewTextBoxColumn18.Visible = False
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "makkxuat"
        Me.DataGridViewTextBoxColumn19.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn19.HeaderText = "Mã khoa xuất"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.Width = 150
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "hovaten"
        Me.DataGridViewTextBoxColumn20.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn20.HeaderText = "Họ và tên"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.Visible = False
        Me.DataGridViewTextBoxColumn20.Width = 150
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn21.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn21.HeaderText = "Số phiếu trả lại"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 150
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "ngay"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle15.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn22.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn22.HeaderText = "Ngày lập"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Width = 150
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "ghichu"
        Me.DataGridViewTextBoxColumn23.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn23.HeaderText = "Ghi chú"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.Width = 200
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "matralaith"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn24.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn24.Visible = False
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn25.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn25.HeaderText = "Số phiếu TH"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn25.Visible = False
        Me.DataGridViewTextBoxColumn25.Width = 120
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "maview"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn26.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn26.HeaderText = "Mã thuốc"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn26.Visible = False
        Me.DataGridViewTextBoxColumn26.Width = 150
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "soluongtonghop"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn27.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn27.HeaderText = "Số lượng TH"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn27.Visible = False
        Me.DataGridViewTextBoxColumn27.Width = 150
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "matralaith"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn28.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn28.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn28.Visible = False
        Me.DataGridViewTextBoxColumn28.Width = 150
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "sophieu"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn29.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn29.HeaderText = "Số phiếu TH"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.ReadOnly = True
        Me.DataGridViewTextBoxColumn29.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn29.Visible = False
        Me.DataGridViewTextBoxColumn29.Width = 120
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "tenkk"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn30.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn30.HeaderText = "Tên khoa"
        Me.DataGridViewTextBoxColumn30.MinimumWidth = 150
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.ReadOnly = True
        Me.DataGridViewTextBoxColumn30.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn30.Width = 150
        '
        'DataGridViewTextBoxColumn31
        '
        Me.DataGridViewTextBoxColumn31.DataPropertyName = "maview"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn31.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn31.HeaderText = "Mã thuốc -vật tư"
        Me.DataGridViewTextBoxColumn31.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.ReadOnly = True
        Me.DataGridViewTextBoxColumn31.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn31.Width = 120
        '
        'DataGridViewTextBoxColumn32
        '
        Me.DataGridViewTextBoxColumn32.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn32.DataPropertyName = "tenhh"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn32.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn32.HeaderText = "Tên thuốc - vật tư"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.ReadOnly = True
        Me.DataGridViewTextBoxColumn32.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn32.Visible = False
        '
        'DataGridViewTextBoxColumn33
        '
        Me.DataGridViewTextBoxColumn33.DataPropertyName = "soluongno"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn33.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn33.HeaderText = "Số lượng"
        Me.DataGridViewTextBoxColumn33.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.ReadOnly = True
        Me.DataGridViewTextBoxColumn33.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn33.Width = 150
        '
        'DataGridViewTextBoxColumn34
        '
        Me.DataGridViewTextBoxColumn34.DataPropertyName = "maview"
        Me.DataGridViewTextBoxColumn34.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn34.HeaderText = "Mã thuốc -vật tư"
        Me.DataGridViewTextBoxColumn34.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.ReadOnly = True
        Me.DataGridViewTextBoxColumn34.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn34.Visible = False
        Me.DataGridViewTextBoxColumn34.Width = 120
        '
        'DataGridViewTextBoxColumn35
        '
        Me.DataGridViewTextBoxColumn35.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn35.DataPropertyName = "tenhh"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn35.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn35.HeaderText = "Tên thuốc - vật tư"
        Me.DataGridViewTextBoxColumn35.MinimumWidth = 150
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.ReadOnly = True
        Me.DataGridViewTextBoxColumn35.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'DataGridViewTextBoxColumn36
        '
        Me.DataGridViewTextBoxColumn36.DataPropertyName = "soluongno"
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle26.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn36.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn36.HeaderText = "Số lượng"
        Me.DataGridViewTextBoxColumn36.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.ReadOnly = True
        Me.DataGridViewTextBoxColumn36.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn36.Width = 120
        '
        'DataGridViewTextBoxColumn37
        '
        Me.DataGridViewTextBoxColumn37.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn37.DataPropertyName = "tenhh"
        Me.DataGridViewTextBoxColumn37.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn37.HeaderText = "Tên thuốc - vật tư"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.ReadOnly = True
        Me.DataGridViewTextBoxColumn37.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn37.Visible = False
        '
        'DataGridViewTextBoxColumn38
        '
        Me.DataGridViewTextBoxColumn38.DataPropertyName = "soluongno"
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "###,###,##0.###"
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn38.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn38.HeaderText = "Số lượng"
        Me.DataGridViewTextBoxColumn38.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.ReadOnly = True
        Me.DataGridViewTextBoxColumn38.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn38.Width = 150
        '
        'maview
        '
        Me.maview.DataPropertyName = "maview"
        Me.maview.FillWeight = 120.0!
        Me.maview.HeaderText = "Mã thuốc"
        Me.maview.MinimumWidth = 120
        Me.maview.Name = "maview"
        Me.maview.ToolTipText = "Mã thuốc - vật tư"
        Me.maview.Width = 120
        '
        'tenhh
        '
        Me.tenhh.DataPropertyName = "tenhh"
        Me.tenhh.FillWeight = 135.0!
        Me.tenhh.HeaderText = "Tên thuốc vật tư"
        Me.tenhh.MinimumWidth = 135
        Me.tenhh.Name = "tenhh"
        Me.tenhh.ReadOnly = True
        Me.tenhh.Width = 135
        '
        'soluong
        '
        Me.soluong.DataPropertyName = "soluong"
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle28.Format = "###,###,##0.###"
        Me.soluong.DefaultCellStyle = DataGridViewCellStyle28
        Me.soluong.FillWeight = 60.0!
        Me.soluong.HeaderText = "SL"
        Me.soluong.MinimumWidth = 60
        Me.soluong.Name = "soluong"
        Me.soluong.ReadOnly = True
        Me.soluong.ToolTipText = "Số lượng"
        Me.soluong.Width = 60
        '
        'dongia
        '
        Me.dongia.DataPropertyName = "dongia"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle29.Format = "###,###,##0.###"
        Me.dongia.DefaultCellStyle = DataGridViewCellStyle29
        Me.dongia.FillWeight = 80.0!
        Me.dongia.HeaderText = "Đơn giá"
        Me.dongia.MinimumWidth = 80
        Me.dongia.Name = "dongia"
        Me.dongia.ReadOnly = True
        Me.dongia.Width = 80
        '
        'thanhtien
        '
        Me.thanhtien.DataPropertyName = "thanhtien"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "###,###,##0.###"
        Me.thanhtien.DefaultCellStyle = DataGridViewCellStyle30
        Me.thanhtien.HeaderText = "Thành tiền"
        Me.thanhtien.MinimumWidth = 100
        Me.thanhtien.Name = "thanhtien"
        Me.thanhtien.ReadOnly = True
        '
        'tendonvitinh
        '
        Me.tendonvitinh.DataPropertyName = "tendonvitinh"
        Me.tendonvitinh.FillWeight = 90.0!
        Me.tendonvitinh.HeaderText = "ĐVT"
        Me.tendonvitinh.MinimumWidth = 90
        Me.tendonvitinh.Name = "tendonvitinh"
        Me.tendonvitinh.ReadOnly = True
        Me.tendonvitinh.Width = 90
        '
        'cltllosx
        '
        Me.cltllosx.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.cltllosx.DataPropertyName = "losx"
        Me.cltllosx.HeaderText = "Lô SX"
        Me.cltllosx.Name = "cltllosx"
        Me.cltllosx.ReadOnly = True
        '
        'cltlhandung
        '
        Me.cltlhandung.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.cltlhandung.DataPropertyName = "handung"
        Me.cltlhandung.HeaderText = "Hạn dùng"
        Me.cltlhandung.Name = "cltlhandung"
        Me.cltlhandung.ReadOnly = True
        '
        'sophieulinh
        '
        Me.sophieulinh.DataPropertyName = "sophieulinh"
        Me.sophieulinh.HeaderText = "Phiếu lĩnh"
        Me.sophieulinh.MinimumWidth = 100
        Me.sophieulinh.Name = "sophieulinh"
        Me.sophieulinh.ReadOnly = True
        Me.sophieulinh.ToolTipText = "Số phiếu lĩnh"
        Me.sophieulinh.Width = 120
        '
        'angayduyet
        '
        Me.angayduyet.DataPropertyName = "ngayduyet"
        DataGridViewCellStyle31.Format = "dd/MM/yyyy HH:mm"
        DataGridViewCellStyle31.NullValue = Nothing
        Me.angayduyet.DefaultCellStyle = DataGridViewCellStyle31
        Me.angayduyet.FillWeight = 120.0!
        Me.angayduyet.HeaderText = "Ngày duyệt"
        Me.angayduyet.MinimumWidth = 120
        Me.angayduyet.Name = "angayduyet"
        Me.angayduyet.ReadOnly = True
        Me.angayduyet.ToolTipText = "Ngày duyệt"
        Me.angayduyet.Width = 120
        '
        'stt
        '
        Me.stt.DataPropertyName = "stt"
        Me.stt.FillWeight = 40.0!
        Me.stt.HeaderText = "STT"
        Me.stt.Name = "stt"
        Me.stt.ReadOnly = True
        Me.stt.Width = 40
        '
        'matralai
        '
        Me.matralai.DataPropertyName = "matralai"
        Me.matralai.HeaderText = "matralai"
        Me.matralai.Name = "matralai"
        Me.matralai.ReadOnly = True
        Me.matralai.Visible = False
        '
        'emakcb
        '
        Me.emakcb.DataPropertyName = "makcb"
        Me.emakcb.HeaderText = "Mã KCB"
        Me.emakcb.Name = "emakcb"
        Me.emakcb.ReadOnly = True
        '
        'hoten
        '
        Me.hoten.DataPropertyName = "hoten"
        Me.hoten.FillWeight = 150.0!
        Me.hoten.HeaderText = "Họ và tên"
        Me.hoten.Name = "hoten"
        Me.hoten.ReadOnly = True
        Me.hoten.Width = 150
        '
        'sophieu
        '
        Me.sophieu.DataPropertyName = "sophieu"
        Me.sophieu.HeaderText = "Số phiếu"
        Me.sophieu.Name = "sophieu"
        Me.sophieu.ReadOnly = True
        Me.sophieu.ToolTipText = "Số phiếu trả"
        '
        'ngay
        '
        Me.ngay.DataPropertyName = "ngay"
        Me.ngay.HeaderText = "Ngày Lập"
        Me.ngay.Name = "ngay"
        Me.ngay.ReadOnly = True
        Me.ngay.ToolTipText = "Ngày Lập phiếu"
        '
        'atenkk
        '
        Me.atenkk.DataPropertyName = "tenkk"
        Me.atenkk.FillWeight = 200.0!
        Me.atenkk.HeaderText = "Tên khoa"
        Me.atenkk.Name = "atenkk"
        Me.atenkk.ReadOnly = True
        '
        'amatralai
        '
        Me.amatralai.DataPropertyName = "matralai"
        Me.amatralai.HeaderText = "matralai"
        Me.amatralai.Name = "amatralai"
        Me.amatralai.ReadOnly = True
        Me.amatralai.Visible = False
        '
        'amakcb
        '
        Me.amakcb.DataPropertyName = "makcb"
        Me.amakcb.HeaderText = "Mã KCB"
        Me.amakcb.Name = "amakcb"
        Me.amakcb.ReadOnly = True
        '
        'ahovaten
        '
        Me.ahovaten.DataPropertyName = "hovaten"
        Me.ahovaten.FillWeight = 150.0!
        Me.ahovaten.HeaderText = "Họ và tên"
        Me.ahovaten.Name = "ahovaten"
        Me.ahovaten.ReadOnly = True
        Me.ahovaten.Width = 150
        '
        'sophieutralai
        '
        Me.sophieutralai.DataPropertyName = "sophieu"
        Me.sophieutralai.FillWeight = 150.0!
        Me.sophieutralai.HeaderText = "Số phiếu trả lại"
        Me.sophieutralai.Name = "sophieutralai"
        Me.sophieutralai.ReadOnly = True
        Me.sophieutralai.Width = 150
        '
        'ngaylap
        '
        Me.ngaylap.DataPropertyName = "ngay"
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle32.Format = "dd/MM/yyyy"
        Me.ngaylap.DefaultCellStyle = DataGridViewCellStyle32
        Me.ngaylap.HeaderText = "Ngày lập"
        Me.ngaylap.Name = "ngaylap"
        Me.ngaylap.ReadOnly = True
        '
        'dgvcghichu
        '
        Me.dgvcghichu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvcghichu.DataPropertyName = "ghichu"
        Me.dgvcghichu.HeaderText = "Ghi chú"
        Me.dgvcghichu.Name = "dgvcghichu"
        Me.dgvcghichu.Width = 200
        '
        'amaview
        '
        Me.amaview.DataPropertyName = "maview"
        Me.amaview.FillWeight = 150.0!
        Me.amaview.HeaderText = "Mã thuốc"
        Me.amaview.Name = "amaview"
        Me.amaview.ReadOnly = True
        Me.amaview.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.amaview.Width = 150
        '
        'soluongtonghop
        '
        Me.soluongtonghop.DataPropertyName = "soluongtonghop"
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle33.Format = "###,###,##0.###"
        Me.soluongtonghop.DefaultCellStyle = DataGridViewCellStyle33
        Me.soluongtonghop.FillWeight = 150.0!
        Me.soluongtonghop.HeaderText = "Số lượng TH"
        Me.soluongtonghop.Name = "soluongtonghop"
        Me.soluongtonghop.ReadOnly = True
        Me.soluongtonghop.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.soluongtonghop.Width = 150
        '
        'soluongno
        '
        Me.soluongno.DataPropertyName = "soluongno"
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle34.Format = "###,###,##0.###"
        Me.soluongno.DefaultCellStyle = DataGridViewCellStyle34
        Me.soluongno.FillWeight = 150.0!
        Me.soluongno.HeaderText = "Tổng nợ cũ"
        Me.soluongno.Name = "soluongno"
        Me.soluongno.ReadOnly = True
        Me.soluongno.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.soluongno.Width = 150
        '
        'soluongtonghopsauno
        '
        Me.soluongtonghopsauno.DataPropertyName = "soluongtonghopsauno"
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle35.Format = "###,###,##0.###"
        Me.soluongtonghopsauno.DefaultCellStyle = DataGridViewCellStyle35
        Me.soluongtonghopsauno.FillWeight = 150.0!
        Me.soluongtonghopsauno.HeaderText = "Tổng hợp sau nợ"
        Me.soluongtonghopsauno.Name = "soluongtonghopsauno"
        Me.soluongtonghopsauno.ReadOnly = True
        Me.soluongtonghopsauno.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.soluongtonghopsauno.Width = 150
        '
        'thucphat
        '
        Me.thucphat.DataPropertyName = "thucphat"
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle36.Format = "###,###,##0.###"
        Me.thucphat.DefaultCellStyle = DataGridViewCellStyle36
        Me.thucphat.HeaderText = "Thực phát"
        Me.thucphat.Name = "thucphat"
        Me.thucphat.ReadOnly = True
        Me.thucphat.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'nolai
        '
        Me.nolai.DataPropertyName = "nolai"
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle37.Format = "###,###,##0.###"
        Me.nolai.DefaultCellStyle = DataGridViewCellStyle37
        Me.nolai.HeaderText = "Nợ lại"
        Me.nolai.Name = "nolai"
        Me.nolai.ReadOnly = True
        Me.nolai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'mahh
        '
        Me.mahh.DataPropertyName = "mahh"
        Me.mahh.HeaderText = "mahh"
        Me.mahh.Name = "mahh"
        Me.mahh.ReadOnly = True
        Me.mahh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.mahh.Visible = False
        '
        'tenloaidichvu
        '
        Me.tenloaidichvu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.tenloaidichvu.DataPropertyName = "tenloaidichvu"
        Me.tenloaidichvu.HeaderText = "Tên dịch vụ"
        Me.tenloaidichvu.MinimumWidth = 100
        Me.tenloaidichvu.Name = "tenloaidichvu"
        Me.tenloaidichvu.ReadOnly = True
        '
        'maloaidichvu
        '
        Me.maloaidichvu.DataPropertyName = "maloaidichvu"
        Me.maloaidichvu.HeaderText = "maloaidichvu"
        Me.maloaidichvu.Name = "maloaidichvu"
        Me.maloaidichvu.ReadOnly = True
        Me.maloaidichvu.Visible = False
        '
        'frmTongHopTraLai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.White
        Me.ClientSize = New System.Drawing.Size(1354, 569)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTongHopTraLai"
        Me.Text = "Tổng hợp trả lại"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TabTongHop.ResumeLayout(False)
        Me.TabPageChuaTongHop.ResumeLayout(False)
        Me.panchuaTHCT.ResumeLayout(False)
        CType(Me.dtgThuocVatTu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.panchuaTHDS.ResumeLayout(False)
        CType(Me.dtgPhieuTraLai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.panchuaTHbtn.ResumeLayout(False)
        Me.panchuaTHbtn.PerformLayout()
        Me.TabPageDaTongHop.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageTH.ResumeLayout(False)
        CType(Me.dtgTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageCT.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        CType(Me.dtgChiTietThuocTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panThongTinTongHop.ResumeLayout(False)
        Me.panThongTinTongHop.PerformLayout()
        Me.panTieuDeDaTHChiTiet.ResumeLayout(False)
        Me.panTieuDeDaTHChiTiet.PerformLayout()
        CType(Me.dtgDaTHPhieuTraLai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panTieuDeDaTHPhieuTralai.ResumeLayout(False)
        Me.panTieuDeDaTHPhieuTralai.PerformLayout()
        Me.panDaTHDS.ResumeLayout(False)
        CType(Me.dtgDaTHDSPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.picKySo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.palky.ResumeLayout(False)
        Me.palky.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.TabPageTongNo.ResumeLayout(False)
        CType(Me.dtgChiTietNo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgTongNo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.btnIn.ExPanel.ResumeLayout(False)
        Me.btnIn.FlowPanelCheck.ResumeLayout(False)
        Me.btnIn.FlowPanelCheck.PerformLayout()
        Me.btnIn.FlowPanelSettings.ResumeLayout(False)
        Me.btnIn.FlowPanelSettings.PerformLayout()
        Me.btnIn.PanelFooter.ResumeLayout(False)
        Me.btnIn.PanelLeft.ResumeLayout(False)
        Me.btnIn.PanelLeft.PerformLayout()
        Me.btnIn.PanelOptions.ResumeLayout(False)
        Me.btnIn.PanelOptions.PerformLayout()
        Me.btnIn.ResumeLayout(False)
        CType(Me.dtgKhoan, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.btncaidat.ExPanel.ResumeLayout(False)
        Me.btncaidat.ExPanel.PerformLayout()
        Me.btncaidat.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.PerformLayout()
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.PerformLayout()
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.PerformLayout()
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.PerformLayout()
        Me.btnInPhieuDaDuyetTongHopAll.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
