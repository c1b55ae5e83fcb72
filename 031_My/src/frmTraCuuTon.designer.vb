Partial Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraCuuTon))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pandskk = New System.Windows.Forms.Panel()
        Me.dgvDSKK = New System.Windows.Forms.DataGridView()
        Me.dgvcDSKKmakk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcDSKKtenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grsLocKho = New LrSystemCore.GridSearch()
        Me.labvachngandskk = New System.Windows.Forms.Label()
        Me.PalChucNangKhac = New System.Windows.Forms.Panel()
        Me.chklaycaton = New LrSystemCore.LrCheckBox()
        Me.chkLayhangSuDung = New CommonComponents.CheckBoxX()
        Me.cboLoaikk = New LrSystemCore.LrComboBox()
        Me.panCTTonTuyChonLoad = New System.Windows.Forms.Panel()
        Me.cbothangap = New System.Windows.Forms.ComboBox()
        Me.chkdgvtonkhomultiselect = New System.Windows.Forms.CheckBox()
        Me.btnLamTuoi = New System.Windows.Forms.Button()
        Me.extbtnloc = New LrSystemCore.ExPanelSplitButton()
        Me.chknhomtheoloaidv = New LrSystemCore.LrCheckBox()
        Me.chkxemchitiet = New LrSystemCore.LrCheckBox()
        Me.chktracuuDLBaoCao = New LrSystemCore.LrCheckBox()
        Me.grlockhoaxuat = New System.Windows.Forms.GroupBox()
        Me.chkloccamxuat = New System.Windows.Forms.CheckBox()
        Me.chklocbocamxuat = New System.Windows.Forms.CheckBox()
        Me.chkthuoctyle = New System.Windows.Forms.CheckBox()
        Me.chkXemNXT = New LrSystemCore.LrCheckBox()
        Me.multinhomthuoc = New LrSystemCore.MultiSelect()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.multiloaidichvu = New LrSystemCore.MultiSelect()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.chkhandung_0 = New System.Windows.Forms.CheckBox()
        Me.Picred = New System.Windows.Forms.PictureBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkhandung_1 = New System.Windows.Forms.CheckBox()
        Me.PicPurple = New System.Windows.Forms.PictureBox()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.chkhandung_3 = New System.Windows.Forms.CheckBox()
        Me.PicOrange = New System.Windows.Forms.PictureBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.chkhandung_6 = New System.Windows.Forms.CheckBox()
        Me.PicBlue = New System.Windows.Forms.PictureBox()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Picgray = New System.Windows.Forms.PictureBox()
        Me.chkhandung_7 = New System.Windows.Forms.CheckBox()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.chkhandung_8 = New System.Windows.Forms.CheckBox()
        Me.Picgreen = New System.Windows.Forms.PictureBox()
        Me.chkxemtonghop = New System.Windows.Forms.CheckBox()
        Me.chkXemLoHan = New System.Windows.Forms.CheckBox()
        Me.cbodoituonglaygia = New System.Windows.Forms.ComboBox()
        Me.cbodieukien = New System.Windows.Forms.ComboBox()
        Me.panbtnAll = New System.Windows.Forms.Panel()
        Me.btnInBangTon = New LrHelperCore.BtnPrint()
        Me.pantongtien = New System.Windows.Forms.Panel()
        Me.txttongtienxuat = New LrSystemCore.LrTextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txttongtiennhap = New LrSystemCore.LrTextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.btnThietlapkhoasoduoc = New System.Windows.Forms.Button()
        Me.grschitietton = New LrSystemCore.GridSearch()
        Me.dgvchitietton = New LrSystemCore.LrDataGridView()
        Me.chkintachgiaxuat = New System.Windows.Forms.CheckBox()
        Me.btnCapNhatTon = New LrSystemCore.ExPanelSplitButton()
        Me.pantaojob = New System.Windows.Forms.Panel()
        Me.txtJobGio = New LrSystemCore.LrTextBox()
        Me.labJobCN = New System.Windows.Forms.Label()
        Me.btnTaoJobAutoTon = New System.Windows.Forms.Button()
        Me.chkAllKho = New LrSystemCore.LrCheckBox()
        Me.btnToExcel = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.dgvTonKho = New System.Windows.Forms.DataGridView()
        Me.dgvcTHmahh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHmaview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHtenhh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHtenhoatchat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHtendonvitinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHtyle = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHmalohandung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHlosx = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHhandung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHtennhacungcap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHmakk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHxemcanhan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHstt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHtonkho = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHdongia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHdongianhap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHtongton = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHdake = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHtonke = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHcamkhoxuat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHcamkhoaxuat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHcamphongxuat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHsodangky = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHquyetdinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHnuocsanxuat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvcTHhangsanxuat = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.panChitietTonKho = New System.Windows.Forms.Panel()
        Me.dtgchuaxuat = New System.Windows.Forms.DataGridView()
        Me.clcdsophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clcdmakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clcdhoten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clcdsoluong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.palthongtinkhac = New System.Windows.Forms.Panel()
        Me.lblcanhbaos = New System.Windows.Forms.Label()
        Me.txtchuaduyet = New System.Windows.Forms.Label()
        Me.txttonthuc = New System.Windows.Forms.Label()
        Me.lblchuaduyet = New System.Windows.Forms.Label()
        Me.lblthongtin = New System.Windows.Forms.Label()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_39c42b23_e810_4687_8aa3_6dc834e803f5 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.PnlOptions = New System.Windows.Forms.Panel()
        Me.FpnSettings = New System.Windows.Forms.FlowLayoutPanel()
        Me.LblLichSu = New System.Windows.Forms.LinkLabel()
        Me.LblThietLap = New System.Windows.Forms.LinkLabel()
        Me.LblLeGiay = New System.Windows.Forms.LinkLabel()
        Me.FpnCheck = New System.Windows.Forms.FlowLayoutPanel()
        Me.ChkInLuon = New System.Windows.Forms.CheckBox()
        Me.ChkMacDinh = New System.Windows.Forms.CheckBox()
        Me.ExPanel = New LrSystemCore.ExPanel()
        Me.PnlFooter = New LrSystemCore.ExPanel()
        Me.PnlRight = New LrSystemCore.ExPanel()
        Me.PnlLeft = New LrSystemCore.ExPanel()
        Me.PnlHeader = New LrSystemCore.ExPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.FlatTab_Main = New CommonComponents.FlatTabControl()
        Me.TabTraCuuTon = New System.Windows.Forms.TabPage()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.TabTraCuuThau = New System.Windows.Forms.TabPage()
        Me.Palchitiet = New System.Windows.Forms.Panel()
        Me.dtgchitietthau = New System.Windows.Forms.DataGridView()
        Me.PalChucNang = New System.Windows.Forms.Panel()
        Me.BtnTab2In = New LrHelperCore.BtnPrint()
        Me.btnTab2ToEx = New System.Windows.Forms.Button()
        Me.btnTab2Close = New System.Windows.Forms.Button()
        Me.GStimkiem = New CommonComponents.GridSearch()
        Me.PalFilter = New System.Windows.Forms.Panel()
        Me.btnlammoi = New System.Windows.Forms.Button()
        Me.cbonhomthuoc = New CommonComponents.MultiSelect()
        Me.lblnhomthuoc = New System.Windows.Forms.Label()
        Me.lblngayxem = New System.Windows.Forms.Label()
        Me.txtdenngay = New CommonComponents.DateTimePickerX(Me.components)
        Me.txttungay = New CommonComponents.DateTimePickerX(Me.components)
        Me.PalDm = New System.Windows.Forms.Panel()
        Me.dtgdmloaidv = New System.Windows.Forms.DataGridView()
        Me.dgvcmaloaidichvu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dgvctenloaidichvu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.grdtgv = New CommonComponents.GridGrouper(Me.components)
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
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bgwTinhTon = New System.ComponentModel.BackgroundWorker()
        Me.pandskk.SuspendLayout()
        CType(Me.dgvDSKK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PalChucNangKhac.SuspendLayout()
        Me.panCTTonTuyChonLoad.SuspendLayout()
        Me.extbtnloc.ExPanel.SuspendLayout()
        Me.extbtnloc.SuspendLayout()
        Me.grlockhoaxuat.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.Picred, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        CType(Me.PicPurple, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.PicOrange, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.PicBlue, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        CType(Me.Picgray, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel8.SuspendLayout()
        CType(Me.Picgreen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panbtnAll.SuspendLayout()
        Me.btnInBangTon.ExPanel.SuspendLayout()
        Me.btnInBangTon.FlowPanelCheck.SuspendLayout()
        Me.btnInBangTon.FlowPanelSettings.SuspendLayout()
        Me.btnInBangTon.PanelFooter.SuspendLayout()
        Me.btnInBangTon.PanelOptions.SuspendLayout()
        Me.btnInBangTon.SuspendLayout()
        Me.pantongtien.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.dgvchitietton, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnCapNhatTon.ExPanel.SuspendLayout()
        Me.btnCapNhatTon.SuspendLayout()
        Me.pantaojob.SuspendLayout()
        CType(Me.dgvTonKho, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panChitietTonKho.SuspendLayout()
        CType(Me.dtgchuaxuat, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.palthongtinkhac.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.FlatTab_Main.SuspendLayout()
        Me.TabTraCuuTon.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.TabTraCuuThau.SuspendLayout()
        Me.Palchitiet.SuspendLayout()
        CType(Me.dtgchitietthau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PalChucNang.SuspendLayout()
        Me.BtnTab2In.ExPanel.SuspendLayout()
        Me.BtnTab2In.FlowPanelCheck.SuspendLayout()
        Me.BtnTab2In.FlowPanelSettings.SuspendLayout()
        Me.BtnTab2In.PanelFooter.SuspendLayout()
        Me.BtnTab2In.PanelOptions.SuspendLayout()
        Me.BtnTab2In.SuspendLayout()
        Me.PalFilter.SuspendLayout()
        Me.PalDm.SuspendLayout()
        CType(Me.dtgdmloaidv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pandskk
        '
        Me.pandskk.Controls.Add(Me.dgvDSKK)
        Me.pandskk.Controls.Add(Me.grsLocKho)
        Me.pandskk.Controls.Add(Me.labvachngandskk)
        Me.pandskk.Controls.Add(Me.PalChucNangKhac)
        Me.pandskk.Dock = System.Windows.Forms.DockStyle.Left
        Me.pandskk.Location = New System.Drawing.Point(0, 0)
        Me.pandskk.Name = "pandskk"
        Me.pandskk.Size = New System.Drawing.Size(273, 637)
        Me.pandskk.TabIndex = 2
        '
        'dgvDSKK
        '
        Me.dgvDSKK.AllowUserToAddRows = False
        Me.dgvDSKK.AllowUserToDeleteRows = False
        Me.dgvDSKK.AllowUserToResizeRows = False
        Me.dgvDSKK.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDSKK.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDSKK.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDSKK.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcDSKKmakk, Me.dgvcDSKKtenkk})
        Me.dgvDSKK.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDSKK.EnableHeadersVisualStyles = False
        Me.dgvDSKK.Location = New System.Drawing.Point(0, 0)
        Me.dgvDSKK.MultiSelect = False
        Me.dgvDSKK.Name = "dgvDSKK"
        Me.dgvDSKK.ReadOnly = True
        Me.dgvDSKK.RowHeadersVisible = False
        Me.dgvDSKK.Size = New System.Drawing.Size(271, 563)
        Me.dgvDSKK.TabIndex = 2
        '
        'dgvcDSKKmakk
        '
        Me.dgvcDSKKmakk.DataPropertyName = "makk"
        Me.dgvcDSKKmakk.HeaderText = "Mã"
        Me.dgvcDSKKmakk.Name = "dgvcDSKKmakk"
        Me.dgvcDSKKmakk.ReadOnly = True
        Me.dgvcDSKKmakk.ToolTipText = "Mã khoa/Kho"
        Me.dgvcDSKKmakk.Width = 50
        '
        'dgvcDSKKtenkk
        '
        Me.dgvcDSKKtenkk.DataPropertyName = "tenkk"
        Me.dgvcDSKKtenkk.HeaderText = "Tên Kho"
        Me.dgvcDSKKtenkk.Name = "dgvcDSKKtenkk"
        Me.dgvcDSKKtenkk.ReadOnly = True
        Me.dgvcDSKKtenkk.Width = 250
        '
        'grsLocKho
        '
        Me.grsLocKho.BackColor = System.Drawing.SystemColors.Window
        Me.grsLocKho.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grsLocKho.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsLocKho.Location = New System.Drawing.Point(0, 563)
        Me.grsLocKho.Name = "grsLocKho"
        Me.grsLocKho.SetGridCurrentCell = False
        Me.grsLocKho.Size = New System.Drawing.Size(271, 22)
        Me.grsLocKho.TabIndex = 3
        Me.grsLocKho.TargetColumns = "makk, tenkk, sapxep"
        Me.grsLocKho.WatermarkText = "Lọc kho..."
        '
        'labvachngandskk
        '
        Me.labvachngandskk.BackColor = System.Drawing.Color.DarkGray
        Me.labvachngandskk.Dock = System.Windows.Forms.DockStyle.Right
        Me.labvachngandskk.Location = New System.Drawing.Point(271, 0)
        Me.labvachngandskk.Name = "labvachngandskk"
        Me.labvachngandskk.Size = New System.Drawing.Size(2, 585)
        Me.labvachngandskk.TabIndex = 4
        Me.labvachngandskk.Text = "Label1"
        '
        'PalChucNangKhac
        '
        Me.PalChucNangKhac.Controls.Add(Me.chklaycaton)
        Me.PalChucNangKhac.Controls.Add(Me.chkLayhangSuDung)
        Me.PalChucNangKhac.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PalChucNangKhac.Location = New System.Drawing.Point(0, 585)
        Me.PalChucNangKhac.Name = "PalChucNangKhac"
        Me.PalChucNangKhac.Size = New System.Drawing.Size(273, 52)
        Me.PalChucNangKhac.TabIndex = 5
        '
        'chklaycaton
        '
        Me.chklaycaton.AutoSize = True
        Me.chklaycaton.CheckedNumber = 0
        Me.chklaycaton.Location = New System.Drawing.Point(3, 28)
        Me.chklaycaton.Name = "chklaycaton"
        Me.chklaycaton.Size = New System.Drawing.Size(185, 20)
        Me.chklaycaton.TabIndex = 185
        Me.chklaycaton.Text = "Xem hàng hết tồn có cơ số "
        Me.chklaycaton.UseVisualStyleBackColor = True
        '
        'chkLayhangSuDung
        '
        Me.chkLayhangSuDung.AutoSize = True
        Me.chkLayhangSuDung.Location = New System.Drawing.Point(4, 6)
        Me.chkLayhangSuDung.Name = "chkLayhangSuDung"
        Me.chkLayhangSuDung.Size = New System.Drawing.Size(178, 20)
        Me.chkLayhangSuDung.TabIndex = 0
        Me.chkLayhangSuDung.Text = "lấy tồn kho >0 và cơ số >0"
        Me.chkLayhangSuDung.UseVisualStyleBackColor = True
        '
        'cboLoaikk
        '
        Me.cboLoaikk.Dock = System.Windows.Forms.DockStyle.Left
        Me.cboLoaikk.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLoaikk.FormattingEnabled = True
        Me.cboLoaikk.Location = New System.Drawing.Point(0, 0)
        Me.cboLoaikk.LrDinhDangTieuDe = "tenloaikk|H=Tên|W=FILL"
        Me.cboLoaikk.LrHienTimKiem = False
        Me.cboLoaikk.LrKichThuocLuoi = New System.Drawing.Size(273, 133)
        Me.cboLoaikk.Name = "cboLoaikk"
        Me.cboLoaikk.SelectedItem = Nothing
        Me.cboLoaikk.Size = New System.Drawing.Size(271, 24)
        Me.cboLoaikk.TabIndex = 1
        '
        'panCTTonTuyChonLoad
        '
        Me.panCTTonTuyChonLoad.Controls.Add(Me.cbothangap)
        Me.panCTTonTuyChonLoad.Controls.Add(Me.chkdgvtonkhomultiselect)
        Me.panCTTonTuyChonLoad.Controls.Add(Me.btnLamTuoi)
        Me.panCTTonTuyChonLoad.Controls.Add(Me.extbtnloc)
        Me.panCTTonTuyChonLoad.Controls.Add(Me.Panel5)
        Me.panCTTonTuyChonLoad.Controls.Add(Me.chkxemtonghop)
        Me.panCTTonTuyChonLoad.Controls.Add(Me.chkXemLoHan)
        Me.panCTTonTuyChonLoad.Controls.Add(Me.cbodoituonglaygia)
        Me.panCTTonTuyChonLoad.Controls.Add(Me.cbodieukien)
        Me.panCTTonTuyChonLoad.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panCTTonTuyChonLoad.Location = New System.Drawing.Point(271, 0)
        Me.panCTTonTuyChonLoad.Name = "panCTTonTuyChonLoad"
        Me.panCTTonTuyChonLoad.Padding = New System.Windows.Forms.Padding(1)
        Me.panCTTonTuyChonLoad.Size = New System.Drawing.Size(1194, 28)
        Me.panCTTonTuyChonLoad.TabIndex = 3
        '
        'cbothangap
        '
        Me.cbothangap.FormattingEnabled = True
        Me.cbothangap.Location = New System.Drawing.Point(616, 1)
        Me.cbothangap.Name = "cbothangap"
        Me.cbothangap.Size = New System.Drawing.Size(122, 24)
        Me.cbothangap.TabIndex = 13
        '
        'chkdgvtonkhomultiselect
        '
        Me.chkdgvtonkhomultiselect.AutoSize = True
        Me.chkdgvtonkhomultiselect.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkdgvtonkhomultiselect.Location = New System.Drawing.Point(833, 1)
        Me.chkdgvtonkhomultiselect.Name = "chkdgvtonkhomultiselect"
        Me.chkdgvtonkhomultiselect.Size = New System.Drawing.Size(126, 26)
        Me.chkdgvtonkhomultiselect.TabIndex = 12
        Me.chkdgvtonkhomultiselect.Text = "Chọn nhiều dòng"
        Me.ttInfo.SetToolTip(Me.chkdgvtonkhomultiselect, "Chọn nhiều dòng")
        Me.chkdgvtonkhomultiselect.UseVisualStyleBackColor = True
        '
        'btnLamTuoi
        '
        Me.btnLamTuoi.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnLamTuoi.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLamTuoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLamTuoi.Image = Global.My.Resources.Resources.Refresh
        Me.btnLamTuoi.Location = New System.Drawing.Point(586, 1)
        Me.btnLamTuoi.Name = "btnLamTuoi"
        Me.btnLamTuoi.Size = New System.Drawing.Size(24, 26)
        Me.btnLamTuoi.TabIndex = 5
        Me.btnLamTuoi.TabStop = False
        Me.btnLamTuoi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLamTuoi.UseVisualStyleBackColor = True
        '
        'extbtnloc
        '
        Me.extbtnloc.Dock = System.Windows.Forms.DockStyle.Left
        Me.extbtnloc.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.extbtnloc.ExPanel.Controls.Add(Me.chknhomtheoloaidv)
        Me.extbtnloc.ExPanel.Controls.Add(Me.chkxemchitiet)
        Me.extbtnloc.ExPanel.Controls.Add(Me.chktracuuDLBaoCao)
        Me.extbtnloc.ExPanel.Controls.Add(Me.grlockhoaxuat)
        Me.extbtnloc.ExPanel.Controls.Add(Me.chkthuoctyle)
        Me.extbtnloc.ExPanel.Controls.Add(Me.chkXemNXT)
        Me.extbtnloc.ExPanel.Controls.Add(Me.multinhomthuoc)
        Me.extbtnloc.ExPanel.Controls.Add(Me.Label7)
        Me.extbtnloc.ExPanel.Controls.Add(Me.multiloaidichvu)
        Me.extbtnloc.ExPanel.Controls.Add(Me.Label6)
        Me.extbtnloc.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.extbtnloc.ExPanel.Location = New System.Drawing.Point(802, 55)
        Me.extbtnloc.ExPanel.Name = "ExPanel"
        Me.extbtnloc.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.extbtnloc.ExPanel.Size = New System.Drawing.Size(305, 246)
        Me.extbtnloc.ExPanel.TabIndex = 0
        Me.extbtnloc.ExPanelSize = New System.Drawing.Size(305, 246)
        Me.extbtnloc.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.extbtnloc.Location = New System.Drawing.Point(527, 1)
        Me.extbtnloc.Name = "extbtnloc"
        Me.extbtnloc.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.extbtnloc.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.extbtnloc.Size = New System.Drawing.Size(59, 26)
        Me.extbtnloc.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.extbtnloc.TabIndex = 6
        Me.extbtnloc.Text = "Lọc..."
        Me.extbtnloc.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'chknhomtheoloaidv
        '
        Me.chknhomtheoloaidv.AutoSize = True
        Me.chknhomtheoloaidv.CheckedNumber = 0
        Me.chknhomtheoloaidv.Location = New System.Drawing.Point(4, 189)
        Me.chknhomtheoloaidv.Name = "chknhomtheoloaidv"
        Me.chknhomtheoloaidv.Size = New System.Drawing.Size(161, 20)
        Me.chknhomtheoloaidv.TabIndex = 184
        Me.chknhomtheoloaidv.Text = "Nhóm theo loại dịch vụ"
        Me.chknhomtheoloaidv.UseVisualStyleBackColor = True
        '
        'chkxemchitiet
        '
        Me.chkxemchitiet.AutoSize = True
        Me.chkxemchitiet.CheckedNumber = 0
        Me.chkxemchitiet.Location = New System.Drawing.Point(4, 215)
        Me.chkxemchitiet.Name = "chkxemchitiet"
        Me.chkxemchitiet.Size = New System.Drawing.Size(161, 20)
        Me.chkxemchitiet.TabIndex = 184
        Me.chkxemchitiet.Text = "Xem chi tiết chưa duyệt"
        Me.chkxemchitiet.UseVisualStyleBackColor = True
        '
        'chktracuuDLBaoCao
        '
        Me.chktracuuDLBaoCao.AutoSize = True
        Me.chktracuuDLBaoCao.Checked = True
        Me.chktracuuDLBaoCao.CheckedNumber = 1
        Me.chktracuuDLBaoCao.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chktracuuDLBaoCao.Location = New System.Drawing.Point(4, 163)
        Me.chktracuuDLBaoCao.Name = "chktracuuDLBaoCao"
        Me.chktracuuDLBaoCao.Size = New System.Drawing.Size(194, 20)
        Me.chktracuuDLBaoCao.TabIndex = 184
        Me.chktracuuDLBaoCao.Text = "Xem tồn trên dữ liệu báo cáo"
        Me.ttInfo.SetToolTip(Me.chktracuuDLBaoCao, "Ctrl+click :Lưu lại thiết lập")
        Me.chktracuuDLBaoCao.UseVisualStyleBackColor = True
        '
        'grlockhoaxuat
        '
        Me.grlockhoaxuat.Controls.Add(Me.chkloccamxuat)
        Me.grlockhoaxuat.Controls.Add(Me.chklocbocamxuat)
        Me.grlockhoaxuat.Location = New System.Drawing.Point(2, 63)
        Me.grlockhoaxuat.Name = "grlockhoaxuat"
        Me.grlockhoaxuat.Size = New System.Drawing.Size(302, 51)
        Me.grlockhoaxuat.TabIndex = 183
        Me.grlockhoaxuat.TabStop = False
        Me.grlockhoaxuat.Text = "Lọc khóa xuất"
        '
        'chkloccamxuat
        '
        Me.chkloccamxuat.AutoSize = True
        Me.chkloccamxuat.Location = New System.Drawing.Point(4, 24)
        Me.chkloccamxuat.Name = "chkloccamxuat"
        Me.chkloccamxuat.Size = New System.Drawing.Size(84, 20)
        Me.chkloccamxuat.TabIndex = 10
        Me.chkloccamxuat.Text = "Khóa xuất"
        Me.ttInfo.SetToolTip(Me.chkloccamxuat, "Lọc lấy chi tiết bị cấm xuất")
        Me.chkloccamxuat.UseVisualStyleBackColor = True
        '
        'chklocbocamxuat
        '
        Me.chklocbocamxuat.AutoSize = True
        Me.chklocbocamxuat.Location = New System.Drawing.Point(156, 24)
        Me.chklocbocamxuat.Name = "chklocbocamxuat"
        Me.chklocbocamxuat.Size = New System.Drawing.Size(128, 20)
        Me.chklocbocamxuat.TabIndex = 182
        Me.chklocbocamxuat.Text = "Lọc bỏ Khóa xuất"
        Me.ttInfo.SetToolTip(Me.chklocbocamxuat, "Lọc bỏ chi tiết tồn đã bị cấm xuất")
        Me.chklocbocamxuat.UseVisualStyleBackColor = True
        '
        'chkthuoctyle
        '
        Me.chkthuoctyle.AutoSize = True
        Me.chkthuoctyle.Location = New System.Drawing.Point(4, 118)
        Me.chkthuoctyle.Name = "chkthuoctyle"
        Me.chkthuoctyle.Size = New System.Drawing.Size(56, 20)
        Me.chkthuoctyle.TabIndex = 11
        Me.chkthuoctyle.Text = "Tỷ lệ"
        Me.ttInfo.SetToolTip(Me.chkthuoctyle, "Lọc thuốc vật tư có khai báo tỷ lệ")
        Me.chkthuoctyle.UseVisualStyleBackColor = True
        '
        'chkXemNXT
        '
        Me.chkXemNXT.AutoSize = True
        Me.chkXemNXT.CheckedNumber = 0
        Me.chkXemNXT.Location = New System.Drawing.Point(4, 140)
        Me.chkXemNXT.Name = "chkXemNXT"
        Me.chkXemNXT.Size = New System.Drawing.Size(145, 20)
        Me.chkXemNXT.TabIndex = 181
        Me.chkXemNXT.Text = "Xem Nhập Xuất Tồn"
        Me.chkXemNXT.UseVisualStyleBackColor = True
        '
        'multinhomthuoc
        '
        Me.multinhomthuoc.AutoText = False
        Me.multinhomthuoc.GridSearchTargetColums = ""
        Me.multinhomthuoc.Location = New System.Drawing.Point(92, 31)
        Me.multinhomthuoc.Name = "multinhomthuoc"
        Me.multinhomthuoc.Size = New System.Drawing.Size(208, 26)
        Me.multinhomthuoc.TabIndex = 179
        Me.multinhomthuoc.Text = "Nhóm thuốc"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.BackColor = System.Drawing.SystemColors.Control
        Me.Label7.Location = New System.Drawing.Point(4, 36)
        Me.Label7.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(81, 16)
        Me.Label7.TabIndex = 180
        Me.Label7.Text = "Nhóm thuốc:"
        '
        'multiloaidichvu
        '
        Me.multiloaidichvu.AutoText = False
        Me.multiloaidichvu.GridSearchTargetColums = ""
        Me.multiloaidichvu.Location = New System.Drawing.Point(92, 3)
        Me.multiloaidichvu.Name = "multiloaidichvu"
        Me.multiloaidichvu.Size = New System.Drawing.Size(208, 26)
        Me.multiloaidichvu.TabIndex = 177
        Me.multiloaidichvu.Text = "Loại dịch vụ"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.BackColor = System.Drawing.SystemColors.Control
        Me.Label6.Location = New System.Drawing.Point(4, 7)
        Me.Label6.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(70, 16)
        Me.Label6.TabIndex = 178
        Me.Label6.Text = "Danh mục:"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel4)
        Me.Panel5.Controls.Add(Me.Panel3)
        Me.Panel5.Controls.Add(Me.Panel2)
        Me.Panel5.Controls.Add(Me.Panel1)
        Me.Panel5.Controls.Add(Me.Panel9)
        Me.Panel5.Controls.Add(Me.Panel8)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel5.Location = New System.Drawing.Point(959, 1)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(234, 26)
        Me.Panel5.TabIndex = 3
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.chkhandung_0)
        Me.Panel4.Controls.Add(Me.Picred)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(191, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(39, 26)
        Me.Panel4.TabIndex = 2
        Me.ttInfo.SetToolTip(Me.Panel4, "Hết hạn sử dụng")
        '
        'chkhandung_0
        '
        Me.chkhandung_0.AutoSize = True
        Me.chkhandung_0.Location = New System.Drawing.Point(4, 5)
        Me.chkhandung_0.Name = "chkhandung_0"
        Me.chkhandung_0.Size = New System.Drawing.Size(15, 14)
        Me.chkhandung_0.TabIndex = 6
        Me.chkhandung_0.UseVisualStyleBackColor = True
        '
        'Picred
        '
        Me.Picred.BackColor = System.Drawing.Color.Red
        Me.Picred.Location = New System.Drawing.Point(22, 1)
        Me.Picred.Name = "Picred"
        Me.Picred.Size = New System.Drawing.Size(16, 21)
        Me.Picred.TabIndex = 1
        Me.Picred.TabStop = False
        Me.ttInfo.SetToolTip(Me.Picred, "Hết hạn sử dụng")
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.chkhandung_1)
        Me.Panel3.Controls.Add(Me.PicPurple)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel3.Location = New System.Drawing.Point(154, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(37, 26)
        Me.Panel3.TabIndex = 2
        Me.ttInfo.SetToolTip(Me.Panel3, "Hạn sử dụng ít hơn 1 tháng")
        '
        'chkhandung_1
        '
        Me.chkhandung_1.AutoSize = True
        Me.chkhandung_1.Location = New System.Drawing.Point(4, 5)
        Me.chkhandung_1.Name = "chkhandung_1"
        Me.chkhandung_1.Size = New System.Drawing.Size(15, 14)
        Me.chkhandung_1.TabIndex = 7
        Me.chkhandung_1.UseVisualStyleBackColor = True
        '
        'PicPurple
        '
        Me.PicPurple.BackColor = System.Drawing.Color.Purple
        Me.PicPurple.Location = New System.Drawing.Point(20, 1)
        Me.PicPurple.Name = "PicPurple"
        Me.PicPurple.Size = New System.Drawing.Size(16, 21)
        Me.PicPurple.TabIndex = 1
        Me.PicPurple.TabStop = False
        Me.ttInfo.SetToolTip(Me.PicPurple, "Hạn sử dụng ít hơn 1 tháng")
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.chkhandung_3)
        Me.Panel2.Controls.Add(Me.PicOrange)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(116, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(38, 26)
        Me.Panel2.TabIndex = 2
        Me.ttInfo.SetToolTip(Me.Panel2, "Hạn sử dụng ít hơn 3 tháng")
        '
        'chkhandung_3
        '
        Me.chkhandung_3.AutoSize = True
        Me.chkhandung_3.Location = New System.Drawing.Point(4, 5)
        Me.chkhandung_3.Name = "chkhandung_3"
        Me.chkhandung_3.Size = New System.Drawing.Size(15, 14)
        Me.chkhandung_3.TabIndex = 8
        Me.chkhandung_3.UseVisualStyleBackColor = True
        '
        'PicOrange
        '
        Me.PicOrange.BackColor = System.Drawing.Color.Orange
        Me.PicOrange.Location = New System.Drawing.Point(21, 1)
        Me.PicOrange.Name = "PicOrange"
        Me.PicOrange.Size = New System.Drawing.Size(16, 21)
        Me.PicOrange.TabIndex = 1
        Me.PicOrange.TabStop = False
        Me.ttInfo.SetToolTip(Me.PicOrange, "Hạn sử dụng ít hơn 3 tháng")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.chkhandung_6)
        Me.Panel1.Controls.Add(Me.PicBlue)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(78, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(38, 26)
        Me.Panel1.TabIndex = 2
        Me.ttInfo.SetToolTip(Me.Panel1, "Hạn sử dụng ít hơn 6 tháng")
        '
        'chkhandung_6
        '
        Me.chkhandung_6.AutoSize = True
        Me.chkhandung_6.Location = New System.Drawing.Point(4, 5)
        Me.chkhandung_6.Name = "chkhandung_6"
        Me.chkhandung_6.Size = New System.Drawing.Size(15, 14)
        Me.chkhandung_6.TabIndex = 9
        Me.chkhandung_6.UseVisualStyleBackColor = True
        '
        'PicBlue
        '
        Me.PicBlue.BackColor = System.Drawing.Color.Blue
        Me.PicBlue.Location = New System.Drawing.Point(21, 1)
        Me.PicBlue.Name = "PicBlue"
        Me.PicBlue.Size = New System.Drawing.Size(16, 21)
        Me.PicBlue.TabIndex = 1
        Me.PicBlue.TabStop = False
        Me.ttInfo.SetToolTip(Me.PicBlue, "Hạn sử dụng ít hơn 6 tháng")
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.Picgray)
        Me.Panel9.Controls.Add(Me.chkhandung_7)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel9.Location = New System.Drawing.Point(39, 0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(39, 26)
        Me.Panel9.TabIndex = 4
        Me.ttInfo.SetToolTip(Me.Panel9, "Hết hạn sử dụng")
        '
        'Picgray
        '
        Me.Picgray.BackColor = System.Drawing.Color.SlateGray
        Me.Picgray.Location = New System.Drawing.Point(22, 1)
        Me.Picgray.Name = "Picgray"
        Me.Picgray.Size = New System.Drawing.Size(16, 21)
        Me.Picgray.TabIndex = 1
        Me.Picgray.TabStop = False
        Me.ttInfo.SetToolTip(Me.Picgray, "Hạn sử dụng ít hơn 9 tháng")
        '
        'chkhandung_7
        '
        Me.chkhandung_7.AutoSize = True
        Me.chkhandung_7.Location = New System.Drawing.Point(4, 5)
        Me.chkhandung_7.Name = "chkhandung_7"
        Me.chkhandung_7.Size = New System.Drawing.Size(15, 14)
        Me.chkhandung_7.TabIndex = 6
        Me.chkhandung_7.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.chkhandung_8)
        Me.Panel8.Controls.Add(Me.Picgreen)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel8.Location = New System.Drawing.Point(0, 0)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(39, 26)
        Me.Panel8.TabIndex = 3
        Me.ttInfo.SetToolTip(Me.Panel8, "Hết hạn sử dụng")
        '
        'chkhandung_8
        '
        Me.chkhandung_8.AutoSize = True
        Me.chkhandung_8.Location = New System.Drawing.Point(4, 5)
        Me.chkhandung_8.Name = "chkhandung_8"
        Me.chkhandung_8.Size = New System.Drawing.Size(15, 14)
        Me.chkhandung_8.TabIndex = 6
        Me.chkhandung_8.UseVisualStyleBackColor = True
        '
        'Picgreen
        '
        Me.Picgreen.BackColor = System.Drawing.Color.Green
        Me.Picgreen.Location = New System.Drawing.Point(22, 1)
        Me.Picgreen.Name = "Picgreen"
        Me.Picgreen.Size = New System.Drawing.Size(16, 21)
        Me.Picgreen.TabIndex = 1
        Me.Picgreen.TabStop = False
        Me.ttInfo.SetToolTip(Me.Picgreen, "Hạn sử dụng ít hơn 12 tháng")
        '
        'chkxemtonghop
        '
        Me.chkxemtonghop.AutoSize = True
        Me.chkxemtonghop.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkxemtonghop.Location = New System.Drawing.Point(419, 1)
        Me.chkxemtonghop.Name = "chkxemtonghop"
        Me.chkxemtonghop.Size = New System.Drawing.Size(108, 26)
        Me.chkxemtonghop.TabIndex = 4
        Me.chkxemtonghop.Text = "Xem tổng hợp"
        Me.chkxemtonghop.UseVisualStyleBackColor = True
        '
        'chkXemLoHan
        '
        Me.chkXemLoHan.AutoSize = True
        Me.chkXemLoHan.Checked = True
        Me.chkXemLoHan.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkXemLoHan.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkXemLoHan.Location = New System.Drawing.Point(327, 1)
        Me.chkXemLoHan.Name = "chkXemLoHan"
        Me.chkXemLoHan.Size = New System.Drawing.Size(92, 26)
        Me.chkXemLoHan.TabIndex = 3
        Me.chkXemLoHan.Text = "Xem lô hạn"
        Me.chkXemLoHan.UseVisualStyleBackColor = True
        '
        'cbodoituonglaygia
        '
        Me.cbodoituonglaygia.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbodoituonglaygia.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbodoituonglaygia.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbodoituonglaygia.FormattingEnabled = True
        Me.cbodoituonglaygia.Items.AddRange(New Object() {"Chỉ hiện hàng còn tồn", "Chỉ hiện hàng hết tồn", "Chỉ hiện hàng kê quá tồn"})
        Me.cbodoituonglaygia.Location = New System.Drawing.Point(191, 1)
        Me.cbodoituonglaygia.Name = "cbodoituonglaygia"
        Me.cbodoituonglaygia.Size = New System.Drawing.Size(136, 24)
        Me.cbodoituonglaygia.TabIndex = 2
        Me.ttInfo.SetToolTip(Me.cbodoituonglaygia, "Chọn đối tượng lấy giá")
        '
        'cbodieukien
        '
        Me.cbodieukien.Dock = System.Windows.Forms.DockStyle.Left
        Me.cbodieukien.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbodieukien.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cbodieukien.FormattingEnabled = True
        Me.cbodieukien.Items.AddRange(New Object() {"Chỉ hiện hàng còn tồn", "Chỉ hiện hàng hết tồn", "Chỉ hiện hàng kê quá tồn", "Hàng hóa không sử dụng", "Tất cả danh mục"})
        Me.cbodieukien.Location = New System.Drawing.Point(1, 1)
        Me.cbodieukien.Name = "cbodieukien"
        Me.cbodieukien.Size = New System.Drawing.Size(190, 24)
        Me.cbodieukien.TabIndex = 1
        Me.ttInfo.SetToolTip(Me.cbodieukien, "Chọn điều kiện tra cứu")
        '
        'panbtnAll
        '
        Me.panbtnAll.Controls.Add(Me.btnInBangTon)
        Me.panbtnAll.Controls.Add(Me.pantongtien)
        Me.panbtnAll.Controls.Add(Me.Panel6)
        Me.panbtnAll.Controls.Add(Me.btnCapNhatTon)
        Me.panbtnAll.Controls.Add(Me.btnToExcel)
        Me.panbtnAll.Controls.Add(Me.btnThoat)
        Me.panbtnAll.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panbtnAll.Location = New System.Drawing.Point(273, 585)
        Me.panbtnAll.Name = "panbtnAll"
        Me.panbtnAll.Size = New System.Drawing.Size(1192, 52)
        Me.panbtnAll.TabIndex = 4
        '
        'btnInBangTon
        '
        Me.btnInBangTon.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInBangTon.BoQuaCacMauInLoi = True
        '
        'btnInBangTon.CheckInLuon
        '
        Me.btnInBangTon.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInBangTon.CheckInLuon.AutoSize = True
        Me.btnInBangTon.CheckInLuon.Location = New System.Drawing.Point(73, 5)
        Me.btnInBangTon.CheckInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInBangTon.CheckInLuon.Name = "ChkInLuon"
        Me.btnInBangTon.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInBangTon.CheckInLuon.TabIndex = 0
        Me.btnInBangTon.CheckInLuon.Text = "In &luôn"
        Me.btnInBangTon.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnInBangTon.CheckMacDinh
        '
        Me.btnInBangTon.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInBangTon.CheckMacDinh.AutoSize = True
        Me.btnInBangTon.CheckMacDinh.Location = New System.Drawing.Point(137, 5)
        Me.btnInBangTon.CheckMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInBangTon.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInBangTon.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInBangTon.CheckMacDinh.TabIndex = 0
        Me.btnInBangTon.CheckMacDinh.Text = "&Mặc định"
        Me.btnInBangTon.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInBangTon.chkInLuon = Me.btnInBangTon.CheckInLuon
        '
        'btnInBangTon.ExPanel
        '
        Me.btnInBangTon.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInBangTon.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInBangTon.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnInBangTon.ExPanel.Name = "ExPanel"
        Me.btnInBangTon.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInBangTon.ExPanel.TabIndex = 0
        '
        'btnInBangTon.FlowPanelCheck
        '
        Me.btnInBangTon.FlowPanelCheck.AutoSize = True
        Me.btnInBangTon.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInBangTon.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInBangTon.FlowPanelCheck.Location = New System.Drawing.Point(158, 0)
        Me.btnInBangTon.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInBangTon.FlowPanelCheck.Size = New System.Drawing.Size(217, 26)
        Me.btnInBangTon.FlowPanelCheck.TabIndex = 0
        Me.btnInBangTon.FlowPanelCheck.WrapContents = False
        '
        'btnInBangTon.FlowPanelSettings
        '
        Me.btnInBangTon.FlowPanelSettings.AutoSize = True
        Me.btnInBangTon.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInBangTon.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInBangTon.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInBangTon.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInBangTon.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnInBangTon.FlowPanelSettings.TabIndex = 0
        Me.btnInBangTon.FlowPanelSettings.WrapContents = False
        Me.btnInBangTon.Image = Global.My.Resources.Resources.Print
        Me.btnInBangTon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInBangTon.KeyMauIn = "InDuocBangTon"
        Me.btnInBangTon.KeyMIni = "btnInDuocBangTon"
        '
        'btnInBangTon.LinkLeGiay
        '
        Me.btnInBangTon.LinkLeGiay.AutoSize = True
        Me.btnInBangTon.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInBangTon.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInBangTon.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInBangTon.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInBangTon.LinkLeGiay.TabIndex = 0
        Me.btnInBangTon.LinkLeGiay.TabStop = True
        Me.btnInBangTon.LinkLeGiay.Text = "LG"
        '
        'btnInBangTon.LinkLichSu
        '
        Me.btnInBangTon.LinkLichSu.AutoSize = True
        Me.btnInBangTon.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInBangTon.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInBangTon.LinkLichSu.Name = "LblLichSu"
        Me.btnInBangTon.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInBangTon.LinkLichSu.TabIndex = 0
        Me.btnInBangTon.LinkLichSu.TabStop = True
        Me.btnInBangTon.LinkLichSu.Text = "LS"
        '
        'btnInBangTon.LinkThietLap
        '
        Me.btnInBangTon.LinkThietLap.AutoSize = True
        Me.btnInBangTon.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInBangTon.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInBangTon.LinkThietLap.Name = "LblThietLap"
        Me.btnInBangTon.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInBangTon.LinkThietLap.TabIndex = 0
        Me.btnInBangTon.LinkThietLap.TabStop = True
        Me.btnInBangTon.LinkThietLap.Text = "TL"
        Me.btnInBangTon.Location = New System.Drawing.Point(929, 19)
        Me.btnInBangTon.MacDinhInTatCaMau = True
        Me.btnInBangTon.Name = "btnInBangTon"
        '
        'btnInBangTon.PanelFooter
        '
        Me.btnInBangTon.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnInBangTon.PanelFooter.Name = "PnlFooter"
        Me.btnInBangTon.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInBangTon.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.btnInBangTon.PanelFooter.TabIndex = 0
        '
        'btnInBangTon.PanelHeader
        '
        Me.btnInBangTon.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInBangTon.PanelHeader.Name = "PnlHeader"
        Me.btnInBangTon.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInBangTon.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInBangTon.PanelHeader.TabIndex = 0
        '
        'btnInBangTon.PanelLeft
        '
        Me.btnInBangTon.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInBangTon.PanelLeft.Name = "PnlLeft"
        Me.btnInBangTon.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInBangTon.PanelLeft.TabIndex = 0
        '
        'btnInBangTon.PanelOptions
        '
        Me.btnInBangTon.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInBangTon.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInBangTon.PanelOptions.Name = "PnlOptions"
        Me.btnInBangTon.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInBangTon.PanelOptions.TabIndex = 0
        '
        'btnInBangTon.PanelRight
        '
        Me.btnInBangTon.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInBangTon.PanelRight.Name = "PnlRight"
        Me.btnInBangTon.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInBangTon.PanelRight.TabIndex = 1
        Me.btnInBangTon.PhkSQLDefault = resources.GetString("btnInBangTon.PhkSQLDefault")
        Me.btnInBangTon.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInBangTon.PopupAutoHide = LrSystemCore.PopupAutoHides.ByMouse
        Me.btnInBangTon.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInBangTon.ShowPopupDirection = LrSystemCore.ShowPopupDirections.ToTop
        Me.btnInBangTon.Size = New System.Drawing.Size(84, 30)
        Me.btnInBangTon.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnInBangTon.TabIndex = 14
        Me.btnInBangTon.TabStop = False
        Me.btnInBangTon.Text = "&In (F9)"
        Me.btnInBangTon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pantongtien
        '
        Me.pantongtien.Controls.Add(Me.txttongtienxuat)
        Me.pantongtien.Controls.Add(Me.Label1)
        Me.pantongtien.Controls.Add(Me.txttongtiennhap)
        Me.pantongtien.Controls.Add(Me.Label5)
        Me.pantongtien.Dock = System.Windows.Forms.DockStyle.Left
        Me.pantongtien.Location = New System.Drawing.Point(430, 0)
        Me.pantongtien.Name = "pantongtien"
        Me.pantongtien.Size = New System.Drawing.Size(279, 52)
        Me.pantongtien.TabIndex = 1
        '
        'txttongtienxuat
        '
        Me.txttongtienxuat.BackColor = System.Drawing.Color.White
        Me.txttongtienxuat.ForeColor = System.Drawing.Color.Red
        Me.txttongtienxuat.Location = New System.Drawing.Point(107, 27)
        Me.txttongtienxuat.LrBatBuoc = False
        Me.txttongtienxuat.LrKichThuocLuoi = New System.Drawing.Size(172, 133)
        Me.txttongtienxuat.LrMoiNhat = False
        Me.txttongtienxuat.LrNhapTuDo = True
        Me.txttongtienxuat.LrTimKhongDau = False
        Me.txttongtienxuat.LrTuDongLaynguon = False
        Me.txttongtienxuat.LrXoDeChon = False
        Me.txttongtienxuat.Name = "txttongtienxuat"
        Me.txttongtienxuat.ReadOnly = True
        Me.txttongtienxuat.Size = New System.Drawing.Size(169, 22)
        Me.txttongtienxuat.TabIndex = 3
        Me.txttongtienxuat.TabStop = False
        Me.txttongtienxuat.Tag = resources.GetObject("txttongtienxuat.Tag")
        Me.txttongtienxuat.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 30)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(93, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Tổng tiền xuất:"
        Me.ttInfo.SetToolTip(Me.Label1, "Tổng thành tiền tính theo đơn giá xuất (dự kiến)")
        '
        'txttongtiennhap
        '
        Me.txttongtiennhap.BackColor = System.Drawing.Color.White
        Me.txttongtiennhap.ForeColor = System.Drawing.Color.Red
        Me.txttongtiennhap.Location = New System.Drawing.Point(107, 3)
        Me.txttongtiennhap.LrBatBuoc = False
        Me.txttongtiennhap.LrKichThuocLuoi = New System.Drawing.Size(169, 133)
        Me.txttongtiennhap.LrMoiNhat = False
        Me.txttongtiennhap.LrNhapTuDo = True
        Me.txttongtiennhap.LrTimKhongDau = False
        Me.txttongtiennhap.LrTuDongLaynguon = False
        Me.txttongtiennhap.LrXoDeChon = False
        Me.txttongtiennhap.Name = "txttongtiennhap"
        Me.txttongtiennhap.ReadOnly = True
        Me.txttongtiennhap.Size = New System.Drawing.Size(169, 22)
        Me.txttongtiennhap.TabIndex = 1
        Me.txttongtiennhap.TabStop = False
        Me.txttongtiennhap.Tag = resources.GetObject("txttongtiennhap.Tag")
        Me.txttongtiennhap.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(99, 16)
        Me.Label5.TabIndex = 0
        Me.Label5.Text = "Tổng tiền nhập:"
        Me.ttInfo.SetToolTip(Me.Label5, "Tổng thành tiền tính theo đơn giá nhập")
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.btnThietlapkhoasoduoc)
        Me.Panel6.Controls.Add(Me.grschitietton)
        Me.Panel6.Controls.Add(Me.chkintachgiaxuat)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(125, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(305, 52)
        Me.Panel6.TabIndex = 13
        '
        'btnThietlapkhoasoduoc
        '
        Me.btnThietlapkhoasoduoc.BackColor = System.Drawing.Color.White
        Me.btnThietlapkhoasoduoc.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThietlapkhoasoduoc.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThietlapkhoasoduoc.ForeColor = System.Drawing.Color.Red
        Me.btnThietlapkhoasoduoc.Location = New System.Drawing.Point(2, 27)
        Me.btnThietlapkhoasoduoc.Name = "btnThietlapkhoasoduoc"
        Me.btnThietlapkhoasoduoc.Size = New System.Drawing.Size(100, 24)
        Me.btnThietlapkhoasoduoc.TabIndex = 11
        Me.btnThietlapkhoasoduoc.Text = "Tạo Job Khóa sổ"
        Me.ttInfo.SetToolTip(Me.btnThietlapkhoasoduoc, "Thiết lập tạo Job Khóa sổ Dược tự động")
        Me.btnThietlapkhoasoduoc.UseVisualStyleBackColor = False
        Me.btnThietlapkhoasoduoc.Visible = False
        '
        'grschitietton
        '
        Me.grschitietton.BackColor = System.Drawing.SystemColors.Window
        Me.grschitietton.DataGridView = Me.dgvchitietton
        Me.grschitietton.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grschitietton.Location = New System.Drawing.Point(2, 2)
        Me.grschitietton.Name = "grschitietton"
        Me.grschitietton.OrderingEnabled = True
        Me.grschitietton.RememberGridRow = False
        Me.grschitietton.SetGridCurrentCell = False
        Me.grschitietton.Size = New System.Drawing.Size(301, 22)
        Me.grschitietton.TabIndex = 10
        Me.grschitietton.TargetColumns = "maview, tenhh, mahh, tenhoatchat"
        Me.grschitietton.WatermarkText = "Lọc thuốc/vật tư..."
        '
        'dgvchitietton
        '
        Me.dgvchitietton.AllowUserToAddRows = False
        Me.dgvchitietton.AllowUserToDeleteRows = False
        Me.dgvchitietton.AllowUserToResizeColumns = False
        Me.dgvchitietton.AllowUserToResizeRows = False
        Me.dgvchitietton.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvchitietton.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvchitietton.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvchitietton.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvchitietton.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvchitietton.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvchitietton.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvchitietton.GridColor = System.Drawing.Color.LightGray
        Me.dgvchitietton.Location = New System.Drawing.Point(0, 0)
        Me.dgvchitietton.LrDangVaoDong = False
        Me.dgvchitietton.LrDangVaoO = False
        Me.dgvchitietton.LrDanhSoDong = False
        Me.dgvchitietton.LrHienSoDong = False
        Me.dgvchitietton.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvchitietton.MultiSelect = False
        Me.dgvchitietton.Name = "dgvchitietton"
        Me.dgvchitietton.RowHeadersWidth = 38
        Me.dgvchitietton.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvchitietton.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvchitietton.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvchitietton.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvchitietton.Size = New System.Drawing.Size(1192, 545)
        Me.dgvchitietton.TabIndex = 1
        '
        'chkintachgiaxuat
        '
        Me.chkintachgiaxuat.AutoSize = True
        Me.chkintachgiaxuat.Location = New System.Drawing.Point(188, 29)
        Me.chkintachgiaxuat.Name = "chkintachgiaxuat"
        Me.chkintachgiaxuat.Size = New System.Drawing.Size(113, 20)
        Me.chkintachgiaxuat.TabIndex = 15
        Me.chkintachgiaxuat.Text = "In tách giá xuất"
        Me.chkintachgiaxuat.UseVisualStyleBackColor = True
        '
        'btnCapNhatTon
        '
        Me.btnCapNhatTon.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnCapNhatTon.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCapNhatTon.ExPanel.Controls.Add(Me.pantaojob)
        Me.btnCapNhatTon.ExPanel.Controls.Add(Me.chkAllKho)
        Me.btnCapNhatTon.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCapNhatTon.ExPanel.Location = New System.Drawing.Point(277, 578)
        Me.btnCapNhatTon.ExPanel.Name = "ExPanel"
        Me.btnCapNhatTon.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnCapNhatTon.ExPanel.Size = New System.Drawing.Size(275, 63)
        Me.btnCapNhatTon.ExPanel.TabIndex = 0
        Me.btnCapNhatTon.ExPanelSize = New System.Drawing.Size(275, 63)
        Me.btnCapNhatTon.Image = Global.My.Resources.Resources.Refresh
        Me.btnCapNhatTon.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCapNhatTon.Location = New System.Drawing.Point(0, 0)
        Me.btnCapNhatTon.Name = "btnCapNhatTon"
        Me.btnCapNhatTon.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCapNhatTon.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCapNhatTon.Size = New System.Drawing.Size(125, 52)
        Me.btnCapNhatTon.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnCapNhatTon.TabIndex = 12
        Me.btnCapNhatTon.Text = "Cập nhật tồn"
        Me.btnCapNhatTon.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'pantaojob
        '
        Me.pantaojob.Controls.Add(Me.txtJobGio)
        Me.pantaojob.Controls.Add(Me.labJobCN)
        Me.pantaojob.Controls.Add(Me.btnTaoJobAutoTon)
        Me.pantaojob.Location = New System.Drawing.Point(2, 24)
        Me.pantaojob.Name = "pantaojob"
        Me.pantaojob.Size = New System.Drawing.Size(269, 36)
        Me.pantaojob.TabIndex = 10
        Me.pantaojob.Visible = False
        '
        'txtJobGio
        '
        Me.txtJobGio.BackColor = System.Drawing.Color.White
        Me.txtJobGio.ForeColor = System.Drawing.Color.Red
        Me.txtJobGio.Location = New System.Drawing.Point(162, 7)
        Me.txtJobGio.LrBatBuoc = False
        Me.txtJobGio.LrKichThuocLuoi = New System.Drawing.Size(235, 133)
        Me.txtJobGio.LrMoiNhat = False
        Me.txtJobGio.LrNhapTuDo = True
        Me.txtJobGio.LrTimKhongDau = False
        Me.txtJobGio.LrTuDongLaynguon = False
        Me.txtJobGio.LrXoDeChon = False
        Me.txtJobGio.Name = "txtJobGio"
        Me.txtJobGio.Size = New System.Drawing.Size(97, 22)
        Me.txtJobGio.TabIndex = 12
        Me.txtJobGio.TabStop = False
        Me.txtJobGio.Tag = resources.GetObject("txtJobGio.Tag")
        Me.txtJobGio.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ttInfo.SetToolTip(Me.txtJobGio, "Nhập giờ khởi chạy Job, định dạng HHmmss" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ví dụ: 040000 tức là Job tự động khởi ch" & _
        "ạy lúc 04 giờ 00 phút 00 giây")
        '
        'labJobCN
        '
        Me.labJobCN.AutoSize = True
        Me.labJobCN.Location = New System.Drawing.Point(100, 10)
        Me.labJobCN.Name = "labJobCN"
        Me.labJobCN.Size = New System.Drawing.Size(55, 16)
        Me.labJobCN.TabIndex = 11
        Me.labJobCN.Text = "Job giờ:"
        Me.ttInfo.SetToolTip(Me.labJobCN, "Giờ thực thi Job" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "HHmmss")
        '
        'btnTaoJobAutoTon
        '
        Me.btnTaoJobAutoTon.BackColor = System.Drawing.Color.White
        Me.btnTaoJobAutoTon.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaoJobAutoTon.ForeColor = System.Drawing.Color.Red
        Me.btnTaoJobAutoTon.Location = New System.Drawing.Point(3, 3)
        Me.btnTaoJobAutoTon.Name = "btnTaoJobAutoTon"
        Me.btnTaoJobAutoTon.Size = New System.Drawing.Size(91, 30)
        Me.btnTaoJobAutoTon.TabIndex = 9
        Me.btnTaoJobAutoTon.Text = "Tạo Job"
        Me.ttInfo.SetToolTip(Me.btnTaoJobAutoTon, "Nhấn tạo Job cập nhật tồn tự động")
        Me.btnTaoJobAutoTon.UseVisualStyleBackColor = False
        '
        'chkAllKho
        '
        Me.chkAllKho.AutoSize = True
        Me.chkAllKho.CheckedNumber = 0
        Me.chkAllKho.Location = New System.Drawing.Point(4, 4)
        Me.chkAllKho.Name = "chkAllKho"
        Me.chkAllKho.Size = New System.Drawing.Size(89, 20)
        Me.chkAllKho.TabIndex = 8
        Me.chkAllKho.Text = "Tất cả kho"
        Me.ttInfo.SetToolTip(Me.chkAllKho, "Tích cập nhật tất cả các kho")
        Me.chkAllKho.UseVisualStyleBackColor = True
        '
        'btnToExcel
        '
        Me.btnToExcel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnToExcel.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnToExcel.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnToExcel.Image = Global.My.Resources.Resources.Excel
        Me.btnToExcel.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnToExcel.Location = New System.Drawing.Point(1013, 19)
        Me.btnToExcel.Name = "btnToExcel"
        Me.btnToExcel.Size = New System.Drawing.Size(72, 30)
        Me.btnToExcel.TabIndex = 11
        Me.btnToExcel.TabStop = False
        Me.btnToExcel.Text = "Excel"
        Me.btnToExcel.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnToExcel.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1085, 19)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(107, 30)
        Me.btnThoat.TabIndex = 9
        Me.btnThoat.TabStop = False
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'dgvTonKho
        '
        Me.dgvTonKho.AllowUserToAddRows = False
        Me.dgvTonKho.AllowUserToDeleteRows = False
        Me.dgvTonKho.AllowUserToResizeRows = False
        Me.dgvTonKho.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvTonKho.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTonKho.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcTHmahh, Me.dgvcTHmaview, Me.dgvcTHtenhh, Me.dgvcTHtenhoatchat, Me.dgvcTHtendonvitinh, Me.dgvcTHtyle, Me.dgvcTHmalohandung, Me.dgvcTHlosx, Me.dgvcTHhandung, Me.dgvcTHtennhacungcap, Me.dgvcTHmakk, Me.dgvcTHxemcanhan, Me.dgvcTHstt, Me.dgvcTHtonkho, Me.dgvcTHdongia, Me.dgvcTHdongianhap, Me.dgvcTHtongton, Me.dgvcTHdake, Me.dgvcTHtonke, Me.dgvcTHcamkhoxuat, Me.dgvcTHcamkhoaxuat, Me.dgvcTHcamphongxuat, Me.dgvcTHsodangky, Me.dgvcTHquyetdinh, Me.dgvcTHnuocsanxuat, Me.dgvcTHhangsanxuat})
        Me.dgvTonKho.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvTonKho.Location = New System.Drawing.Point(0, 0)
        Me.dgvTonKho.Name = "dgvTonKho"
        Me.dgvTonKho.ReadOnly = True
        Me.dgvTonKho.Size = New System.Drawing.Size(1192, 585)
        Me.dgvTonKho.TabIndex = 0
        Me.dgvTonKho.Visible = False
        '
        'dgvcTHmahh
        '
        Me.dgvcTHmahh.DataPropertyName = "mahh"
        Me.dgvcTHmahh.Frozen = True
        Me.dgvcTHmahh.HeaderText = "Mã hh"
        Me.dgvcTHmahh.Name = "dgvcTHmahh"
        Me.dgvcTHmahh.ReadOnly = True
        Me.dgvcTHmahh.Visible = False
        Me.dgvcTHmahh.Width = 150
        '
        'dgvcTHmaview
        '
        Me.dgvcTHmaview.DataPropertyName = "maview"
        Me.dgvcTHmaview.Frozen = True
        Me.dgvcTHmaview.HeaderText = "Mã số"
        Me.dgvcTHmaview.Name = "dgvcTHmaview"
        Me.dgvcTHmaview.ReadOnly = True
        '
        'dgvcTHtenhh
        '
        Me.dgvcTHtenhh.DataPropertyName = "tenhh"
        Me.dgvcTHtenhh.Frozen = True
        Me.dgvcTHtenhh.HeaderText = "Tên thuốc/Vật tư"
        Me.dgvcTHtenhh.Name = "dgvcTHtenhh"
        Me.dgvcTHtenhh.ReadOnly = True
        Me.dgvcTHtenhh.Width = 200
        '
        'dgvcTHtenhoatchat
        '
        Me.dgvcTHtenhoatchat.DataPropertyName = "tenhoatchat"
        Me.dgvcTHtenhoatchat.HeaderText = "Hoạt chất"
        Me.dgvcTHtenhoatchat.Name = "dgvcTHtenhoatchat"
        Me.dgvcTHtenhoatchat.ReadOnly = True
        Me.dgvcTHtenhoatchat.Width = 150
        '
        'dgvcTHtendonvitinh
        '
        Me.dgvcTHtendonvitinh.DataPropertyName = "tendonvitinh"
        Me.dgvcTHtendonvitinh.HeaderText = "ĐVT"
        Me.dgvcTHtendonvitinh.Name = "dgvcTHtendonvitinh"
        Me.dgvcTHtendonvitinh.ReadOnly = True
        Me.dgvcTHtendonvitinh.Width = 80
        '
        'dgvcTHtyle
        '
        Me.dgvcTHtyle.DataPropertyName = "tyle"
        Me.dgvcTHtyle.HeaderText = "Tỷ lệ"
        Me.dgvcTHtyle.Name = "dgvcTHtyle"
        Me.dgvcTHtyle.ReadOnly = True
        Me.dgvcTHtyle.ToolTipText = "Tỷ lệ % BH thanh toán"
        Me.dgvcTHtyle.Width = 70
        '
        'dgvcTHmalohandung
        '
        Me.dgvcTHmalohandung.DataPropertyName = "malohandung"
        Me.dgvcTHmalohandung.HeaderText = "malohandung"
        Me.dgvcTHmalohandung.Name = "dgvcTHmalohandung"
        Me.dgvcTHmalohandung.ReadOnly = True
        Me.dgvcTHmalohandung.Visible = False
        '
        'dgvcTHlosx
        '
        Me.dgvcTHlosx.DataPropertyName = "losx"
        Me.dgvcTHlosx.HeaderText = "Lô SX"
        Me.dgvcTHlosx.Name = "dgvcTHlosx"
        Me.dgvcTHlosx.ReadOnly = True
        '
        'dgvcTHhandung
        '
        Me.dgvcTHhandung.DataPropertyName = "handung"
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.dgvcTHhandung.DefaultCellStyle = DataGridViewCellStyle2
        Me.dgvcTHhandung.HeaderText = "Hạn dùng"
        Me.dgvcTHhandung.Name = "dgvcTHhandung"
        Me.dgvcTHhandung.ReadOnly = True
        '
        'dgvcTHtennhacungcap
        '
        Me.dgvcTHtennhacungcap.DataPropertyName = "tennhacungcap"
        Me.dgvcTHtennhacungcap.HeaderText = "Đơn vị giao"
        Me.dgvcTHtennhacungcap.Name = "dgvcTHtennhacungcap"
        Me.dgvcTHtennhacungcap.ReadOnly = True
        '
        'dgvcTHmakk
        '
        Me.dgvcTHmakk.DataPropertyName = "makk"
        Me.dgvcTHmakk.HeaderText = "Mã kk"
        Me.dgvcTHmakk.Name = "dgvcTHmakk"
        Me.dgvcTHmakk.ReadOnly = True
        Me.dgvcTHmakk.Visible = False
        '
        'dgvcTHxemcanhan
        '
        Me.dgvcTHxemcanhan.DataPropertyName = "xemcanhan"
        Me.dgvcTHxemcanhan.HeaderText = "Xem cận hạn"
        Me.dgvcTHxemcanhan.Name = "dgvcTHxemcanhan"
        Me.dgvcTHxemcanhan.ReadOnly = True
        Me.dgvcTHxemcanhan.Visible = False
        '
        'dgvcTHstt
        '
        Me.dgvcTHstt.DataPropertyName = "stt"
        Me.dgvcTHstt.HeaderText = "STT"
        Me.dgvcTHstt.Name = "dgvcTHstt"
        Me.dgvcTHstt.ReadOnly = True
        Me.dgvcTHstt.Visible = False
        '
        'dgvcTHtonkho
        '
        Me.dgvcTHtonkho.DataPropertyName = "tonkho"
        Me.dgvcTHtonkho.HeaderText = "Tồn kho"
        Me.dgvcTHtonkho.Name = "dgvcTHtonkho"
        Me.dgvcTHtonkho.ReadOnly = True
        Me.dgvcTHtonkho.Visible = False
        '
        'dgvcTHdongia
        '
        Me.dgvcTHdongia.DataPropertyName = "dongia"
        Me.dgvcTHdongia.HeaderText = "Đơn giá"
        Me.dgvcTHdongia.Name = "dgvcTHdongia"
        Me.dgvcTHdongia.ReadOnly = True
        '
        'dgvcTHdongianhap
        '
        Me.dgvcTHdongianhap.DataPropertyName = "dongianhap"
        Me.dgvcTHdongianhap.HeaderText = "Đơn giá nhập"
        Me.dgvcTHdongianhap.Name = "dgvcTHdongianhap"
        Me.dgvcTHdongianhap.ReadOnly = True
        '
        'dgvcTHtongton
        '
        Me.dgvcTHtongton.DataPropertyName = "tongton"
        Me.dgvcTHtongton.HeaderText = "Tổng cộng"
        Me.dgvcTHtongton.Name = "dgvcTHtongton"
        Me.dgvcTHtongton.ReadOnly = True
        '
        'dgvcTHdake
        '
        Me.dgvcTHdake.DataPropertyName = "dake"
        Me.dgvcTHdake.HeaderText = "dake"
        Me.dgvcTHdake.Name = "dgvcTHdake"
        Me.dgvcTHdake.ReadOnly = True
        Me.dgvcTHdake.Visible = False
        '
        'dgvcTHtonke
        '
        Me.dgvcTHtonke.DataPropertyName = "tonke"
        Me.dgvcTHtonke.HeaderText = "tonke"
        Me.dgvcTHtonke.Name = "dgvcTHtonke"
        Me.dgvcTHtonke.ReadOnly = True
        Me.dgvcTHtonke.Visible = False
        '
        'dgvcTHcamkhoxuat
        '
        Me.dgvcTHcamkhoxuat.DataPropertyName = "camkhoxuat"
        Me.dgvcTHcamkhoxuat.HeaderText = "camkhoxuat"
        Me.dgvcTHcamkhoxuat.Name = "dgvcTHcamkhoxuat"
        Me.dgvcTHcamkhoxuat.ReadOnly = True
        Me.dgvcTHcamkhoxuat.Visible = False
        '
        'dgvcTHcamkhoaxuat
        '
        Me.dgvcTHcamkhoaxuat.DataPropertyName = "camkhoaxuat"
        Me.dgvcTHcamkhoaxuat.HeaderText = "camkhoaxuat"
        Me.dgvcTHcamkhoaxuat.Name = "dgvcTHcamkhoaxuat"
        Me.dgvcTHcamkhoaxuat.ReadOnly = True
        Me.dgvcTHcamkhoaxuat.Visible = False
        '
        'dgvcTHcamphongxuat
        '
        Me.dgvcTHcamphongxuat.DataPropertyName = "camphongxuat"
        Me.dgvcTHcamphongxuat.HeaderText = "camphongxuat"
        Me.dgvcTHcamphongxuat.Name = "dgvcTHcamphongxuat"
        Me.dgvcTHcamphongxuat.ReadOnly = True
        Me.dgvcTHcamphongxuat.Visible = False
        '
        'dgvcTHsodangky
        '
        Me.dgvcTHsodangky.DataPropertyName = "sodangky"
        Me.dgvcTHsodangky.HeaderText = "sodangky"
        Me.dgvcTHsodangky.Name = "dgvcTHsodangky"
        Me.dgvcTHsodangky.ReadOnly = True
        Me.dgvcTHsodangky.Visible = False
        '
        'dgvcTHquyetdinh
        '
        Me.dgvcTHquyetdinh.DataPropertyName = "quyetdinh"
        Me.dgvcTHquyetdinh.HeaderText = "quyetdinh"
        Me.dgvcTHquyetdinh.Name = "dgvcTHquyetdinh"
        Me.dgvcTHquyetdinh.ReadOnly = True
        Me.dgvcTHquyetdinh.Visible = False
        '
        'dgvcTHnuocsanxuat
        '
        Me.dgvcTHnuocsanxuat.DataPropertyName = "nuocsanxuat"
        Me.dgvcTHnuocsanxuat.HeaderText = "nuocsanxuat"
        Me.dgvcTHnuocsanxuat.Name = "dgvcTHnuocsanxuat"
        Me.dgvcTHnuocsanxuat.ReadOnly = True
        Me.dgvcTHnuocsanxuat.Visible = False
        '
        'dgvcTHhangsanxuat
        '
        Me.dgvcTHhangsanxuat.DataPropertyName = "hangsanxuat"
        Me.dgvcTHhangsanxuat.HeaderText = "hangsanxuat"
        Me.dgvcTHhangsanxuat.Name = "dgvcTHhangsanxuat"
        Me.dgvcTHhangsanxuat.ReadOnly = True
        Me.dgvcTHhangsanxuat.Visible = False
        '
        'panChitietTonKho
        '
        Me.panChitietTonKho.Controls.Add(Me.dtgchuaxuat)
        Me.panChitietTonKho.Controls.Add(Me.dgvchitietton)
        Me.panChitietTonKho.Controls.Add(Me.palthongtinkhac)
        Me.panChitietTonKho.Controls.Add(Me.dgvTonKho)
        Me.panChitietTonKho.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panChitietTonKho.Location = New System.Drawing.Point(273, 0)
        Me.panChitietTonKho.Name = "panChitietTonKho"
        Me.panChitietTonKho.Size = New System.Drawing.Size(1192, 585)
        Me.panChitietTonKho.TabIndex = 5
        '
        'dtgchuaxuat
        '
        Me.dtgchuaxuat.AllowUserToAddRows = False
        Me.dtgchuaxuat.AllowUserToDeleteRows = False
        Me.dtgchuaxuat.AllowUserToResizeColumns = False
        Me.dtgchuaxuat.AllowUserToResizeRows = False
        Me.dtgchuaxuat.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgchuaxuat.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        Me.dtgchuaxuat.ColumnHeadersHeight = 25
        Me.dtgchuaxuat.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgchuaxuat.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clcdsophieu, Me.clcdmakcb, Me.clcdhoten, Me.clcdsoluong})
        Me.dtgchuaxuat.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgchuaxuat.EnableHeadersVisualStyles = False
        Me.dtgchuaxuat.Location = New System.Drawing.Point(313, 177)
        Me.dtgchuaxuat.Name = "dtgchuaxuat"
        Me.dtgchuaxuat.ReadOnly = True
        Me.dtgchuaxuat.RowHeadersVisible = False
        Me.dtgchuaxuat.Size = New System.Drawing.Size(582, 368)
        Me.dtgchuaxuat.TabIndex = 3
        Me.dtgchuaxuat.Visible = False
        '
        'clcdsophieu
        '
        Me.clcdsophieu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clcdsophieu.DataPropertyName = "sophieu"
        Me.clcdsophieu.HeaderText = "Số phiếu"
        Me.clcdsophieu.Name = "clcdsophieu"
        Me.clcdsophieu.ReadOnly = True
        '
        'clcdmakcb
        '
        Me.clcdmakcb.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clcdmakcb.DataPropertyName = "makcb"
        Me.clcdmakcb.HeaderText = "Mã KCB"
        Me.clcdmakcb.Name = "clcdmakcb"
        Me.clcdmakcb.ReadOnly = True
        '
        'clcdhoten
        '
        Me.clcdhoten.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clcdhoten.DataPropertyName = "hoten"
        Me.clcdhoten.HeaderText = "Bệnh nhân"
        Me.clcdhoten.Name = "clcdhoten"
        Me.clcdhoten.ReadOnly = True
        '
        'clcdsoluong
        '
        Me.clcdsoluong.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clcdsoluong.DataPropertyName = "soluong"
        Me.clcdsoluong.HeaderText = "Số lượng"
        Me.clcdsoluong.Name = "clcdsoluong"
        Me.clcdsoluong.ReadOnly = True
        '
        'palthongtinkhac
        '
        Me.palthongtinkhac.Controls.Add(Me.lblcanhbaos)
        Me.palthongtinkhac.Controls.Add(Me.txtchuaduyet)
        Me.palthongtinkhac.Controls.Add(Me.txttonthuc)
        Me.palthongtinkhac.Controls.Add(Me.lblchuaduyet)
        Me.palthongtinkhac.Controls.Add(Me.lblthongtin)
        Me.palthongtinkhac.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.palthongtinkhac.Location = New System.Drawing.Point(0, 545)
        Me.palthongtinkhac.Name = "palthongtinkhac"
        Me.palthongtinkhac.Size = New System.Drawing.Size(1192, 40)
        Me.palthongtinkhac.TabIndex = 2
        '
        'lblcanhbaos
        '
        Me.lblcanhbaos.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblcanhbaos.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcanhbaos.ForeColor = System.Drawing.Color.Red
        Me.lblcanhbaos.Location = New System.Drawing.Point(381, 0)
        Me.lblcanhbaos.Name = "lblcanhbaos"
        Me.lblcanhbaos.Size = New System.Drawing.Size(811, 40)
        Me.lblcanhbaos.TabIndex = 2
        Me.lblcanhbaos.Text = "Label2"
        Me.lblcanhbaos.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtchuaduyet
        '
        Me.txtchuaduyet.AutoSize = True
        Me.txtchuaduyet.Cursor = System.Windows.Forms.Cursors.Hand
        Me.txtchuaduyet.ForeColor = System.Drawing.Color.Red
        Me.txtchuaduyet.Location = New System.Drawing.Point(314, 13)
        Me.txtchuaduyet.Name = "txtchuaduyet"
        Me.txtchuaduyet.Size = New System.Drawing.Size(35, 16)
        Me.txtchuaduyet.TabIndex = 1
        Me.txtchuaduyet.Text = "0000"
        Me.ttInfo.SetToolTip(Me.txtchuaduyet, "Click vào xem chi tiết")
        '
        'txttonthuc
        '
        Me.txttonthuc.AutoSize = True
        Me.txttonthuc.ForeColor = System.Drawing.Color.Red
        Me.txttonthuc.Location = New System.Drawing.Point(64, 13)
        Me.txttonthuc.Name = "txttonthuc"
        Me.txttonthuc.Size = New System.Drawing.Size(35, 16)
        Me.txttonthuc.TabIndex = 1
        Me.txttonthuc.Text = "0000"
        '
        'lblchuaduyet
        '
        Me.lblchuaduyet.AutoSize = True
        Me.lblchuaduyet.Location = New System.Drawing.Point(193, 13)
        Me.lblchuaduyet.Name = "lblchuaduyet"
        Me.lblchuaduyet.Size = New System.Drawing.Size(118, 16)
        Me.lblchuaduyet.TabIndex = 0
        Me.lblchuaduyet.Text = "Lượng chưa duyệt :"
        '
        'lblthongtin
        '
        Me.lblthongtin.AutoSize = True
        Me.lblthongtin.Location = New System.Drawing.Point(5, 13)
        Me.lblthongtin.Name = "lblthongtin"
        Me.lblthongtin.Size = New System.Drawing.Size(61, 16)
        Me.lblthongtin.TabIndex = 0
        Me.lblthongtin.Text = "Tồn thực:"
        '
        'object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588
        '
        Me.object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588.DataPropertyName = "chon"
        Me.object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588.HeaderText = "Chọn"
        Me.object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588.Name = "object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588"
        Me.object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588.ReadOnly = True
        Me.object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_d1f3b6d0_72b3_4dfe_be43_b8b4cbf31588.Width = 31
        '
        'object_39c42b23_e810_4687_8aa3_6dc834e803f5
        '
        Me.object_39c42b23_e810_4687_8aa3_6dc834e803f5.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_39c42b23_e810_4687_8aa3_6dc834e803f5.DataPropertyName = "chon"
        Me.object_39c42b23_e810_4687_8aa3_6dc834e803f5.HeaderText = "Chọn"
        Me.object_39c42b23_e810_4687_8aa3_6dc834e803f5.Name = "object_39c42b23_e810_4687_8aa3_6dc834e803f5"
        Me.object_39c42b23_e810_4687_8aa3_6dc834e803f5.ReadOnly = True
        Me.object_39c42b23_e810_4687_8aa3_6dc834e803f5.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_39c42b23_e810_4687_8aa3_6dc834e803f5.Width = 31
        '
        'PnlOptions
        '
        Me.PnlOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlOptions.Location = New System.Drawing.Point(0, 1)
        Me.PnlOptions.Name = "PnlOptions"
        Me.PnlOptions.Size = New System.Drawing.Size(375, 26)
        Me.PnlOptions.TabIndex = 0
        '
        'FpnSettings
        '
        Me.FpnSettings.AutoSize = True
        Me.FpnSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.FpnSettings.Location = New System.Drawing.Point(0, 0)
        Me.FpnSettings.Name = "FpnSettings"
        Me.FpnSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.FpnSettings.Size = New System.Drawing.Size(83, 26)
        Me.FpnSettings.TabIndex = 0
        Me.FpnSettings.WrapContents = False
        '
        'LblLichSu
        '
        Me.LblLichSu.AutoSize = True
        Me.LblLichSu.Location = New System.Drawing.Point(58, 6)
        Me.LblLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.LblLichSu.Name = "LblLichSu"
        Me.LblLichSu.Size = New System.Drawing.Size(24, 16)
        Me.LblLichSu.TabIndex = 0
        Me.LblLichSu.TabStop = True
        '
        'LblThietLap
        '
        Me.LblThietLap.AutoSize = True
        Me.LblThietLap.Location = New System.Drawing.Point(31, 6)
        Me.LblThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.LblThietLap.Name = "LblThietLap"
        Me.LblThietLap.Size = New System.Drawing.Size(24, 16)
        Me.LblThietLap.TabIndex = 0
        Me.LblThietLap.TabStop = True
        '
        'LblLeGiay
        '
        Me.LblLeGiay.AutoSize = True
        Me.LblLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.LblLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.LblLeGiay.Name = "LblLeGiay"
        Me.LblLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.LblLeGiay.TabIndex = 0
        Me.LblLeGiay.TabStop = True
        '
        'FpnCheck
        '
        Me.FpnCheck.AutoSize = True
        Me.FpnCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.FpnCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.FpnCheck.Location = New System.Drawing.Point(229, 0)
        Me.FpnCheck.Name = "FpnCheck"
        Me.FpnCheck.Size = New System.Drawing.Size(146, 26)
        Me.FpnCheck.TabIndex = 0
        Me.FpnCheck.WrapContents = False
        '
        'ChkInLuon
        '
        Me.ChkInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ChkInLuon.AutoSize = True
        Me.ChkInLuon.Location = New System.Drawing.Point(0, 4)
        Me.ChkInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.ChkInLuon.Name = "ChkInLuon"
        Me.ChkInLuon.Size = New System.Drawing.Size(65, 20)
        Me.ChkInLuon.TabIndex = 0
        Me.ChkInLuon.Text = "In &luôn"
        Me.ChkInLuon.UseVisualStyleBackColor = True
        '
        'ChkMacDinh
        '
        Me.ChkMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.ChkMacDinh.AutoSize = True
        Me.ChkMacDinh.Location = New System.Drawing.Point(65, 4)
        Me.ChkMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.ChkMacDinh.Name = "ChkMacDinh"
        Me.ChkMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.ChkMacDinh.TabIndex = 0
        Me.ChkMacDinh.Text = "&Mặc định"
        Me.ChkMacDinh.UseVisualStyleBackColor = True
        '
        'ExPanel
        '
        Me.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.ExPanel.Name = "ExPanel"
        Me.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.ExPanel.TabIndex = 0
        '
        'PnlFooter
        '
        Me.PnlFooter.Location = New System.Drawing.Point(0, 222)
        Me.PnlFooter.Name = "PnlFooter"
        Me.PnlFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.PnlFooter.Size = New System.Drawing.Size(375, 28)
        Me.PnlFooter.TabIndex = 0
        '
        'PnlRight
        '
        Me.PnlRight.Location = New System.Drawing.Point(335, 0)
        Me.PnlRight.Name = "PnlRight"
        Me.PnlRight.Size = New System.Drawing.Size(40, 222)
        Me.PnlRight.TabIndex = 1
        '
        'PnlLeft
        '
        Me.PnlLeft.Location = New System.Drawing.Point(0, 0)
        Me.PnlLeft.Name = "PnlLeft"
        Me.PnlLeft.Size = New System.Drawing.Size(40, 222)
        Me.PnlLeft.TabIndex = 0
        '
        'PnlHeader
        '
        Me.PnlHeader.Location = New System.Drawing.Point(40, 0)
        Me.PnlHeader.Name = "PnlHeader"
        Me.PnlHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.PnlHeader.Size = New System.Drawing.Size(295, 28)
        Me.PnlHeader.TabIndex = 0
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.panChitietTonKho)
        Me.Panel7.Controls.Add(Me.panbtnAll)
        Me.Panel7.Controls.Add(Me.pandskk)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(3, 31)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1465, 637)
        Me.Panel7.TabIndex = 6
        '
        'FlatTab_Main
        '
        Me.FlatTab_Main.Controls.Add(Me.TabTraCuuTon)
        Me.FlatTab_Main.Controls.Add(Me.TabTraCuuThau)
        Me.FlatTab_Main.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlatTab_Main.Location = New System.Drawing.Point(0, 0)
        Me.FlatTab_Main.Name = "FlatTab_Main"
        Me.FlatTab_Main.SelectedIndex = 0
        Me.FlatTab_Main.Size = New System.Drawing.Size(1473, 697)
        Me.FlatTab_Main.TabHeaderHotForeColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FlatTab_Main.TabIndex = 7
        '
        'TabTraCuuTon
        '
        Me.TabTraCuuTon.BackColor = System.Drawing.Color.Transparent
        Me.TabTraCuuTon.Controls.Add(Me.Panel7)
        Me.TabTraCuuTon.Controls.Add(Me.Panel10)
        Me.TabTraCuuTon.Location = New System.Drawing.Point(1, 25)
        Me.TabTraCuuTon.Name = "TabTraCuuTon"
        Me.TabTraCuuTon.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTraCuuTon.Size = New System.Drawing.Size(1471, 671)
        Me.TabTraCuuTon.TabIndex = 0
        Me.TabTraCuuTon.Text = "Tra cứu tồn"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.panCTTonTuyChonLoad)
        Me.Panel10.Controls.Add(Me.cboLoaikk)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(3, 3)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(1465, 28)
        Me.Panel10.TabIndex = 7
        '
        'TabTraCuuThau
        '
        Me.TabTraCuuThau.BackColor = System.Drawing.Color.Transparent
        Me.TabTraCuuThau.Controls.Add(Me.Palchitiet)
        Me.TabTraCuuThau.Controls.Add(Me.PalChucNang)
        Me.TabTraCuuThau.Controls.Add(Me.PalFilter)
        Me.TabTraCuuThau.Controls.Add(Me.PalDm)
        Me.TabTraCuuThau.Location = New System.Drawing.Point(1, 25)
        Me.TabTraCuuThau.Name = "TabTraCuuThau"
        Me.TabTraCuuThau.Padding = New System.Windows.Forms.Padding(3)
        Me.TabTraCuuThau.Size = New System.Drawing.Size(1471, 671)
        Me.TabTraCuuThau.TabIndex = 1
        Me.TabTraCuuThau.Text = "Tra cứu thuốc theo thầu"
        '
        'Palchitiet
        '
        Me.Palchitiet.Controls.Add(Me.dtgchitietthau)
        Me.Palchitiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Palchitiet.Location = New System.Drawing.Point(324, 35)
        Me.Palchitiet.Name = "Palchitiet"
        Me.Palchitiet.Padding = New System.Windows.Forms.Padding(1, 0, 1, 0)
        Me.Palchitiet.Size = New System.Drawing.Size(1144, 595)
        Me.Palchitiet.TabIndex = 3
        '
        'dtgchitietthau
        '
        Me.dtgchitietthau.AllowUserToAddRows = False
        Me.dtgchitietthau.AllowUserToDeleteRows = False
        Me.dtgchitietthau.AllowUserToResizeRows = False
        Me.dtgchitietthau.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgchitietthau.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgchitietthau.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgchitietthau.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgchitietthau.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgchitietthau.EnableHeadersVisualStyles = False
        Me.dtgchitietthau.Location = New System.Drawing.Point(1, 0)
        Me.dtgchitietthau.Name = "dtgchitietthau"
        Me.dtgchitietthau.ReadOnly = True
        Me.dtgchitietthau.RowHeadersVisible = False
        Me.dtgchitietthau.Size = New System.Drawing.Size(1142, 595)
        Me.dtgchitietthau.TabIndex = 0
        '
        'PalChucNang
        '
        Me.PalChucNang.Controls.Add(Me.BtnTab2In)
        Me.PalChucNang.Controls.Add(Me.btnTab2ToEx)
        Me.PalChucNang.Controls.Add(Me.btnTab2Close)
        Me.PalChucNang.Controls.Add(Me.GStimkiem)
        Me.PalChucNang.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PalChucNang.Location = New System.Drawing.Point(324, 630)
        Me.PalChucNang.Name = "PalChucNang"
        Me.PalChucNang.Padding = New System.Windows.Forms.Padding(3)
        Me.PalChucNang.Size = New System.Drawing.Size(1144, 38)
        Me.PalChucNang.TabIndex = 4
        '
        'BtnTab2In
        '
        Me.BtnTab2In.BoQuaCacMauInLoi = True
        '
        'BtnTab2In.CheckInLuon
        '
        Me.BtnTab2In.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnTab2In.CheckInLuon.AutoSize = True
        Me.BtnTab2In.CheckInLuon.Location = New System.Drawing.Point(73, 5)
        Me.BtnTab2In.CheckInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.BtnTab2In.CheckInLuon.Name = "ChkInLuon"
        Me.BtnTab2In.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.BtnTab2In.CheckInLuon.TabIndex = 0
        Me.BtnTab2In.CheckInLuon.Text = "In &luôn"
        Me.BtnTab2In.CheckInLuon.UseVisualStyleBackColor = True
        '
        'BtnTab2In.CheckMacDinh
        '
        Me.BtnTab2In.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.BtnTab2In.CheckMacDinh.AutoSize = True
        Me.BtnTab2In.CheckMacDinh.Location = New System.Drawing.Point(137, 5)
        Me.BtnTab2In.CheckMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.BtnTab2In.CheckMacDinh.Name = "ChkMacDinh"
        Me.BtnTab2In.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.BtnTab2In.CheckMacDinh.TabIndex = 0
        Me.BtnTab2In.CheckMacDinh.Text = "&Mặc định"
        Me.BtnTab2In.CheckMacDinh.UseVisualStyleBackColor = True
        Me.BtnTab2In.chkInLuon = Me.BtnTab2In.CheckInLuon
        Me.BtnTab2In.Dock = System.Windows.Forms.DockStyle.Right
        '
        'BtnTab2In.ExPanel
        '
        Me.BtnTab2In.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.BtnTab2In.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnTab2In.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.BtnTab2In.ExPanel.Name = "ExPanel"
        Me.BtnTab2In.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.BtnTab2In.ExPanel.TabIndex = 0
        '
        'BtnTab2In.FlowPanelCheck
        '
        Me.BtnTab2In.FlowPanelCheck.AutoSize = True
        Me.BtnTab2In.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.BtnTab2In.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.BtnTab2In.FlowPanelCheck.Location = New System.Drawing.Point(158, 0)
        Me.BtnTab2In.FlowPanelCheck.Name = "FpnCheck"
        Me.BtnTab2In.FlowPanelCheck.Size = New System.Drawing.Size(217, 26)
        Me.BtnTab2In.FlowPanelCheck.TabIndex = 0
        Me.BtnTab2In.FlowPanelCheck.WrapContents = False
        '
        'BtnTab2In.FlowPanelSettings
        '
        Me.BtnTab2In.FlowPanelSettings.AutoSize = True
        Me.BtnTab2In.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.BtnTab2In.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.BtnTab2In.FlowPanelSettings.Name = "FpnSettings"
        Me.BtnTab2In.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.BtnTab2In.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.BtnTab2In.FlowPanelSettings.TabIndex = 0
        Me.BtnTab2In.FlowPanelSettings.WrapContents = False
        Me.BtnTab2In.Image = Global.My.Resources.Resources.Print
        Me.BtnTab2In.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.BtnTab2In.KeyMauIn = "InDuocBangTon"
        Me.BtnTab2In.KeyMIni = "btnInDuocBangTon"
        '
        'BtnTab2In.LinkLeGiay
        '
        Me.BtnTab2In.LinkLeGiay.AutoSize = True
        Me.BtnTab2In.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.BtnTab2In.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.BtnTab2In.LinkLeGiay.Name = "LblLeGiay"
        Me.BtnTab2In.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.BtnTab2In.LinkLeGiay.TabIndex = 0
        Me.BtnTab2In.LinkLeGiay.TabStop = True
        Me.BtnTab2In.LinkLeGiay.Text = "LG"
        '
        'BtnTab2In.LinkLichSu
        '
        Me.BtnTab2In.LinkLichSu.AutoSize = True
        Me.BtnTab2In.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.BtnTab2In.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.BtnTab2In.LinkLichSu.Name = "LblLichSu"
        Me.BtnTab2In.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.BtnTab2In.LinkLichSu.TabIndex = 0
        Me.BtnTab2In.LinkLichSu.TabStop = True
        Me.BtnTab2In.LinkLichSu.Text = "LS"
        '
        'BtnTab2In.LinkThietLap
        '
        Me.BtnTab2In.LinkThietLap.AutoSize = True
        Me.BtnTab2In.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.BtnTab2In.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.BtnTab2In.LinkThietLap.Name = "LblThietLap"
        Me.BtnTab2In.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.BtnTab2In.LinkThietLap.TabIndex = 0
        Me.BtnTab2In.LinkThietLap.TabStop = True
        Me.BtnTab2In.LinkThietLap.Text = "TL"
        Me.BtnTab2In.Location = New System.Drawing.Point(878, 3)
        Me.BtnTab2In.MacDinhInTatCaMau = True
        Me.BtnTab2In.Name = "BtnTab2In"
        '
        'BtnTab2In.PanelFooter
        '
        Me.BtnTab2In.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.BtnTab2In.PanelFooter.Name = "PnlFooter"
        Me.BtnTab2In.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.BtnTab2In.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.BtnTab2In.PanelFooter.TabIndex = 0
        '
        'BtnTab2In.PanelHeader
        '
        Me.BtnTab2In.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.BtnTab2In.PanelHeader.Name = "PnlHeader"
        Me.BtnTab2In.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.BtnTab2In.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.BtnTab2In.PanelHeader.TabIndex = 0
        '
        'BtnTab2In.PanelLeft
        '
        Me.BtnTab2In.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.BtnTab2In.PanelLeft.Name = "PnlLeft"
        Me.BtnTab2In.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.BtnTab2In.PanelLeft.TabIndex = 0
        '
        'BtnTab2In.PanelOptions
        '
        Me.BtnTab2In.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.BtnTab2In.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.BtnTab2In.PanelOptions.Name = "PnlOptions"
        Me.BtnTab2In.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.BtnTab2In.PanelOptions.TabIndex = 0
        '
        'BtnTab2In.PanelRight
        '
        Me.BtnTab2In.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.BtnTab2In.PanelRight.Name = "PnlRight"
        Me.BtnTab2In.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.BtnTab2In.PanelRight.TabIndex = 1
        Me.BtnTab2In.PhkSQLDefault = resources.GetString("BtnTab2In.PhkSQLDefault")
        Me.BtnTab2In.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnTab2In.PopupAutoHide = LrSystemCore.PopupAutoHides.ByMouse
        Me.BtnTab2In.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.BtnTab2In.ShowPopupDirection = LrSystemCore.ShowPopupDirections.ToTop
        Me.BtnTab2In.Size = New System.Drawing.Size(84, 32)
        Me.BtnTab2In.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.BtnTab2In.TabIndex = 17
        Me.BtnTab2In.TabStop = False
        Me.BtnTab2In.Text = "&In (F9)"
        Me.BtnTab2In.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnTab2ToEx
        '
        Me.btnTab2ToEx.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnTab2ToEx.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnTab2ToEx.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTab2ToEx.Image = Global.My.Resources.Resources.Excel
        Me.btnTab2ToEx.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTab2ToEx.Location = New System.Drawing.Point(962, 3)
        Me.btnTab2ToEx.Name = "btnTab2ToEx"
        Me.btnTab2ToEx.Size = New System.Drawing.Size(72, 32)
        Me.btnTab2ToEx.TabIndex = 16
        Me.btnTab2ToEx.TabStop = False
        Me.btnTab2ToEx.Text = "Excel"
        Me.btnTab2ToEx.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTab2ToEx.UseVisualStyleBackColor = True
        '
        'btnTab2Close
        '
        Me.btnTab2Close.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnTab2Close.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnTab2Close.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTab2Close.Image = Global.My.Resources.Resources.Thoat
        Me.btnTab2Close.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTab2Close.Location = New System.Drawing.Point(1034, 3)
        Me.btnTab2Close.Name = "btnTab2Close"
        Me.btnTab2Close.Size = New System.Drawing.Size(107, 32)
        Me.btnTab2Close.TabIndex = 15
        Me.btnTab2Close.TabStop = False
        Me.btnTab2Close.Text = "Thoát (Esc)"
        Me.btnTab2Close.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTab2Close.UseVisualStyleBackColor = True
        '
        'GStimkiem
        '
        Me.GStimkiem.BackColor = System.Drawing.SystemColors.Window
        Me.GStimkiem.DataGridView = Me.dtgchitietthau
        Me.GStimkiem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GStimkiem.Location = New System.Drawing.Point(3, 9)
        Me.GStimkiem.Name = "GStimkiem"
        Me.GStimkiem.Size = New System.Drawing.Size(383, 22)
        Me.GStimkiem.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.Single
        Me.GStimkiem.TabIndex = 0
        Me.GStimkiem.TargetColumns = "maview, tenhh, mahh, tenhoatchat"
        '
        'PalFilter
        '
        Me.PalFilter.Controls.Add(Me.btnlammoi)
        Me.PalFilter.Controls.Add(Me.cbonhomthuoc)
        Me.PalFilter.Controls.Add(Me.lblnhomthuoc)
        Me.PalFilter.Controls.Add(Me.lblngayxem)
        Me.PalFilter.Controls.Add(Me.txtdenngay)
        Me.PalFilter.Controls.Add(Me.txttungay)
        Me.PalFilter.Dock = System.Windows.Forms.DockStyle.Top
        Me.PalFilter.Location = New System.Drawing.Point(324, 3)
        Me.PalFilter.Name = "PalFilter"
        Me.PalFilter.Size = New System.Drawing.Size(1144, 32)
        Me.PalFilter.TabIndex = 2
        '
        'btnlammoi
        '
        Me.btnlammoi.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnlammoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnlammoi.Image = Global.My.Resources.Resources.Refresh
        Me.btnlammoi.Location = New System.Drawing.Point(725, 4)
        Me.btnlammoi.Name = "btnlammoi"
        Me.btnlammoi.Size = New System.Drawing.Size(24, 23)
        Me.btnlammoi.TabIndex = 6
        Me.btnlammoi.TabStop = False
        Me.btnlammoi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnlammoi.UseVisualStyleBackColor = True
        '
        'cbonhomthuoc
        '
        Me.cbonhomthuoc.DisplayMember = "tennhomthuoc"
        Me.cbonhomthuoc.GridSearchTargetColums = ""
        Me.cbonhomthuoc.Location = New System.Drawing.Point(447, 5)
        Me.cbonhomthuoc.Name = "cbonhomthuoc"
        Me.cbonhomthuoc.Size = New System.Drawing.Size(276, 22)
        Me.cbonhomthuoc.TabIndex = 2
        Me.cbonhomthuoc.Text = "Không chọn"
        Me.cbonhomthuoc.ValueMember = "manhomthuoc"
        '
        'lblnhomthuoc
        '
        Me.lblnhomthuoc.AutoSize = True
        Me.lblnhomthuoc.Location = New System.Drawing.Point(361, 8)
        Me.lblnhomthuoc.Name = "lblnhomthuoc"
        Me.lblnhomthuoc.Size = New System.Drawing.Size(81, 16)
        Me.lblnhomthuoc.TabIndex = 1
        Me.lblnhomthuoc.Text = "Nhóm thuốc:"
        '
        'lblngayxem
        '
        Me.lblngayxem.AutoSize = True
        Me.lblngayxem.Location = New System.Drawing.Point(2, 8)
        Me.lblngayxem.Name = "lblngayxem"
        Me.lblngayxem.Size = New System.Drawing.Size(71, 16)
        Me.lblngayxem.TabIndex = 1
        Me.lblngayxem.Text = "Ngày xem:"
        '
        'txtdenngay
        '
        Me.txtdenngay.DateTimeMode = CommonComponents.DateTimePickerX.DateTimeModes.Date
        Me.txtdenngay.Location = New System.Drawing.Point(215, 5)
        Me.txtdenngay.Name = "txtdenngay"
        Me.txtdenngay.Size = New System.Drawing.Size(131, 22)
        Me.txtdenngay.TabIndex = 0
        '
        'txttungay
        '
        Me.txttungay.DateTimeMode = CommonComponents.DateTimePickerX.DateTimeModes.Date
        Me.txttungay.Location = New System.Drawing.Point(75, 5)
        Me.txttungay.Name = "txttungay"
        Me.txttungay.Size = New System.Drawing.Size(138, 22)
        Me.txttungay.TabIndex = 0
        '
        'PalDm
        '
        Me.PalDm.Controls.Add(Me.dtgdmloaidv)
        Me.PalDm.Dock = System.Windows.Forms.DockStyle.Left
        Me.PalDm.Location = New System.Drawing.Point(3, 3)
        Me.PalDm.Name = "PalDm"
        Me.PalDm.Size = New System.Drawing.Size(321, 665)
        Me.PalDm.TabIndex = 1
        '
        'dtgdmloaidv
        '
        Me.dtgdmloaidv.AllowUserToAddRows = False
        Me.dtgdmloaidv.AllowUserToDeleteRows = False
        Me.dtgdmloaidv.AllowUserToResizeRows = False
        Me.dtgdmloaidv.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgdmloaidv.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgdmloaidv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgdmloaidv.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.dgvcmaloaidichvu, Me.dgvctenloaidichvu})
        Me.dtgdmloaidv.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgdmloaidv.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgdmloaidv.EnableHeadersVisualStyles = False
        Me.dtgdmloaidv.Location = New System.Drawing.Point(0, 0)
        Me.dtgdmloaidv.Name = "dtgdmloaidv"
        Me.dtgdmloaidv.ReadOnly = True
        Me.dtgdmloaidv.RowHeadersVisible = False
        Me.dtgdmloaidv.Size = New System.Drawing.Size(321, 665)
        Me.dtgdmloaidv.TabIndex = 0
        '
        'dgvcmaloaidichvu
        '
        Me.dgvcmaloaidichvu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.dgvcmaloaidichvu.DataPropertyName = "maloaidichvu"
        Me.dgvcmaloaidichvu.HeaderText = "Mã"
        Me.dgvcmaloaidichvu.Name = "dgvcmaloaidichvu"
        Me.dgvcmaloaidichvu.ReadOnly = True
        Me.dgvcmaloaidichvu.Width = 50
        '
        'dgvctenloaidichvu
        '
        Me.dgvctenloaidichvu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.dgvctenloaidichvu.DataPropertyName = "tenloaidichvu"
        Me.dgvctenloaidichvu.HeaderText = "Loại dịch vụ"
        Me.dgvctenloaidichvu.Name = "dgvctenloaidichvu"
        Me.dgvctenloaidichvu.ReadOnly = True
        '
        'grdtgv
        '
        Me.grdtgv.DataGridView = Me.dgvchitietton
        Me.grdtgv.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grdtgv.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grdtgv.GroupOn = "tenloaidichvu, tenkk"
        Me.grdtgv.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.DataPropertyName = "makk"
        Me.DataGridViewTextBoxColumn1.Frozen = True
        Me.DataGridViewTextBoxColumn1.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.ReadOnly = True
        Me.DataGridViewTextBoxColumn1.ToolTipText = "Mã khoa/Kho"
        Me.DataGridViewTextBoxColumn1.Visible = False
        Me.DataGridViewTextBoxColumn1.Width = 50
        '
        'DataGridViewTextBoxColumn2
        '
        Me.DataGridViewTextBoxColumn2.DataPropertyName = "tenkk"
        Me.DataGridViewTextBoxColumn2.Frozen = True
        Me.DataGridViewTextBoxColumn2.HeaderText = "Tên Kho"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.ReadOnly = True
        Me.DataGridViewTextBoxColumn2.Width = 250
        '
        'DataGridViewTextBoxColumn3
        '
        Me.DataGridViewTextBoxColumn3.DataPropertyName = "mahh"
        Me.DataGridViewTextBoxColumn3.Frozen = True
        Me.DataGridViewTextBoxColumn3.HeaderText = "Mã hh"
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.ReadOnly = True
        Me.DataGridViewTextBoxColumn3.Visible = False
        Me.DataGridViewTextBoxColumn3.Width = 150
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.DataPropertyName = "maview"
        Me.DataGridViewTextBoxColumn4.Frozen = True
        Me.DataGridViewTextBoxColumn4.HeaderText = "Mã số"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.ReadOnly = True
        Me.DataGridViewTextBoxColumn4.Width = 150
        '
        'DataGridViewTextBoxColumn5
        '
        Me.DataGridViewTextBoxColumn5.DataPropertyName = "tenhh"
        Me.DataGridViewTextBoxColumn5.Frozen = True
        Me.DataGridViewTextBoxColumn5.HeaderText = "Tên thuốc/Vật tư"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.ReadOnly = True
        Me.DataGridViewTextBoxColumn5.Width = 350
        '
        'DataGridViewTextBoxColumn6
        '
        Me.DataGridViewTextBoxColumn6.DataPropertyName = "tendonvitinh"
        Me.DataGridViewTextBoxColumn6.HeaderText = "ĐVT"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.ReadOnly = True
        Me.DataGridViewTextBoxColumn6.ToolTipText = "Tỷ lệ % BH thanh toán"
        Me.DataGridViewTextBoxColumn6.Width = 80
        '
        'DataGridViewTextBoxColumn7
        '
        Me.DataGridViewTextBoxColumn7.DataPropertyName = "dongia"
        Me.DataGridViewTextBoxColumn7.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.ReadOnly = True
        Me.DataGridViewTextBoxColumn7.Visible = False
        Me.DataGridViewTextBoxColumn7.Width = 80
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "tonkho"
        Me.DataGridViewTextBoxColumn8.HeaderText = "Tồn kho"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.ToolTipText = "Đơn giá nhập kho"
        Me.DataGridViewTextBoxColumn8.Width = 80
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "dake"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn9.HeaderText = "Đã kê"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.ToolTipText = "Số lượng đã kê"
        Me.DataGridViewTextBoxColumn9.Visible = False
        Me.DataGridViewTextBoxColumn9.Width = 80
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "tonke"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle4
        Me.DataGridViewTextBoxColumn10.HeaderText = "Tồn kê"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.ReadOnly = True
        Me.DataGridViewTextBoxColumn10.ToolTipText = "Số lượng đã kê"
        Me.DataGridViewTextBoxColumn10.Visible = False
        Me.DataGridViewTextBoxColumn10.Width = 80
        '
        'DataGridViewTextBoxColumn11
        '
        Me.DataGridViewTextBoxColumn11.DataPropertyName = "malohandung"
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn11.HeaderText = "malohandung"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Số lượng đã kê"
        Me.DataGridViewTextBoxColumn11.Visible = False
        Me.DataGridViewTextBoxColumn11.Width = 80
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "losx"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle6
        Me.DataGridViewTextBoxColumn12.HeaderText = "Lô SX"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.ReadOnly = True
        Me.DataGridViewTextBoxColumn12.ToolTipText = "Số lượng đã kê"
        Me.DataGridViewTextBoxColumn12.Visible = False
        Me.DataGridViewTextBoxColumn12.Width = 80
        '
        'DataGridViewTextBoxColumn13
        '
        Me.DataGridViewTextBoxColumn13.DataPropertyName = "handung"
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn13.HeaderText = "Hạn dùng"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.ToolTipText = "Số lượng đã kê"
        Me.DataGridViewTextBoxColumn13.Visible = False
        Me.DataGridViewTextBoxColumn13.Width = 80
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "makk"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle8
        Me.DataGridViewTextBoxColumn14.HeaderText = "Mã kk"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.ReadOnly = True
        Me.DataGridViewTextBoxColumn14.Visible = False
        Me.DataGridViewTextBoxColumn14.Width = 80
        '
        'DataGridViewTextBoxColumn15
        '
        Me.DataGridViewTextBoxColumn15.DataPropertyName = "camkhoxuat"
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridViewTextBoxColumn15.HeaderText = "Cấm kho xuất"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.ReadOnly = True
        Me.DataGridViewTextBoxColumn15.Visible = False
        '
        'DataGridViewTextBoxColumn16
        '
        Me.DataGridViewTextBoxColumn16.DataPropertyName = "camkhoaxuat"
        DataGridViewCellStyle10.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridViewTextBoxColumn16.HeaderText = "Cấm khoa"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.ReadOnly = True
        Me.DataGridViewTextBoxColumn16.Visible = False
        '
        'DataGridViewTextBoxColumn17
        '
        Me.DataGridViewTextBoxColumn17.DataPropertyName = "camphongxuat"
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridViewTextBoxColumn17.HeaderText = "Cấm phòng"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.ReadOnly = True
        Me.DataGridViewTextBoxColumn17.ToolTipText = "Số đăng ký"
        Me.DataGridViewTextBoxColumn17.Visible = False
        '
        'DataGridViewTextBoxColumn18
        '
        Me.DataGridViewTextBoxColumn18.DataPropertyName = "camphongxuat"
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle12
        Me.DataGridViewTextBoxColumn18.HeaderText = "Cấm phòng"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.ReadOnly = True
        Me.DataGridViewTextBoxColumn18.ToolTipText = "Nước sản xuất"
        Me.DataGridViewTextBoxColumn18.Visible = False
        '
        'DataGridViewTextBoxColumn19
        '
        Me.DataGridViewTextBoxColumn19.DataPropertyName = "xemcanhan"
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridViewTextBoxColumn19.HeaderText = "Xem cận hạn"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.ReadOnly = True
        Me.DataGridViewTextBoxColumn19.ToolTipText = "Hãng sản xuất"
        Me.DataGridViewTextBoxColumn19.Visible = False
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "xemcanhan"
        DataGridViewCellStyle14.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridViewTextBoxColumn20.HeaderText = "Xem cận hạn"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.ToolTipText = "Hãng sản xuất"
        Me.DataGridViewTextBoxColumn20.Visible = False
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "xemcanhan"
        Me.DataGridViewTextBoxColumn21.HeaderText = "Xem cận hạn"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.ToolTipText = "Nhà cung cấp"
        Me.DataGridViewTextBoxColumn21.Visible = False
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "camkhoaxuat"
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridViewTextBoxColumn22.HeaderText = "Cấm khoa"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Visible = False
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "camphongxuat"
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridViewTextBoxColumn23.HeaderText = "Cấm phòng"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        Me.DataGridViewTextBoxColumn23.Visible = False
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "xemcanhan"
        DataGridViewCellStyle17.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn24.HeaderText = "Xem cận hạn"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        Me.DataGridViewTextBoxColumn24.Visible = False
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "camphongxuat"
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Red
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn25.HeaderText = "Cấm phòng"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Visible = False
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "xemcanhan"
        Me.DataGridViewTextBoxColumn26.HeaderText = "Xem cận hạn"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        Me.DataGridViewTextBoxColumn26.Visible = False
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "stt"
        Me.DataGridViewTextBoxColumn27.HeaderText = "STT"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.ToolTipText = "Mã khoa/Kho"
        Me.DataGridViewTextBoxColumn27.Visible = False
        Me.DataGridViewTextBoxColumn27.Width = 50
        '
        'DataGridViewTextBoxColumn28
        '
        Me.DataGridViewTextBoxColumn28.DataPropertyName = "soluongcoso"
        Me.DataGridViewTextBoxColumn28.HeaderText = "Cơ số"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.ReadOnly = True
        Me.DataGridViewTextBoxColumn28.Visible = False
        Me.DataGridViewTextBoxColumn28.Width = 250
        '
        'DataGridViewTextBoxColumn29
        '
        Me.DataGridViewTextBoxColumn29.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewTextBoxColumn29.DataPropertyName = "maloaidichvu"
        Me.DataGridViewTextBoxColumn29.HeaderText = "Mã"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Width = 50
        '
        'DataGridViewTextBoxColumn30
        '
        Me.DataGridViewTextBoxColumn30.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn30.DataPropertyName = "tenloaidichvu"
        Me.DataGridViewTextBoxColumn30.HeaderText = "Loại dịch vụ"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        '
        'object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f
        '
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f.DataPropertyName = "dtcExtend"
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f.HeaderText = "Mã"
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f.Name = "object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f"
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f.ReadOnly = True
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f.Visible = False
        Me.object_22fa8426_f14d_46cd_b59f_dbc9cb9fa42f.Width = 40
        '
        'object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc
        '
        Me.object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc.DataPropertyName = "hienthi"
        Me.object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc.HeaderText = "Hiển thị"
        Me.object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc.Name = "object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc"
        Me.object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc.ReadOnly = True
        Me.object_b85cfd6c_79ad_4eaa_b278_37bac6e73ccc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_7c35b59b_e30c_4921_95ac_791725c89feb
        '
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb.DataPropertyName = "dtcExtend"
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb.HeaderText = "Mã"
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb.Name = "object_7c35b59b_e30c_4921_95ac_791725c89feb"
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb.ReadOnly = True
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb.Visible = False
        Me.object_7c35b59b_e30c_4921_95ac_791725c89feb.Width = 40
        '
        'object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659
        '
        Me.object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659.DataPropertyName = "hienthi"
        Me.object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659.HeaderText = "Hiển thị"
        Me.object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659.Name = "object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659"
        Me.object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659.ReadOnly = True
        Me.object_804c61b7_c829_4bb2_83ef_a6fbcf3b4659.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'frmTraCuuTon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1473, 697)
        Me.Controls.Add(Me.FlatTab_Main)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTraCuuTon"
        Me.Text = "Tra cứu tồn nhà thuốc"
        Me.pandskk.ResumeLayout(False)
        Me.pandskk.PerformLayout()
        CType(Me.dgvDSKK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PalChucNangKhac.ResumeLayout(False)
        Me.PalChucNangKhac.PerformLayout()
        Me.panCTTonTuyChonLoad.ResumeLayout(False)
        Me.panCTTonTuyChonLoad.PerformLayout()
        Me.extbtnloc.ExPanel.ResumeLayout(False)
        Me.extbtnloc.ExPanel.PerformLayout()
        Me.extbtnloc.ResumeLayout(False)
        Me.grlockhoaxuat.ResumeLayout(False)
        Me.grlockhoaxuat.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.Picred, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.PicPurple, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PicOrange, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PicBlue, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        CType(Me.Picgray, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        CType(Me.Picgreen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panbtnAll.ResumeLayout(False)
        Me.btnInBangTon.ExPanel.ResumeLayout(False)
        Me.btnInBangTon.FlowPanelCheck.ResumeLayout(False)
        Me.btnInBangTon.FlowPanelCheck.PerformLayout()
        Me.btnInBangTon.FlowPanelSettings.ResumeLayout(False)
        Me.btnInBangTon.FlowPanelSettings.PerformLayout()
        Me.btnInBangTon.PanelFooter.ResumeLayout(False)
        Me.btnInBangTon.PanelOptions.ResumeLayout(False)
        Me.btnInBangTon.PanelOptions.PerformLayout()
        Me.btnInBangTon.ResumeLayout(False)
        Me.pantongtien.ResumeLayout(False)
        Me.pantongtien.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.dgvchitietton, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnCapNhatTon.ExPanel.ResumeLayout(False)
        Me.btnCapNhatTon.ExPanel.PerformLayout()
        Me.btnCapNhatTon.ResumeLayout(False)
        Me.pantaojob.ResumeLayout(False)
        Me.pantaojob.PerformLayout()
        CType(Me.dgvTonKho, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panChitietTonKho.ResumeLayout(False)
        CType(Me.dtgchuaxuat, System.ComponentModel.ISupportInitialize).EndInit()
        Me.palthongtinkhac.ResumeLayout(False)
        Me.palthongtinkhac.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.FlatTab_Main.ResumeLayout(False)
        Me.TabTraCuuTon.ResumeLayout(False)
        Me.Panel10.ResumeLayout(False)
        Me.TabTraCuuThau.ResumeLayout(False)
        Me.Palchitiet.ResumeLayout(False)
        CType(Me.dtgchitietthau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PalChucNang.ResumeLayout(False)
        Me.PalChucNang.PerformLayout()
        Me.BtnTab2In.ExPanel.ResumeLayout(False)
        Me.BtnTab2In.FlowPanelCheck.ResumeLayout(False)
        Me.BtnTab2In.FlowPanelCheck.PerformLayout()
        Me.BtnTab2In.FlowPanelSettings.ResumeLayout(False)
        Me.BtnTab2In.FlowPanelSettings.PerformLayout()
        Me.BtnTab2In.PanelFooter.ResumeLayout(False)
        Me.BtnTab2In.PanelOptions.ResumeLayout(False)
        Me.BtnTab2In.PanelOptions.PerformLayout()
        Me.BtnTab2In.ResumeLayout(False)
        Me.PalFilter.ResumeLayout(False)
        Me.PalFilter.PerformLayout()
        Me.PalDm.ResumeLayout(False)
        CType(Me.dtgdmloaidv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
