Partial Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraLaiThuocVatTu))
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
        Me.matralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.alydo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.PanelDS = New System.Windows.Forms.Panel()
        Me.dtgTraLai = New System.Windows.Forms.DataGridView()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.picTimKiem = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Uc_HanhChinh = New LrHelperCore.uc_HanhChinh()
        Me.PanelPhieu = New System.Windows.Forms.Panel()
        Me.btnxoadongs = New System.Windows.Forms.PictureBox()
        Me.dtgChiTietTra = New System.Windows.Forms.DataGridView()
        Me.mnuTuyChonTraLai = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuTraHetNhomDangChon = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.picKySo = New System.Windows.Forms.PictureBox()
        Me.chkSuaDongThoiThem = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pantralaictbottom = New System.Windows.Forms.Panel()
        Me.grschitiet = New LrSystemCore.GridSearch()
        Me.lblTongTien = New System.Windows.Forms.Label()
        Me.pancuongphieu = New System.Windows.Forms.Panel()
        Me.btnCauHinh = New CommonComponents.ExPanelSplitButton()
        Me.btnsetup = New CommonComponents.ExPanelSplitButton()
        Me.lblsualoimatkhoa = New System.Windows.Forms.LinkLabel()
        Me.txtkhoake = New LrSystemCore.LrTextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSoPhieu = New LrSystemCore.LrTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.ucdateNgay = New LrSystemCore.uc_NgayGio()
        Me.lblAiDuyet = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblTitleAiKham = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtNguoiNhan = New LrSystemCore.LrTextBox()
        Me.txtLyDo = New LrSystemCore.LrTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txtNguoiTra = New LrSystemCore.LrTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkDuyet = New System.Windows.Forms.CheckBox()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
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
        Me.btnIn = New LrHelperCore.BtnPrint()
        Me.GridGrouperChiTiet = New LrSystemCore.GridGrouper(Me.components)
        Me.panbtnall = New System.Windows.Forms.Panel()
        Me.panDuyet = New System.Windows.Forms.Panel()
        Me.picSuaNgayDuyet = New System.Windows.Forms.PictureBox()
        Me.panbtnduyet1 = New System.Windows.Forms.Panel()
        Me.btnDuyetTraLai = New System.Windows.Forms.Button()
        Me.btnHuyDuyet = New System.Windows.Forms.Button()
        Me.chkInNgayKhiDuyet = New System.Windows.Forms.CheckBox()
        Me.txtghichuduyet = New LrSystemCore.LrTextBox()
        Me.labghichuduyet = New System.Windows.Forms.Label()
        Me.labngayduyet = New System.Windows.Forms.Label()
        Me.ucdatengayduyet = New LrSystemCore.uc_NgayGio()
        Me.panbtn2 = New System.Windows.Forms.Panel()
        Me.panbtn1 = New System.Windows.Forms.Panel()
        Me.PanelDH = New System.Windows.Forms.Panel()
        Me.tabTraLai = New LrSystemCore.lrTabControl()
        Me.TabPageChuaDuyet = New System.Windows.Forms.TabPage()
        Me.dtgChuaDuyet = New System.Windows.Forms.DataGridView()
        Me.bmakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bmatralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bsophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.atenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lydo = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hoten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dain = New LrSystemCore.MakeGridView.CheckboxColumn()
        Me.TabPageDaDuyet = New System.Windows.Forms.TabPage()
        Me.dtgDaDuyet = New System.Windows.Forms.DataGridView()
        Me.cmakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmatralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.csophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ctenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ghichuduyet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngayduyet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ahoten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cldain = New LrSystemCore.MakeGridView.CheckboxColumn()
        Me.chkbonhommakcb = New System.Windows.Forms.CheckBox()
        Me.palky = New System.Windows.Forms.Panel()
        Me.rdodaky = New System.Windows.Forms.RadioButton()
        Me.rdochuaky = New System.Windows.Forms.RadioButton()
        Me.rdotatca = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.extbtnLocDS = New LrSystemCore.ExPanelSplitButton()
        Me.lblthuocvattu = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.multithuocvattu = New LrSystemCore.MultiSelect()
        Me.multilocchonloaithuoc = New LrSystemCore.MultiSelect()
        Me.lbllocloaidichvu = New System.Windows.Forms.Label()
        Me.multilocchonnhomthuoc = New LrSystemCore.MultiSelect()
        Me.multilocchonloaidv = New LrSystemCore.MultiSelect()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.multilocchonkho = New LrSystemCore.MultiSelect()
        Me.txtKhoaTraLai = New LrSystemCore.LrTextBox()
        Me.labdsphong = New System.Windows.Forms.Label()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.grsDSPhieu = New LrSystemCore.GridSearch()
        Me.grgDSChuaDuyet = New LrSystemCore.GridGrouper(Me.components)
        Me.grgDSDaDuyet = New LrSystemCore.GridGrouper(Me.components)
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkCamHon2Kho = New CommonComponents.CheckBoxX()
        Me.PanelDS.SuspendLayout()
        CType(Me.dtgTraLai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        CType(Me.picTimKiem, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.PanelPhieu.SuspendLayout()
        CType(Me.btnxoadongs, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgChiTietTra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.mnuTuyChonTraLai.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.picKySo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pantralaictbottom.SuspendLayout()
        Me.pancuongphieu.SuspendLayout()
        Me.btnCauHinh.ExPanel.SuspendLayout()
        Me.btnsetup.ExPanel.SuspendLayout()
        Me.btnIn.ExPanel.SuspendLayout()
        Me.btnIn.FlowPanelCheck.SuspendLayout()
        Me.btnIn.FlowPanelSettings.SuspendLayout()
        Me.btnIn.PanelFooter.SuspendLayout()
        Me.btnIn.PanelOptions.SuspendLayout()
        Me.btnIn.SuspendLayout()
        Me.panbtnall.SuspendLayout()
        Me.panDuyet.SuspendLayout()
        CType(Me.picSuaNgayDuyet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panbtnduyet1.SuspendLayout()
        Me.panbtn2.SuspendLayout()
        Me.panbtn1.SuspendLayout()
        Me.PanelDH.SuspendLayout()
        Me.tabTraLai.SuspendLayout()
        Me.TabPageChuaDuyet.SuspendLayout()
        CType(Me.dtgChuaDuyet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabPageDaDuyet.SuspendLayout()
        CType(Me.dtgDaDuyet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.palky.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.extbtnLocDS.ExPanel.SuspendLayout()
        Me.extbtnLocDS.SuspendLayout()
        Me.SuspendLayout()
        '
        'matralai
        '
        Me.matralai.DataPropertyName = "matralai"
        Me.matralai.HeaderText = "matralai"
        Me.matralai.Name = "matralai"
        Me.matralai.ReadOnly = True
        Me.matralai.Visible = False
        '
        'sophieu
        '
        Me.sophieu.DataPropertyName = "sophieu"
        Me.sophieu.HeaderText = "Số phiếu"
        Me.sophieu.Name = "sophieu"
        Me.sophieu.ReadOnly = True
        '
        'ngay
        '
        Me.ngay.DataPropertyName = "ngay"
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Format = "dd/MM/yyyy"
        Me.ngay.DefaultCellStyle = DataGridViewCellStyle13
        Me.ngay.HeaderText = "Ngày"
        Me.ngay.Name = "ngay"
        Me.ngay.ReadOnly = True
        '
        'alydo
        '
        Me.alydo.DataPropertyName = "lydo"
        Me.alydo.HeaderText = "Lý do"
        Me.alydo.Name = "alydo"
        Me.alydo.ReadOnly = True
        '
        'PanelDS
        '
        Me.PanelDS.Controls.Add(Me.dtgTraLai)
        Me.PanelDS.Controls.Add(Me.Panel4)
        Me.PanelDS.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelDS.Location = New System.Drawing.Point(260, 141)
        Me.PanelDS.Name = "PanelDS"
        Me.PanelDS.Size = New System.Drawing.Size(184, 387)
        Me.PanelDS.TabIndex = 0
        '
        'dtgTraLai
        '
        Me.dtgTraLai.AllowUserToAddRows = False
        Me.dtgTraLai.AllowUserToDeleteRows = False
        Me.dtgTraLai.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgTraLai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTraLai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.matralai, Me.sophieu, Me.ngay, Me.alydo})
        Me.dtgTraLai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgTraLai.Location = New System.Drawing.Point(0, 26)
        Me.dtgTraLai.Name = "dtgTraLai"
        Me.dtgTraLai.ReadOnly = True
        Me.dtgTraLai.RowHeadersVisible = False
        Me.dtgTraLai.Size = New System.Drawing.Size(184, 361)
        Me.dtgTraLai.TabIndex = 1
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.LightGray
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(184, 26)
        Me.Panel4.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(4, 4)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(153, 18)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DANH SÁCH PHIẾU"
        '
        'picTimKiem
        '
        Me.picTimKiem.Image = Global.My.Resources.Resources.Search
        Me.picTimKiem.Location = New System.Drawing.Point(763, 4)
        Me.picTimKiem.Name = "picTimKiem"
        Me.picTimKiem.Size = New System.Drawing.Size(24, 18)
        Me.picTimKiem.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.picTimKiem.TabIndex = 33
        Me.picTimKiem.TabStop = False
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.Uc_HanhChinh)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(260, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1110, 141)
        Me.Panel2.TabIndex = 1
        '
        'Uc_HanhChinh
        '
        Me.Uc_HanhChinh.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Uc_HanhChinh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Uc_HanhChinh.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Uc_HanhChinh.Location = New System.Drawing.Point(0, 0)
        Me.Uc_HanhChinh.LrHienChanBenh = False
        Me.Uc_HanhChinh.LrHienVien = "1000"
        Me.Uc_HanhChinh.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Uc_HanhChinh.Name = "Uc_HanhChinh"
        Me.Uc_HanhChinh.Size = New System.Drawing.Size(1108, 139)
        Me.Uc_HanhChinh.TabIndex = 0
        '
        'PanelPhieu
        '
        Me.PanelPhieu.Controls.Add(Me.btnxoadongs)
        Me.PanelPhieu.Controls.Add(Me.dtgChiTietTra)
        Me.PanelPhieu.Controls.Add(Me.Panel3)
        Me.PanelPhieu.Controls.Add(Me.pantralaictbottom)
        Me.PanelPhieu.Controls.Add(Me.pancuongphieu)
        Me.PanelPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPhieu.Location = New System.Drawing.Point(444, 141)
        Me.PanelPhieu.Name = "PanelPhieu"
        Me.PanelPhieu.Size = New System.Drawing.Size(926, 387)
        Me.PanelPhieu.TabIndex = 2
        '
        'btnxoadongs
        '
        Me.btnxoadongs.BackColor = System.Drawing.SystemColors.Control
        Me.btnxoadongs.Image = Global.My.Resources.Resources.Xoa
        Me.btnxoadongs.Location = New System.Drawing.Point(323, 105)
        Me.btnxoadongs.Name = "btnxoadongs"
        Me.btnxoadongs.Size = New System.Drawing.Size(19, 16)
        Me.btnxoadongs.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.btnxoadongs.TabIndex = 47
        Me.btnxoadongs.TabStop = False
        Me.ttInfo.SetToolTip(Me.btnxoadongs, "Xóa dòng khi sửa" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F7")
        '
        'dtgChiTietTra
        '
        Me.dtgChiTietTra.AllowUserToAddRows = False
        Me.dtgChiTietTra.AllowUserToDeleteRows = False
        Me.dtgChiTietTra.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgChiTietTra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgChiTietTra.ContextMenuStrip = Me.mnuTuyChonTraLai
        Me.dtgChiTietTra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietTra.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTietTra.EnableHeadersVisualStyles = False
        Me.dtgChiTietTra.Location = New System.Drawing.Point(0, 102)
        Me.dtgChiTietTra.Name = "dtgChiTietTra"
        Me.dtgChiTietTra.RowHeadersWidth = 38
        Me.dtgChiTietTra.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTietTra.Size = New System.Drawing.Size(926, 258)
        Me.dtgChiTietTra.TabIndex = 3
        '
        'mnuTuyChonTraLai
        '
        Me.mnuTuyChonTraLai.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuTraHetNhomDangChon})
        Me.mnuTuyChonTraLai.Name = "ContextMenuStrip1"
        Me.mnuTuyChonTraLai.Size = New System.Drawing.Size(260, 26)
        '
        'mnuTraHetNhomDangChon
        '
        Me.mnuTraHetNhomDangChon.Name = "mnuTraHetNhomDangChon"
        Me.mnuTraHetNhomDangChon.Size = New System.Drawing.Size(259, 22)
        Me.mnuTraHetNhomDangChon.Text = "Trả hết phiếu của nhóm đang chọn"
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LightGray
        Me.Panel3.Controls.Add(Me.picKySo)
        Me.Panel3.Controls.Add(Me.chkSuaDongThoiThem)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 76)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(926, 26)
        Me.Panel3.TabIndex = 2
        '
        'picKySo
        '
        Me.picKySo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picKySo.Image = Global.My.Resources.Resources.Unlock
        Me.picKySo.Location = New System.Drawing.Point(751, 5)
        Me.picKySo.Name = "picKySo"
        Me.picKySo.Size = New System.Drawing.Size(16, 17)
        Me.picKySo.TabIndex = 538
        Me.picKySo.TabStop = False
        Me.ttInfo.SetToolTip(Me.picKySo, "Ký số/ Hủy ký số")
        '
        'chkSuaDongThoiThem
        '
        Me.chkSuaDongThoiThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSuaDongThoiThem.AutoSize = True
        Me.chkSuaDongThoiThem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSuaDongThoiThem.ForeColor = System.Drawing.Color.Red
        Me.chkSuaDongThoiThem.Location = New System.Drawing.Point(783, 3)
        Me.chkSuaDongThoiThem.Name = "chkSuaDongThoiThem"
        Me.chkSuaDongThoiThem.Size = New System.Drawing.Size(140, 20)
        Me.chkSuaDongThoiThem.TabIndex = 31
        Me.chkSuaDongThoiThem.Text = "Sửa đồng thời thêm"
        Me.chkSuaDongThoiThem.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Arial", 12.0!)
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(4, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(99, 18)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Chi tiết phiếu"
        '
        'pantralaictbottom
        '
        Me.pantralaictbottom.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.pantralaictbottom.Controls.Add(Me.grschitiet)
        Me.pantralaictbottom.Controls.Add(Me.lblTongTien)
        Me.pantralaictbottom.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pantralaictbottom.Location = New System.Drawing.Point(0, 360)
        Me.pantralaictbottom.Name = "pantralaictbottom"
        Me.pantralaictbottom.Size = New System.Drawing.Size(926, 27)
        Me.pantralaictbottom.TabIndex = 48
        '
        'grschitiet
        '
        Me.grschitiet.BackColor = System.Drawing.SystemColors.Window
        Me.grschitiet.DataGridView = Me.dtgChiTietTra
        Me.grschitiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grschitiet.Location = New System.Drawing.Point(3, 2)
        Me.grschitiet.Name = "grschitiet"
        Me.grschitiet.Size = New System.Drawing.Size(281, 22)
        Me.grschitiet.TabIndex = 0
        Me.grschitiet.TargetColumns = resources.GetString("grschitiet.TargetColumns")
        '
        'lblTongTien
        '
        Me.lblTongTien.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTongTien.AutoSize = True
        Me.lblTongTien.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTongTien.ForeColor = System.Drawing.Color.Red
        Me.lblTongTien.Location = New System.Drawing.Point(761, 6)
        Me.lblTongTien.Name = "lblTongTien"
        Me.lblTongTien.Size = New System.Drawing.Size(69, 16)
        Me.lblTongTien.TabIndex = 32
        Me.lblTongTien.Text = "Tổng tiền: "
        '
        'pancuongphieu
        '
        Me.pancuongphieu.Controls.Add(Me.btnCauHinh)
        Me.pancuongphieu.Controls.Add(Me.btnsetup)
        Me.pancuongphieu.Controls.Add(Me.txtkhoake)
        Me.pancuongphieu.Controls.Add(Me.Label2)
        Me.pancuongphieu.Controls.Add(Me.txtSoPhieu)
        Me.pancuongphieu.Controls.Add(Me.picTimKiem)
        Me.pancuongphieu.Controls.Add(Me.Label3)
        Me.pancuongphieu.Controls.Add(Me.ucdateNgay)
        Me.pancuongphieu.Controls.Add(Me.lblAiDuyet)
        Me.pancuongphieu.Controls.Add(Me.Label4)
        Me.pancuongphieu.Controls.Add(Me.lblTitleAiKham)
        Me.pancuongphieu.Controls.Add(Me.Label5)
        Me.pancuongphieu.Controls.Add(Me.txtNguoiNhan)
        Me.pancuongphieu.Controls.Add(Me.txtLyDo)
        Me.pancuongphieu.Controls.Add(Me.Label6)
        Me.pancuongphieu.Controls.Add(Me.txtNguoiTra)
        Me.pancuongphieu.Controls.Add(Me.Label9)
        Me.pancuongphieu.Controls.Add(Me.chkDuyet)
        Me.pancuongphieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pancuongphieu.Location = New System.Drawing.Point(0, 0)
        Me.pancuongphieu.Name = "pancuongphieu"
        Me.pancuongphieu.Size = New System.Drawing.Size(926, 76)
        Me.pancuongphieu.TabIndex = 0
        '
        'btnCauHinh
        '
        Me.btnCauHinh.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.btnCauHinh.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCauHinh.ExPanel.Controls.Add(Me.chkCamHon2Kho)
        Me.btnCauHinh.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCauHinh.ExPanel.Location = New System.Drawing.Point(1095, 214)
        Me.btnCauHinh.ExPanel.Name = "ExPanel"
        Me.btnCauHinh.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnCauHinh.ExPanel.Size = New System.Drawing.Size(275, 132)
        Me.btnCauHinh.ExPanel.TabIndex = 7
        Me.btnCauHinh.ExPanelSize = New System.Drawing.Size(275, 132)
        Me.btnCauHinh.Image = Global.My.Resources.Resources.Patients
        Me.btnCauHinh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCauHinh.Location = New System.Drawing.Point(751, 50)
        Me.btnCauHinh.Name = "btnCauHinh"
        Me.btnCauHinh.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCauHinh.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCauHinh.Size = New System.Drawing.Size(106, 23)
        Me.btnCauHinh.TabIndex = 38
        Me.btnCauHinh.Text = "Cài đặt      ."
        Me.btnCauHinh.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCauHinh.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnsetup
        '
        Me.btnsetup.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.btnsetup.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnsetup.ExPanel.Controls.Add(Me.lblsualoimatkhoa)
        Me.btnsetup.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnsetup.ExPanel.Location = New System.Drawing.Point(1189, 214)
        Me.btnsetup.ExPanel.Name = "ExPanel"
        Me.btnsetup.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnsetup.ExPanel.Size = New System.Drawing.Size(181, 132)
        Me.btnsetup.ExPanel.TabIndex = 7
        Me.btnsetup.ExPanelSize = New System.Drawing.Size(181, 132)
        Me.btnsetup.Image = Global.My.Resources.Resources.More
        Me.btnsetup.Location = New System.Drawing.Point(860, 50)
        Me.btnsetup.Name = "btnsetup"
        Me.btnsetup.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnsetup.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnsetup.Size = New System.Drawing.Size(59, 23)
        Me.btnsetup.TabIndex = 37
        '
        'lblsualoimatkhoa
        '
        Me.lblsualoimatkhoa.AutoSize = True
        Me.lblsualoimatkhoa.Location = New System.Drawing.Point(10, 10)
        Me.lblsualoimatkhoa.Name = "lblsualoimatkhoa"
        Me.lblsualoimatkhoa.Size = New System.Drawing.Size(158, 16)
        Me.lblsualoimatkhoa.TabIndex = 0
        Me.lblsualoimatkhoa.TabStop = True
        Me.lblsualoimatkhoa.Text = "Sửa lỗi mất thông tin khoa"
        '
        'txtkhoake
        '
        Me.txtkhoake.BackColor = System.Drawing.Color.White
        Me.txtkhoake.Location = New System.Drawing.Point(440, 2)
        Me.txtkhoake.LrCotGiaTri = "makk"
        Me.txtkhoake.LrCotHienThi = "tenkk"
        Me.txtkhoake.LrCotTimKiem = "makk,tenkk,sapxep"
        Me.txtkhoake.LrCotTimKiemEn = "tenkk"
        Me.txtkhoake.LrCuonChuot = True
        Me.txtkhoake.LrDinhDangTieuDe = "makk|H=Mã|W=40;tenkk|H=Tên|W=FILL"
        Me.txtkhoake.LrKichThuocLuoi = New System.Drawing.Size(279, 133)
        Me.txtkhoake.LrTenBang = "dmkk"
        Me.txtkhoake.LrTuDongLaynguon = False
        Me.txtkhoake.Name = "txtkhoake"
        Me.txtkhoake.ReadOnly = True
        Me.txtkhoake.Size = New System.Drawing.Size(231, 22)
        Me.txtkhoake.TabIndex = 2
        Me.txtkhoake.Tag = resources.GetObject("txtkhoake.Tag")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(3, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Số Phiếu:"
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.BackColor = System.Drawing.Color.White
        Me.txtSoPhieu.Location = New System.Drawing.Point(73, 3)
        Me.txtSoPhieu.LrBatBuoc = False
        Me.txtSoPhieu.LrCotGiaTri = "sophieu"
        Me.txtSoPhieu.LrCotHienThi = "sophieu"
        Me.txtSoPhieu.LrDinhDangTieuDe = "sophieu|H=Số phiếu|W=Fill"
        Me.txtSoPhieu.LrNhapTuDo = True
        Me.txtSoPhieu.LrTuDongLaynguon = False
        Me.txtSoPhieu.LrXoDeChon = False
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(106, 22)
        Me.txtSoPhieu.TabIndex = 0
        Me.txtSoPhieu.Tag = resources.GetObject("txtSoPhieu.Tag")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(183, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Ngày:"
        '
        'ucdateNgay
        '
        Me.ucdateNgay.BackColor = System.Drawing.SystemColors.Window
        Me.ucdateNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ucdateNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdateNgay.Location = New System.Drawing.Point(230, 3)
        Me.ucdateNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdateNgay.Name = "ucdateNgay"
        Me.ucdateNgay.ReadOnly = True
        Me.ucdateNgay.Size = New System.Drawing.Size(124, 22)
        Me.ucdateNgay.TabIndex = 1
        Me.ucdateNgay.Value = New Date(CType(0, Long))
        '
        'lblAiDuyet
        '
        Me.lblAiDuyet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAiDuyet.AutoSize = True
        Me.lblAiDuyet.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.lblAiDuyet.ForeColor = System.Drawing.Color.White
        Me.lblAiDuyet.Location = New System.Drawing.Point(857, 23)
        Me.lblAiDuyet.Name = "lblAiDuyet"
        Me.lblAiDuyet.Size = New System.Drawing.Size(62, 16)
        Me.lblAiDuyet.TabIndex = 5
        Me.lblAiDuyet.Text = "Ai duyệt?"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 31)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Người trả:"
        '
        'lblTitleAiKham
        '
        Me.lblTitleAiKham.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitleAiKham.AutoSize = True
        Me.lblTitleAiKham.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.lblTitleAiKham.ForeColor = System.Drawing.Color.White
        Me.lblTitleAiKham.Location = New System.Drawing.Point(857, 3)
        Me.lblTitleAiKham.Name = "lblTitleAiKham"
        Me.lblTitleAiKham.Size = New System.Drawing.Size(51, 16)
        Me.lblTitleAiKham.TabIndex = 4
        Me.lblTitleAiKham.Text = "Ai làm?"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(357, 31)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Người nhận:"
        '
        'txtNguoiNhan
        '
        Me.txtNguoiNhan.BackColor = System.Drawing.Color.White
        Me.txtNguoiNhan.Location = New System.Drawing.Point(440, 28)
        Me.txtNguoiNhan.LrBatBuoc = False
        Me.txtNguoiNhan.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtNguoiNhan.LrCotGiaTri = "manv"
        Me.txtNguoiNhan.LrCotHienThi = "tennv"
        Me.txtNguoiNhan.LrCotJaldetro = "nghiviec"
        Me.txtNguoiNhan.LrCotTimKiem = "manv,tennv"
        Me.txtNguoiNhan.LrDinhDangTieuDe = "manv|H=Mã|W=60;tennv|H=Tên nhân viên|W=Fill"
        Me.txtNguoiNhan.LrKichThuocLuoi = New System.Drawing.Size(250, 133)
        Me.txtNguoiNhan.LrNhapTuDo = True
        Me.txtNguoiNhan.LrXoDeChon = False
        Me.txtNguoiNhan.Name = "txtNguoiNhan"
        Me.txtNguoiNhan.ReadOnly = True
        Me.txtNguoiNhan.Size = New System.Drawing.Size(231, 22)
        Me.txtNguoiNhan.TabIndex = 4
        Me.txtNguoiNhan.Tag = resources.GetObject("txtNguoiNhan.Tag")
        '
        'txtLyDo
        '
        Me.txtLyDo.BackColor = System.Drawing.Color.White
        Me.txtLyDo.Location = New System.Drawing.Point(73, 52)
        Me.txtLyDo.LrBatBuoc = False
        Me.txtLyDo.LrCotGiaTri = "sophieu"
        Me.txtLyDo.LrCotHienThi = "sophieu"
        Me.txtLyDo.LrDinhDangTieuDe = "sophieu|H=Số phiếu|W=Fill"
        Me.txtLyDo.LrKichThuocLuoi = New System.Drawing.Size(723, 133)
        Me.txtLyDo.LrNhapTuDo = True
        Me.txtLyDo.LrTuDongLaynguon = False
        Me.txtLyDo.LrXoDeChon = False
        Me.txtLyDo.Name = "txtLyDo"
        Me.txtLyDo.ReadOnly = True
        Me.txtLyDo.Size = New System.Drawing.Size(598, 22)
        Me.txtLyDo.TabIndex = 5
        Me.txtLyDo.Tag = resources.GetObject("txtLyDo.Tag")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 55)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(54, 16)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Ghi chú:"
        '
        'txtNguoiTra
        '
        Me.txtNguoiTra.BackColor = System.Drawing.Color.White
        Me.txtNguoiTra.Location = New System.Drawing.Point(73, 28)
        Me.txtNguoiTra.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtNguoiTra.LrCotGiaTri = "manv"
        Me.txtNguoiTra.LrCotHienThi = "tennv"
        Me.txtNguoiTra.LrCotJaldetro = "nghiviec"
        Me.txtNguoiTra.LrCotTimKiem = "manv,tennv"
        Me.txtNguoiTra.LrDinhDangTieuDe = "manv|H=Mã|W=60;tennv|H=Tên nhân viên|W=Fill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtNguoiTra.LrKichThuocLuoi = New System.Drawing.Size(281, 133)
        Me.txtNguoiTra.LrNhapTuDo = True
        Me.txtNguoiTra.LrXoDeChon = False
        Me.txtNguoiTra.Name = "txtNguoiTra"
        Me.txtNguoiTra.ReadOnly = True
        Me.txtNguoiTra.Size = New System.Drawing.Size(281, 22)
        Me.txtNguoiTra.TabIndex = 3
        Me.txtNguoiTra.Tag = resources.GetObject("txtNguoiTra.Tag")
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(357, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(60, 16)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Khoa LP:"
        Me.ttInfo.SetToolTip(Me.Label9, "Khoa lập phiếu")
        '
        'chkDuyet
        '
        Me.chkDuyet.AutoCheck = False
        Me.chkDuyet.AutoSize = True
        Me.chkDuyet.Location = New System.Drawing.Point(677, 5)
        Me.chkDuyet.Name = "chkDuyet"
        Me.chkDuyet.Size = New System.Drawing.Size(79, 20)
        Me.chkDuyet.TabIndex = 3
        Me.chkDuyet.TabStop = False
        Me.chkDuyet.Text = "Đã duyệt"
        Me.chkDuyet.UseVisualStyleBackColor = True
        '
        'btnThem
        '
        Me.btnThem.BackColor = System.Drawing.Color.White
        Me.btnThem.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(0, 0)
        Me.btnThem.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(95, 34)
        Me.btnThem.TabIndex = 0
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnThem, "Thêm phiếu mới" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F3")
        Me.btnThem.UseVisualStyleBackColor = False
        '
        'btnSua
        '
        Me.btnSua.BackColor = System.Drawing.Color.White
        Me.btnSua.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(95, 0)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(84, 34)
        Me.btnSua.TabIndex = 1
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnSua, "Sửa phiếu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F4")
        Me.btnSua.UseVisualStyleBackColor = False
        '
        'btnLuu
        '
        Me.btnLuu.BackColor = System.Drawing.Color.White
        Me.btnLuu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(179, 0)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(85, 34)
        Me.btnLuu.TabIndex = 2
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnLuu, "Lưu phiếu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F2")
        Me.btnLuu.UseVisualStyleBackColor = False
        '
        'btnXoa
        '
        Me.btnXoa.BackColor = System.Drawing.Color.White
        Me.btnXoa.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(264, 0)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(86, 34)
        Me.btnXoa.TabIndex = 3
        Me.btnXoa.Text = "Xóa (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnXoa, "Xóa phiếu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F8")
        Me.btnXoa.UseVisualStyleBackColor = False
        '
        'btnThoat
        '
        Me.btnThoat.BackColor = System.Drawing.Color.White
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(79, 0)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(102, 34)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnThoat, "Hủy thao tác/Thoát cửa sổ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: Esc")
        Me.btnThoat.UseVisualStyleBackColor = False
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "matralai"
        Me.DataGridViewTextBoxColumn1.HeaderText = "matralai"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "sophieu"
        Me.DataGridViewTextBoxColumn2.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn2.HeaderText = "Số phiếu"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 120
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "ngay"
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle15.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn3.HeaderText = "Ngày"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "sophieulinh"
        Me.DataGridViewTextBoxColumn4.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn4.HeaderText = "Số phiếu lĩnh"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn4.Visible = False
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "mathanhtoan"
        Me.DataGridViewTextBoxColumn5.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn5.HeaderText = "Số phiếu thanh toán"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn5.Visible = False
        Me.DataGridViewTextBoxColumn5.Width = 150
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "maview"
        Me.DataGridViewTextBoxColumn6.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn6.HeaderText = "Mã thuốc"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn6.Visible = False
        Me.DataGridViewTextBoxColumn6.Width = 150
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "tenhh"
        Me.DataGridViewTextBoxColumn7.FillWeight = 200.0!
        Me.DataGridViewTextBoxColumn7.HeaderText = "Tên thuốc"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 200
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "makk"
        Me.DataGridViewTextBoxColumn8.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Mã kho xuất"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Visible = False
        Me.DataGridViewTextBoxColumn8.Width = 150
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "donvitinh"
        Me.DataGridViewTextBoxColumn9.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 150
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "soluong"
        DataGridViewCellStyle16.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle16.Format = "N2"
        DataGridViewCellStyle16.NullValue = Nothing
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn10.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn10.HeaderText = "Số lượng"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn10.Width = 150
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "datra"
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle17.Format = "N2"
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn11.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Đã trả"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.Width = 150
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tralai"
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle18.Format = "N2"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn12.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn12.HeaderText = "Trả lại"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn12.Width = 60
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "conlai"
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N2"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn13.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Còn lại"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Tổng trả phiếu"
        Me.DataGridViewTextBoxColumn13.Width = 60
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "conlai"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N2"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridViewTextBoxColumn14.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn14.HeaderText = "Còn lại"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.Width = 60
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "conlai"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N2"
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridViewTextBoxColumn15.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn15.HeaderText = "Còn lại"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn15.Visible = False
        Me.DataGridViewTextBoxColumn15.Width = 60
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "matralaict"
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle22.Format = "N2"
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle22
        Me.DataGridViewTextBoxColumn16.HeaderText = "matralaict"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "matralai"
        Me.DataGridViewTextBoxColumn17.HeaderText = "matralai"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn17.Visible = False
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "matralaict"
        Me.DataGridViewTextBoxColumn18.HeaderText = "matralaict"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn18.Visible = False
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "matralai"
        Me.DataGridViewTextBoxColumn19.HeaderText = "matralai"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn19.Visible = False
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "makk"
        Me.DataGridViewTextBoxColumn20.HeaderText = "makk"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "mahh"
        Me.DataGridViewTextBoxColumn21.HeaderText = "mahh"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn21.Visible = False
        '
        'btnIn
        '
        Me.btnIn.AnMauKhongCoNoiDung = True
        Me.btnIn.BackColor = System.Drawing.Color.White
        Me.btnIn.BoQuaCacMauInLoi = True
        '
        'btnIn.CheckInLuon
        '
        Me.btnIn.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnIn.CheckInLuon.AutoSize = True
        Me.btnIn.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnIn.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnIn.CheckInLuon.Name = "ChkInLuon"
        Me.btnIn.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnIn.CheckInLuon.TabIndex = 0
        Me.btnIn.CheckInLuon.Text = "In &luôn"
        Me.btnIn.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnIn.CheckMacDinh
        '
        Me.btnIn.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnIn.CheckMacDinh.AutoSize = True
        Me.btnIn.CheckMacDinh.Location = New System.Drawing.Point(143, 5)
        Me.btnIn.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnIn.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnIn.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnIn.CheckMacDinh.TabIndex = 0
        Me.btnIn.CheckMacDinh.Text = "&Mặc định"
        Me.btnIn.CheckMacDinh.UseVisualStyleBackColor = True
        '
        'btnIn.chkInLuon
        '
        Me.btnIn.chkInLuon = Me.btnIn.CheckInLuon
        Me.btnIn.Dock = System.Windows.Forms.DockStyle.Right
        '
        '
        '
        Me.btnIn.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnIn.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIn.ExPanel.Location = New System.Drawing.Point(995, 275)
        Me.btnIn.ExPanel.Name = "ExPanel"
        Me.btnIn.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnIn.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnIn.ExPanel.TabIndex = 0
        Me.btnIn.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        '
        'btnIn.FlowPanelCheck
        '
        Me.btnIn.FlowPanelCheck.AutoSize = True
        Me.btnIn.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnIn.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnIn.FlowPanelCheck.Location = New System.Drawing.Point(150, 0)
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
        Me.btnIn.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnIn.FlowPanelSettings.TabIndex = 0
        Me.btnIn.FlowPanelSettings.WrapContents = False
        Me.btnIn.Image = CType(resources.GetObject("btnIn.Image"), System.Drawing.Image)
        Me.btnIn.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIn.KeyMacDinh = "InTraLai"
        Me.btnIn.KeyMauIn = "InTraLai"
        Me.btnIn.KeyMIni = "InTraLai"
        '
        'btnIn.LinkLeGiay
        '
        Me.btnIn.LinkLeGiay.AutoSize = True
        Me.btnIn.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnIn.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnIn.LinkLeGiay.Name = "LblLeGiay"
        Me.btnIn.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnIn.LinkLeGiay.TabIndex = 0
        Me.btnIn.LinkLeGiay.TabStop = True
        Me.btnIn.LinkLeGiay.Text = "LG"
        '
        'btnIn.LinkLichSu
        '
        Me.btnIn.LinkLichSu.AutoSize = True
        Me.btnIn.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnIn.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnIn.LinkLichSu.Name = "LblLichSu"
        Me.btnIn.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnIn.LinkLichSu.TabIndex = 0
        Me.btnIn.LinkLichSu.TabStop = True
        Me.btnIn.LinkLichSu.Text = "LS"
        '
        'btnIn.LinkThietLap
        '
        Me.btnIn.LinkThietLap.AutoSize = True
        Me.btnIn.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnIn.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnIn.LinkThietLap.Name = "LblThietLap"
        Me.btnIn.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnIn.LinkThietLap.TabIndex = 0
        Me.btnIn.LinkThietLap.TabStop = True
        Me.btnIn.LinkThietLap.Text = "TL"
        Me.btnIn.Location = New System.Drawing.Point(4, 0)
        Me.btnIn.LuuLanInGiay = True
        Me.btnIn.LuuLichSuInGiay = True
        Me.btnIn.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnIn.Name = "btnIn"
        Me.btnIn.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnIn.PanelFooter
        '
        Me.btnIn.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnIn.PanelFooter.Name = "PnlFooter"
        Me.btnIn.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnIn.PanelFooter.Size = New System.Drawing.Size(373, 28)
        Me.btnIn.PanelFooter.TabIndex = 0
        '
        'btnIn.PanelHeader
        '
        Me.btnIn.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnIn.PanelHeader.Name = "PnlHeader"
        Me.btnIn.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnIn.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnIn.PanelHeader.TabIndex = 0
        '
        'btnIn.PanelLeft
        '
        Me.btnIn.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnIn.PanelLeft.Name = "PnlLeft"
        Me.btnIn.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnIn.PanelLeft.TabIndex = 0
        '
        'btnIn.PanelOptions
        '
        Me.btnIn.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnIn.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnIn.PanelOptions.Name = "PnlOptions"
        Me.btnIn.PanelOptions.Size = New System.Drawing.Size(373, 26)
        Me.btnIn.PanelOptions.TabIndex = 0
        '
        'btnIn.PanelRight
        '
        Me.btnIn.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnIn.PanelRight.Name = "PnlRight"
        Me.btnIn.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnIn.PanelRight.TabIndex = 1
        Me.btnIn.PhkSQLDefault = "intralai @makcb =N'{makcb}', @matralai ='{matralai}'"
        Me.btnIn.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIn.PopupAutoHide = LrSystemCore.PopupAutoHides.All
        Me.btnIn.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIn.ShowPopupDirection = LrSystemCore.ShowPopupDirections.TopRight
        Me.btnIn.Size = New System.Drawing.Size(75, 34)
        Me.btnIn.SplitImage = CType(resources.GetObject("btnIn.SplitImage"), System.Drawing.Image)
        Me.btnIn.TabIndex = 4
        Me.btnIn.Text = "&In (F9)"
        Me.btnIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttInfo.SetToolTip(Me.btnIn, "In phiếu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F9")
        Me.btnIn.UseVisualStyleBackColor = False
        '
        'GridGrouperChiTiet
        '
        Me.GridGrouperChiTiet.DataGridView = Me.dtgChiTietTra
        Me.GridGrouperChiTiet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.GridGrouperChiTiet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperChiTiet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperChiTiet.GroupOn = "sophieulinh, showmathanhtoan"
        Me.GridGrouperChiTiet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'panbtnall
        '
        Me.panbtnall.Controls.Add(Me.panDuyet)
        Me.panbtnall.Controls.Add(Me.panbtn2)
        Me.panbtnall.Controls.Add(Me.panbtn1)
        Me.panbtnall.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panbtnall.Location = New System.Drawing.Point(260, 528)
        Me.panbtnall.Name = "panbtnall"
        Me.panbtnall.Size = New System.Drawing.Size(1110, 34)
        Me.panbtnall.TabIndex = 6
        '
        'panDuyet
        '
        Me.panDuyet.Controls.Add(Me.picSuaNgayDuyet)
        Me.panDuyet.Controls.Add(Me.panbtnduyet1)
        Me.panDuyet.Controls.Add(Me.txtghichuduyet)
        Me.panDuyet.Controls.Add(Me.labghichuduyet)
        Me.panDuyet.Controls.Add(Me.labngayduyet)
        Me.panDuyet.Controls.Add(Me.ucdatengayduyet)
        Me.panDuyet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDuyet.Location = New System.Drawing.Point(0, 0)
        Me.panDuyet.Name = "panDuyet"
        Me.panDuyet.Size = New System.Drawing.Size(579, 34)
        Me.panDuyet.TabIndex = 48
        '
        'picSuaNgayDuyet
        '
        Me.picSuaNgayDuyet.BackColor = System.Drawing.Color.White
        Me.picSuaNgayDuyet.Image = Global.My.Resources.Resources.Sua
        Me.picSuaNgayDuyet.Location = New System.Drawing.Point(214, 7)
        Me.picSuaNgayDuyet.Name = "picSuaNgayDuyet"
        Me.picSuaNgayDuyet.Size = New System.Drawing.Size(19, 20)
        Me.picSuaNgayDuyet.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picSuaNgayDuyet.TabIndex = 51
        Me.picSuaNgayDuyet.TabStop = False
        Me.ttInfo.SetToolTip(Me.picSuaNgayDuyet, "Sửa ngày duyệt")
        '
        'panbtnduyet1
        '
        Me.panbtnduyet1.Controls.Add(Me.btnDuyetTraLai)
        Me.panbtnduyet1.Controls.Add(Me.btnHuyDuyet)
        Me.panbtnduyet1.Controls.Add(Me.chkInNgayKhiDuyet)
        Me.panbtnduyet1.Dock = System.Windows.Forms.DockStyle.Right
        Me.panbtnduyet1.Location = New System.Drawing.Point(471, 0)
        Me.panbtnduyet1.Name = "panbtnduyet1"
        Me.panbtnduyet1.Size = New System.Drawing.Size(108, 34)
        Me.panbtnduyet1.TabIndex = 53
        '
        'btnDuyetTraLai
        '
        Me.btnDuyetTraLai.BackColor = System.Drawing.Color.White
        Me.btnDuyetTraLai.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnDuyetTraLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyetTraLai.Image = Global.My.Resources.Resources.Duyet
        Me.btnDuyetTraLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyetTraLai.Location = New System.Drawing.Point(2, 2)
        Me.btnDuyetTraLai.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnDuyetTraLai.Name = "btnDuyetTraLai"
        Me.btnDuyetTraLai.Size = New System.Drawing.Size(75, 30)
        Me.btnDuyetTraLai.TabIndex = 7
        Me.btnDuyetTraLai.Text = "Duyệt"
        Me.btnDuyetTraLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDuyetTraLai.UseVisualStyleBackColor = False
        '
        'btnHuyDuyet
        '
        Me.btnHuyDuyet.BackColor = System.Drawing.Color.White
        Me.btnHuyDuyet.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnHuyDuyet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuyDuyet.Image = Global.My.Resources.Resources.Huyduyet
        Me.btnHuyDuyet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuyDuyet.Location = New System.Drawing.Point(2, 2)
        Me.btnHuyDuyet.Margin = New System.Windows.Forms.Padding(3, 3, 1, 3)
        Me.btnHuyDuyet.Name = "btnHuyDuyet"
        Me.btnHuyDuyet.Size = New System.Drawing.Size(95, 30)
        Me.btnHuyDuyet.TabIndex = 6
        Me.btnHuyDuyet.Text = "Hủy duyệt"
        Me.btnHuyDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnHuyDuyet, "Hủy duyệt phiếu")
        Me.btnHuyDuyet.UseVisualStyleBackColor = False
        Me.btnHuyDuyet.Visible = False
        '
        'chkInNgayKhiDuyet
        '
        Me.chkInNgayKhiDuyet.AutoSize = True
        Me.chkInNgayKhiDuyet.Location = New System.Drawing.Point(82, 11)
        Me.chkInNgayKhiDuyet.Margin = New System.Windows.Forms.Padding(3, 13, 3, 3)
        Me.chkInNgayKhiDuyet.Name = "chkInNgayKhiDuyet"
        Me.chkInNgayKhiDuyet.Size = New System.Drawing.Size(15, 14)
        Me.chkInNgayKhiDuyet.TabIndex = 8
        Me.ttInfo.SetToolTip(Me.chkInNgayKhiDuyet, "In khi duyệt thành công")
        Me.chkInNgayKhiDuyet.UseVisualStyleBackColor = True
        '
        'txtghichuduyet
        '
        Me.txtghichuduyet.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtghichuduyet.BackColor = System.Drawing.Color.White
        Me.txtghichuduyet.Location = New System.Drawing.Point(296, 6)
        Me.txtghichuduyet.LrBatBuoc = False
        Me.txtghichuduyet.LrKichThuocLuoi = New System.Drawing.Size(723, 133)
        Me.txtghichuduyet.LrNhapTuDo = True
        Me.txtghichuduyet.LrTuDongLaynguon = False
        Me.txtghichuduyet.LrXoDeChon = False
        Me.txtghichuduyet.Name = "txtghichuduyet"
        Me.txtghichuduyet.ReadOnly = True
        Me.txtghichuduyet.Size = New System.Drawing.Size(169, 22)
        Me.txtghichuduyet.TabIndex = 1
        Me.txtghichuduyet.Tag = resources.GetObject("txtghichuduyet.Tag")
        '
        'labghichuduyet
        '
        Me.labghichuduyet.AutoSize = True
        Me.labghichuduyet.Location = New System.Drawing.Point(238, 9)
        Me.labghichuduyet.Name = "labghichuduyet"
        Me.labghichuduyet.Size = New System.Drawing.Size(54, 16)
        Me.labghichuduyet.TabIndex = 28
        Me.labghichuduyet.Text = "Ghi chú:"
        Me.ttInfo.SetToolTip(Me.labghichuduyet, "Ghi chú duyệt")
        '
        'labngayduyet
        '
        Me.labngayduyet.AutoSize = True
        Me.labngayduyet.Location = New System.Drawing.Point(3, 9)
        Me.labngayduyet.Name = "labngayduyet"
        Me.labngayduyet.Size = New System.Drawing.Size(79, 16)
        Me.labngayduyet.TabIndex = 23
        Me.labngayduyet.Text = "Ngày duyệt:"
        '
        'ucdatengayduyet
        '
        Me.ucdatengayduyet.BackColor = System.Drawing.SystemColors.Window
        Me.ucdatengayduyet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ucdatengayduyet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdatengayduyet.Location = New System.Drawing.Point(86, 6)
        Me.ucdatengayduyet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdatengayduyet.Name = "ucdatengayduyet"
        Me.ucdatengayduyet.ReadOnly = True
        Me.ucdatengayduyet.Size = New System.Drawing.Size(125, 22)
        Me.ucdatengayduyet.TabIndex = 0
        Me.ucdatengayduyet.Value = New Date(CType(0, Long))
        '
        'panbtn2
        '
        Me.panbtn2.Controls.Add(Me.btnThem)
        Me.panbtn2.Controls.Add(Me.btnSua)
        Me.panbtn2.Controls.Add(Me.btnLuu)
        Me.panbtn2.Controls.Add(Me.btnXoa)
        Me.panbtn2.Dock = System.Windows.Forms.DockStyle.Right
        Me.panbtn2.Location = New System.Drawing.Point(579, 0)
        Me.panbtn2.Name = "panbtn2"
        Me.panbtn2.Size = New System.Drawing.Size(350, 34)
        Me.panbtn2.TabIndex = 53
        '
        'panbtn1
        '
        Me.panbtn1.Controls.Add(Me.btnIn)
        Me.panbtn1.Controls.Add(Me.btnThoat)
        Me.panbtn1.Dock = System.Windows.Forms.DockStyle.Right
        Me.panbtn1.Location = New System.Drawing.Point(929, 0)
        Me.panbtn1.Name = "panbtn1"
        Me.panbtn1.Size = New System.Drawing.Size(181, 34)
        Me.panbtn1.TabIndex = 53
        '
        'PanelDH
        '
        Me.PanelDH.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelDH.Controls.Add(Me.tabTraLai)
        Me.PanelDH.Controls.Add(Me.chkbonhommakcb)
        Me.PanelDH.Controls.Add(Me.palky)
        Me.PanelDH.Controls.Add(Me.Panel1)
        Me.PanelDH.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelDH.Location = New System.Drawing.Point(0, 0)
        Me.PanelDH.Name = "PanelDH"
        Me.PanelDH.Size = New System.Drawing.Size(260, 562)
        Me.PanelDH.TabIndex = 0
        '
        'tabTraLai
        '
        Me.tabTraLai.ActiveBackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.tabTraLai.ActiveForeColor = System.Drawing.Color.White
        Me.tabTraLai.Controls.Add(Me.TabPageChuaDuyet)
        Me.tabTraLai.Controls.Add(Me.TabPageDaDuyet)
        Me.tabTraLai.DeactiveBackColor = System.Drawing.Color.White
        Me.tabTraLai.DeactiveForeColor = System.Drawing.Color.DarkBlue
        Me.tabTraLai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabTraLai.HeaderLineColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.tabTraLai.Location = New System.Drawing.Point(0, 0)
        Me.tabTraLai.Name = "tabTraLai"
        Me.tabTraLai.SelectedIndex = 0
        Me.tabTraLai.Size = New System.Drawing.Size(258, 455)
        Me.tabTraLai.TabIndex = 0
        Me.tabTraLai.VatPhai = 0
        Me.tabTraLai.VatTrai = 0
        '
        'TabPageChuaDuyet
        '
        Me.TabPageChuaDuyet.Controls.Add(Me.dtgChuaDuyet)
        Me.TabPageChuaDuyet.Location = New System.Drawing.Point(4, 25)
        Me.TabPageChuaDuyet.Name = "TabPageChuaDuyet"
        Me.TabPageChuaDuyet.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageChuaDuyet.Size = New System.Drawing.Size(250, 426)
        Me.TabPageChuaDuyet.TabIndex = 0
        Me.TabPageChuaDuyet.Text = "Chưa duyệt"
        Me.TabPageChuaDuyet.UseVisualStyleBackColor = True
        '
        'dtgChuaDuyet
        '
        Me.dtgChuaDuyet.AllowUserToAddRows = False
        Me.dtgChuaDuyet.AllowUserToDeleteRows = False
        Me.dtgChuaDuyet.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgChuaDuyet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgChuaDuyet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.bmakcb, Me.bmatralai, Me.bsophieu, Me.bngay, Me.atenkk, Me.lydo, Me.hoten, Me.dain})
        Me.dtgChuaDuyet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChuaDuyet.Location = New System.Drawing.Point(3, 3)
        Me.dtgChuaDuyet.Name = "dtgChuaDuyet"
        Me.dtgChuaDuyet.ReadOnly = True
        Me.dtgChuaDuyet.RowHeadersWidth = 24
        Me.dtgChuaDuyet.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgChuaDuyet.Size = New System.Drawing.Size(244, 420)
        Me.dtgChuaDuyet.TabIndex = 2
        '
        'bmakcb
        '
        Me.bmakcb.DataPropertyName = "makcb"
        Me.bmakcb.HeaderText = "Mã KCB"
        Me.bmakcb.Name = "bmakcb"
        Me.bmakcb.ReadOnly = True
        Me.bmakcb.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bmakcb.Visible = False
        '
        'bmatralai
        '
        Me.bmatralai.DataPropertyName = "matralai"
        Me.bmatralai.HeaderText = "matralai"
        Me.bmatralai.Name = "bmatralai"
        Me.bmatralai.ReadOnly = True
        Me.bmatralai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bmatralai.Visible = False
        '
        'bsophieu
        '
        Me.bsophieu.DataPropertyName = "sophieu"
        Me.bsophieu.HeaderText = "Số phiếu"
        Me.bsophieu.Name = "bsophieu"
        Me.bsophieu.ReadOnly = True
        Me.bsophieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'bngay
        '
        Me.bngay.DataPropertyName = "ngay"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle23.Format = "dd/MM/yyyy"
        Me.bngay.DefaultCellStyle = DataGridViewCellStyle23
        Me.bngay.FillWeight = 80.0!
        Me.bngay.HeaderText = "Ngày"
        Me.bngay.MinimumWidth = 80
        Me.bngay.Name = "bngay"
        Me.bngay.ReadOnly = True
        Me.bngay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.bngay.Width = 80
        '
        'atenkk
        '
        Me.atenkk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.atenkk.DataPropertyName = "tenkk"
        Me.atenkk.HeaderText = "Tên khoa"
        Me.atenkk.MinimumWidth = 150
        Me.atenkk.Name = "atenkk"
        Me.atenkk.ReadOnly = True
        Me.atenkk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'lydo
        '
        Me.lydo.DataPropertyName = "lydo"
        Me.lydo.HeaderText = "Ghi chú"
        Me.lydo.Name = "lydo"
        Me.lydo.ReadOnly = True
        Me.lydo.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'hoten
        '
        Me.hoten.DataPropertyName = "hoten"
        Me.hoten.HeaderText = "Họ tên"
        Me.hoten.Name = "hoten"
        Me.hoten.ReadOnly = True
        '
        'dain
        '
        Me.dain.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dain.DataPropertyName = "dain"
        Me.dain.HeaderText = "Đã In"
        Me.dain.Name = "dain"
        Me.dain.ReadOnly = True
        Me.dain.Width = 60
        '
        'TabPageDaDuyet
        '
        Me.TabPageDaDuyet.Controls.Add(Me.dtgDaDuyet)
        Me.TabPageDaDuyet.Location = New System.Drawing.Point(4, 25)
        Me.TabPageDaDuyet.Name = "TabPageDaDuyet"
        Me.TabPageDaDuyet.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPageDaDuyet.Size = New System.Drawing.Size(250, 429)
        Me.TabPageDaDuyet.TabIndex = 1
        Me.TabPageDaDuyet.Text = "Đã duyệt"
        Me.TabPageDaDuyet.UseVisualStyleBackColor = True
        '
        'dtgDaDuyet
        '
        Me.dtgDaDuyet.AllowUserToAddRows = False
        Me.dtgDaDuyet.AllowUserToDeleteRows = False
        Me.dtgDaDuyet.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgDaDuyet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDaDuyet.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.cmakcb, Me.cmatralai, Me.csophieu, Me.cngay, Me.ctenkk, Me.ghichuduyet, Me.ngayduyet, Me.ahoten, Me.cldain})
        Me.dtgDaDuyet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDaDuyet.Location = New System.Drawing.Point(3, 3)
        Me.dtgDaDuyet.Name = "dtgDaDuyet"
        Me.dtgDaDuyet.ReadOnly = True
        Me.dtgDaDuyet.RowHeadersWidth = 24
        Me.dtgDaDuyet.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgDaDuyet.Size = New System.Drawing.Size(244, 423)
        Me.dtgDaDuyet.TabIndex = 3
        '
        'cmakcb
        '
        Me.cmakcb.DataPropertyName = "makcb"
        Me.cmakcb.HeaderText = "Mã KCB"
        Me.cmakcb.Name = "cmakcb"
        Me.cmakcb.ReadOnly = True
        Me.cmakcb.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cmakcb.Visible = False
        '
        'cmatralai
        '
        Me.cmatralai.DataPropertyName = "matralai"
        Me.cmatralai.HeaderText = "matralai"
        Me.cmatralai.Name = "cmatralai"
        Me.cmatralai.ReadOnly = True
        Me.cmatralai.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cmatralai.Visible = False
        '
        'csophieu
        '
        Me.csophieu.DataPropertyName = "sophieu"
        Me.csophieu.HeaderText = "Số phiếu"
        Me.csophieu.MinimumWidth = 100
        Me.csophieu.Name = "csophieu"
        Me.csophieu.ReadOnly = True
        Me.csophieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cngay
        '
        Me.cngay.DataPropertyName = "ngay"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle24.Format = "dd/MM/yyyy"
        Me.cngay.DefaultCellStyle = DataGridViewCellStyle24
        Me.cngay.FillWeight = 80.0!
        Me.cngay.HeaderText = "Ngày"
        Me.cngay.MinimumWidth = 80
        Me.cngay.Name = "cngay"
        Me.cngay.ReadOnly = True
        Me.cngay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.cngay.Width = 80
        '
        'ctenkk
        '
        Me.ctenkk.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ctenkk.DataPropertyName = "tenkk"
        Me.ctenkk.HeaderText = "Tên khoa"
        Me.ctenkk.MinimumWidth = 150
        Me.ctenkk.Name = "ctenkk"
        Me.ctenkk.ReadOnly = True
        Me.ctenkk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ghichuduyet
        '
        Me.ghichuduyet.DataPropertyName = "lydo"
        Me.ghichuduyet.HeaderText = "Ghi chú"
        Me.ghichuduyet.Name = "ghichuduyet"
        Me.ghichuduyet.ReadOnly = True
        Me.ghichuduyet.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'ngayduyet
        '
        Me.ngayduyet.DataPropertyName = "ngayduyet"
        Me.ngayduyet.HeaderText = "ngayduyet"
        Me.ngayduyet.Name = "ngayduyet"
        Me.ngayduyet.ReadOnly = True
        '
        'ahoten
        '
        Me.ahoten.DataPropertyName = "hoten"
        Me.ahoten.HeaderText = "Họ tên"
        Me.ahoten.Name = "ahoten"
        Me.ahoten.ReadOnly = True
        '
        'cldain
        '
        Me.cldain.DataPropertyName = "dain"
        Me.cldain.HeaderText = "Đã in"
        Me.cldain.Name = "cldain"
        Me.cldain.ReadOnly = True
        '
        'chkbonhommakcb
        '
        Me.chkbonhommakcb.AutoSize = True
        Me.chkbonhommakcb.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.chkbonhommakcb.Location = New System.Drawing.Point(0, 455)
        Me.chkbonhommakcb.Name = "chkbonhommakcb"
        Me.chkbonhommakcb.Size = New System.Drawing.Size(258, 20)
        Me.chkbonhommakcb.TabIndex = 45
        Me.chkbonhommakcb.Text = "Bỏ nhóm theo Mã KCB"
        Me.chkbonhommakcb.UseVisualStyleBackColor = True
        '
        'palky
        '
        Me.palky.Controls.Add(Me.rdodaky)
        Me.palky.Controls.Add(Me.rdochuaky)
        Me.palky.Controls.Add(Me.rdotatca)
        Me.palky.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.palky.Location = New System.Drawing.Point(0, 475)
        Me.palky.Name = "palky"
        Me.palky.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.palky.Size = New System.Drawing.Size(258, 25)
        Me.palky.TabIndex = 44
        '
        'rdodaky
        '
        Me.rdodaky.AutoSize = True
        Me.rdodaky.Dock = System.Windows.Forms.DockStyle.Left
        Me.rdodaky.Location = New System.Drawing.Point(162, 0)
        Me.rdodaky.Name = "rdodaky"
        Me.rdodaky.Size = New System.Drawing.Size(68, 25)
        Me.rdodaky.TabIndex = 1
        Me.rdodaky.Text = "Đã ký   "
        Me.rdodaky.UseVisualStyleBackColor = True
        '
        'rdochuaky
        '
        Me.rdochuaky.AutoSize = True
        Me.rdochuaky.Dock = System.Windows.Forms.DockStyle.Left
        Me.rdochuaky.Location = New System.Drawing.Point(80, 0)
        Me.rdochuaky.Name = "rdochuaky"
        Me.rdochuaky.Size = New System.Drawing.Size(82, 25)
        Me.rdochuaky.TabIndex = 0
        Me.rdochuaky.Text = "Chưa ký   "
        Me.rdochuaky.UseVisualStyleBackColor = True
        '
        'rdotatca
        '
        Me.rdotatca.AutoSize = True
        Me.rdotatca.Checked = True
        Me.rdotatca.Dock = System.Windows.Forms.DockStyle.Left
        Me.rdotatca.Location = New System.Drawing.Point(5, 0)
        Me.rdotatca.Name = "rdotatca"
        Me.rdotatca.Size = New System.Drawing.Size(75, 25)
        Me.rdotatca.TabIndex = 0
        Me.rdotatca.TabStop = True
        Me.rdotatca.Text = "Tất cả    "
        Me.rdotatca.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtTuNgay)
        Me.Panel1.Controls.Add(Me.extbtnLocDS)
        Me.Panel1.Controls.Add(Me.txtDenNgay)
        Me.Panel1.Controls.Add(Me.grsDSPhieu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 500)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(258, 60)
        Me.Panel1.TabIndex = 42
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(3, 32)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.ReadOnly = True
        Me.txtTuNgay.Size = New System.Drawing.Size(125, 22)
        Me.txtTuNgay.TabIndex = 20
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'extbtnLocDS
        '
        Me.extbtnLocDS.BackColor = System.Drawing.Color.White
        '
        '
        '
        Me.extbtnLocDS.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.lblthuocvattu)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.Label18)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.Label17)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multithuocvattu)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multilocchonloaithuoc)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.lbllocloaidichvu)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multilocchonnhomthuoc)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multilocchonloaidv)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.Label8)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.multilocchonkho)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.txtKhoaTraLai)
        Me.extbtnLocDS.ExPanel.Controls.Add(Me.labdsphong)
        Me.extbtnLocDS.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.extbtnLocDS.ExPanel.Location = New System.Drawing.Point(196, 268)
        Me.extbtnLocDS.ExPanel.Name = "ExPanel"
        Me.extbtnLocDS.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.extbtnLocDS.ExPanel.Size = New System.Drawing.Size(364, 238)
        Me.extbtnLocDS.ExPanel.TabIndex = 0
        Me.extbtnLocDS.ExPanelSize = New System.Drawing.Size(364, 238)
        Me.extbtnLocDS.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.extbtnLocDS.Location = New System.Drawing.Point(195, 5)
        Me.extbtnLocDS.Name = "extbtnLocDS"
        Me.extbtnLocDS.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.extbtnLocDS.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.extbtnLocDS.Size = New System.Drawing.Size(60, 23)
        Me.extbtnLocDS.SplitImage = CType(resources.GetObject("extbtnLocDS.SplitImage"), System.Drawing.Image)
        Me.extbtnLocDS.TabIndex = 41
        Me.extbtnLocDS.Text = "Lọc..."
        Me.extbtnLocDS.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.extbtnLocDS.UseVisualStyleBackColor = False
        '
        'lblthuocvattu
        '
        Me.lblthuocvattu.AutoSize = True
        Me.lblthuocvattu.Location = New System.Drawing.Point(8, 139)
        Me.lblthuocvattu.Name = "lblthuocvattu"
        Me.lblthuocvattu.Size = New System.Drawing.Size(82, 16)
        Me.lblthuocvattu.TabIndex = 167
        Me.lblthuocvattu.Text = "Thuốc vật tư:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(9, 113)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(71, 16)
        Me.Label18.TabIndex = 168
        Me.Label18.Text = "Loại thuốc:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(10, 87)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(81, 16)
        Me.Label17.TabIndex = 169
        Me.Label17.Text = "Nhóm thuốc:"
        '
        'multithuocvattu
        '
        Me.multithuocvattu.GridSearchTargetColums = ""
        Me.multithuocvattu.Location = New System.Drawing.Point(95, 136)
        Me.multithuocvattu.Name = "multithuocvattu"
        Me.multithuocvattu.Size = New System.Drawing.Size(262, 22)
        Me.multithuocvattu.TabIndex = 163
        Me.multithuocvattu.Text = "Không chọn"
        '
        'multilocchonloaithuoc
        '
        Me.multilocchonloaithuoc.GridSearchTargetColums = ""
        Me.multilocchonloaithuoc.Location = New System.Drawing.Point(96, 110)
        Me.multilocchonloaithuoc.Name = "multilocchonloaithuoc"
        Me.multilocchonloaithuoc.Size = New System.Drawing.Size(262, 22)
        Me.multilocchonloaithuoc.TabIndex = 164
        Me.multilocchonloaithuoc.Text = "Không chọn"
        '
        'lbllocloaidichvu
        '
        Me.lbllocloaidichvu.AutoSize = True
        Me.lbllocloaidichvu.Location = New System.Drawing.Point(10, 61)
        Me.lbllocloaidichvu.Name = "lbllocloaidichvu"
        Me.lbllocloaidichvu.Size = New System.Drawing.Size(70, 16)
        Me.lbllocloaidichvu.TabIndex = 170
        Me.lbllocloaidichvu.Text = "Danh mục:"
        '
        'multilocchonnhomthuoc
        '
        Me.multilocchonnhomthuoc.GridSearchTargetColums = ""
        Me.multilocchonnhomthuoc.Location = New System.Drawing.Point(97, 84)
        Me.multilocchonnhomthuoc.Name = "multilocchonnhomthuoc"
        Me.multilocchonnhomthuoc.Size = New System.Drawing.Size(262, 22)
        Me.multilocchonnhomthuoc.TabIndex = 165
        Me.multilocchonnhomthuoc.Text = "Không chọn"
        '
        'multilocchonloaidv
        '
        Me.multilocchonloaidv.GridSearchTargetColums = ""
        Me.multilocchonloaidv.Location = New System.Drawing.Point(97, 58)
        Me.multilocchonloaidv.Name = "multilocchonloaidv"
        Me.multilocchonloaidv.Size = New System.Drawing.Size(262, 22)
        Me.multilocchonloaidv.TabIndex = 166
        Me.multilocchonloaidv.Text = "Không chọn"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(9, 35)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(33, 16)
        Me.Label8.TabIndex = 162
        Me.Label8.Text = "Kho:"
        Me.ttInfo.SetToolTip(Me.Label8, "Kho xuất")
        '
        'multilocchonkho
        '
        Me.multilocchonkho.GridSearchTargetColums = ""
        Me.multilocchonkho.Location = New System.Drawing.Point(97, 33)
        Me.multilocchonkho.Name = "multilocchonkho"
        Me.multilocchonkho.RowFilter = "maloaikk = 1"
        Me.multilocchonkho.Size = New System.Drawing.Size(262, 22)
        Me.multilocchonkho.TabIndex = 161
        Me.multilocchonkho.Text = "Không chọn"
        '
        'txtKhoaTraLai
        '
        Me.txtKhoaTraLai.BackColor = System.Drawing.Color.White
        Me.txtKhoaTraLai.Location = New System.Drawing.Point(95, 5)
        Me.txtKhoaTraLai.LrCauLenhNguon = "select 0 makk, N'tất cả khoa' tenkk union all select makk,tenkk from dmkk where m" & _
            "aloaikk = 2"
        Me.txtKhoaTraLai.LrCotGiaTri = "makk"
        Me.txtKhoaTraLai.LrCotHienThi = "tenkk"
        Me.txtKhoaTraLai.LrCotTimKiem = "tenkk"
        Me.txtKhoaTraLai.LrDinhDangTieuDe = "tenkk|H=Tên Khoa|W=FILL"
        Me.txtKhoaTraLai.LrKichThuocLuoi = New System.Drawing.Size(316, 89)
        Me.txtKhoaTraLai.LrSoDongHienThi = 4
        Me.txtKhoaTraLai.LrTenBang = "dmkk"
        Me.txtKhoaTraLai.Name = "txtKhoaTraLai"
        Me.txtKhoaTraLai.Size = New System.Drawing.Size(262, 22)
        Me.txtKhoaTraLai.TabIndex = 18
        Me.txtKhoaTraLai.Tag = resources.GetObject("txtKhoaTraLai.Tag")
        '
        'labdsphong
        '
        Me.labdsphong.AutoSize = True
        Me.labdsphong.Location = New System.Drawing.Point(5, 8)
        Me.labdsphong.Name = "labdsphong"
        Me.labdsphong.Size = New System.Drawing.Size(60, 16)
        Me.labdsphong.TabIndex = 23
        Me.labdsphong.Text = "Khoa LP:"
        Me.ttInfo.SetToolTip(Me.labdsphong, "Khoa lập phiếu")
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(131, 32)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.ReadOnly = True
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 21
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'grsDSPhieu
        '
        Me.grsDSPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.grsDSPhieu.DataGridView = Me.dtgChuaDuyet
        Me.grsDSPhieu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsDSPhieu.Location = New System.Drawing.Point(2, 6)
        Me.grsDSPhieu.Name = "grsDSPhieu"
        Me.grsDSPhieu.Size = New System.Drawing.Size(191, 22)
        Me.grsDSPhieu.TabIndex = 19
        '
        'grgDSChuaDuyet
        '
        Me.grgDSChuaDuyet.CopyDataSource = True
        Me.grgDSChuaDuyet.DataGridView = Me.dtgChuaDuyet
        Me.grgDSChuaDuyet.DisplayOn = "makcb"
        Me.grgDSChuaDuyet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDSChuaDuyet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDSChuaDuyet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDSChuaDuyet.GroupOn = "Cotnhom_ngaylap"
        Me.grgDSChuaDuyet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'grgDSDaDuyet
        '
        Me.grgDSDaDuyet.CopyDataSource = True
        Me.grgDSDaDuyet.DataGridView = Me.dtgDaDuyet
        Me.grgDSDaDuyet.DisplayOn = "makcb"
        Me.grgDSDaDuyet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgDSDaDuyet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDSDaDuyet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgDSDaDuyet.GroupOn = "Cotnhom_ngaylap"
        Me.grgDSDaDuyet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'chkCamHon2Kho
        '
        Me.chkCamHon2Kho.AutoSize = True
        Me.chkCamHon2Kho.Location = New System.Drawing.Point(8, 9)
        Me.chkCamHon2Kho.Name = "chkCamHon2Kho"
        Me.chkCamHon2Kho.Size = New System.Drawing.Size(193, 20)
        Me.chkCamHon2Kho.TabIndex = 1
        Me.chkCamHon2Kho.Text = "Cấm hơn 2 kho trong 1 phiếu"
        Me.ttInfo.SetToolTip(Me.chkCamHon2Kho, "Cấm hơn 2 kho trong 1 phiếu")
        Me.chkCamHon2Kho.UseVisualStyleBackColor = True
        '
        'frmTraLaiThuocVatTu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1370, 562)
        Me.Controls.Add(Me.PanelPhieu)
        Me.Controls.Add(Me.PanelDS)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.panbtnall)
        Me.Controls.Add(Me.PanelDH)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTraLaiThuocVatTu"
        Me.Text = "Trả lại thuốc -Vật tư"
        Me.PanelDS.ResumeLayout(False)
        CType(Me.dtgTraLai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.picTimKiem, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.PanelPhieu.ResumeLayout(False)
        CType(Me.btnxoadongs, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgChiTietTra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.mnuTuyChonTraLai.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.picKySo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pantralaictbottom.ResumeLayout(False)
        Me.pantralaictbottom.PerformLayout()
        Me.pancuongphieu.ResumeLayout(False)
        Me.pancuongphieu.PerformLayout()
        Me.btnCauHinh.ExPanel.ResumeLayout(False)
        Me.btnCauHinh.ExPanel.PerformLayout()
        Me.btnsetup.ExPanel.ResumeLayout(False)
        Me.btnsetup.ExPanel.PerformLayout()
        Me.btnIn.ExPanel.ResumeLayout(False)
        Me.btnIn.FlowPanelCheck.ResumeLayout(False)
        Me.btnIn.FlowPanelCheck.PerformLayout()
        Me.btnIn.FlowPanelSettings.ResumeLayout(False)
        Me.btnIn.FlowPanelSettings.PerformLayout()
        Me.btnIn.PanelFooter.ResumeLayout(False)
        Me.btnIn.PanelOptions.ResumeLayout(False)
        Me.btnIn.PanelOptions.PerformLayout()
        Me.btnIn.ResumeLayout(False)
        Me.panbtnall.ResumeLayout(False)
        Me.panDuyet.ResumeLayout(False)
        Me.panDuyet.PerformLayout()
        CType(Me.picSuaNgayDuyet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panbtnduyet1.ResumeLayout(False)
        Me.panbtnduyet1.PerformLayout()
        Me.panbtn2.ResumeLayout(False)
        Me.panbtn1.ResumeLayout(False)
        Me.PanelDH.ResumeLayout(False)
        Me.PanelDH.PerformLayout()
        Me.tabTraLai.ResumeLayout(False)
        Me.TabPageChuaDuyet.ResumeLayout(False)
        CType(Me.dtgChuaDuyet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPageDaDuyet.ResumeLayout(False)
        CType(Me.dtgDaDuyet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.palky.ResumeLayout(False)
        Me.palky.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.extbtnLocDS.ExPanel.ResumeLayout(False)
        Me.extbtnLocDS.ExPanel.PerformLayout()
        Me.extbtnLocDS.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
