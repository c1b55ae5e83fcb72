<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmADR
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmADR))
        Me.txtngayxuathienphanung = New LrSystemCore.uc_NgayGio()
        Me.lblngayxuathienphanung = New LrSystemCore.uc_DauNhac()
        Me.txtphanungxuathiensaubaolau = New System.Windows.Forms.TextBox()
        Me.lblphanungxuathiensaubaolau = New System.Windows.Forms.Label()
        Me.lblmotabieuhienadr = New System.Windows.Forms.Label()
        Me.txtmotabieuhienadr = New System.Windows.Forms.TextBox()
        Me.lblcacxetnghiemlienquan = New System.Windows.Forms.Label()
        Me.txtcacxetnghiemlienquan = New System.Windows.Forms.TextBox()
        Me.lbltieusu = New System.Windows.Forms.Label()
        Me.txttieusu = New System.Windows.Forms.TextBox()
        Me.lblcachxutriphanung = New System.Windows.Forms.Label()
        Me.txtcachxutriphanung = New System.Windows.Forms.TextBox()
        Me.lblmucdonghiemtrong = New System.Windows.Forms.Label()
        Me.txtmucdonghiemtrong = New LrSystemCore.LrTextBox()
        Me.txtketquasaukhixutri = New LrSystemCore.LrTextBox()
        Me.lblketquasaukhixutri = New System.Windows.Forms.Label()
        Me.lblngaybatdau = New LrSystemCore.uc_DauNhac()
        Me.txtngaybatdau = New LrSystemCore.uc_NgayGio()
        Me.lblngayketthuc = New LrSystemCore.uc_DauNhac()
        Me.txtngayketthuc = New LrSystemCore.uc_NgayGio()
        Me.lbllydodungthuoc = New System.Windows.Forms.Label()
        Me.txtlydodungthuoc = New System.Windows.Forms.TextBox()
        Me.txtsaukhingunggiamlieudung = New LrSystemCore.LrTextBox()
        Me.lblsaukhingunggiamlieudung = New System.Windows.Forms.Label()
        Me.txttaisudungthuoc = New LrSystemCore.LrTextBox()
        Me.lbltaisudungthuoc = New System.Windows.Forms.Label()
        Me.lblcacthuocdungdongthoi = New System.Windows.Forms.Label()
        Me.dtgcacthuocdungdongthoi = New System.Windows.Forms.DataGridView()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnPrint = New LrHelperCore.BtnPrint()
        Me.btnClose = New System.Windows.Forms.Button()
        CType(Me.dtgcacthuocdungdongthoi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.btnPrint.ExPanel.SuspendLayout()
        Me.btnPrint.FlowPanelCheck.SuspendLayout()
        Me.btnPrint.FlowPanelSettings.SuspendLayout()
        Me.btnPrint.PanelFooter.SuspendLayout()
        Me.btnPrint.PanelOptions.SuspendLayout()
        Me.btnPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'txtngayxuathienphanung
        '
        Me.txtngayxuathienphanung.BackColor = System.Drawing.SystemColors.Window
        Me.txtngayxuathienphanung.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngayxuathienphanung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngayxuathienphanung.Location = New System.Drawing.Point(195, 3)
        Me.txtngayxuathienphanung.LrBatBuoc = True
        Me.txtngayxuathienphanung.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngayxuathienphanung.Name = "txtngayxuathienphanung"
        Me.txtngayxuathienphanung.Size = New System.Drawing.Size(124, 22)
        Me.txtngayxuathienphanung.TabIndex = 1
        Me.txtngayxuathienphanung.Value = New Date(CType(0, Long))
        '
        'lblngayxuathienphanung
        '
        Me.lblngayxuathienphanung.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblngayxuathienphanung.Location = New System.Drawing.Point(37, 6)
        Me.lblngayxuathienphanung.LrHienDauNhac = False
        Me.lblngayxuathienphanung.Margin = New System.Windows.Forms.Padding(0)
        Me.lblngayxuathienphanung.Name = "lblngayxuathienphanung"
        Me.lblngayxuathienphanung.Size = New System.Drawing.Size(156, 16)
        Me.lblngayxuathienphanung.TabIndex = 0
        Me.lblngayxuathienphanung.Text = " Ngày xuất hiện phản ứng"
        '
        'txtphanungxuathiensaubaolau
        '
        Me.txtphanungxuathiensaubaolau.BackColor = System.Drawing.SystemColors.Window
        Me.txtphanungxuathiensaubaolau.Location = New System.Drawing.Point(195, 28)
        Me.txtphanungxuathiensaubaolau.Margin = New System.Windows.Forms.Padding(0)
        Me.txtphanungxuathiensaubaolau.Name = "txtphanungxuathiensaubaolau"
        Me.txtphanungxuathiensaubaolau.Size = New System.Drawing.Size(473, 22)
        Me.txtphanungxuathiensaubaolau.TabIndex = 3
        '
        'lblphanungxuathiensaubaolau
        '
        Me.lblphanungxuathiensaubaolau.AutoSize = True
        Me.lblphanungxuathiensaubaolau.Location = New System.Drawing.Point(2, 31)
        Me.lblphanungxuathiensaubaolau.Name = "lblphanungxuathiensaubaolau"
        Me.lblphanungxuathiensaubaolau.Size = New System.Drawing.Size(191, 16)
        Me.lblphanungxuathiensaubaolau.TabIndex = 2
        Me.lblphanungxuathiensaubaolau.Text = "Phản ứng xuất hiện sau bao lâu"
        Me.lblphanungxuathiensaubaolau.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblmotabieuhienadr
        '
        Me.lblmotabieuhienadr.AutoSize = True
        Me.lblmotabieuhienadr.Location = New System.Drawing.Point(64, 56)
        Me.lblmotabieuhienadr.Name = "lblmotabieuhienadr"
        Me.lblmotabieuhienadr.Size = New System.Drawing.Size(129, 16)
        Me.lblmotabieuhienadr.TabIndex = 4
        Me.lblmotabieuhienadr.Text = "Mô tả biểu hiện ADR"
        Me.lblmotabieuhienadr.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtmotabieuhienadr
        '
        Me.txtmotabieuhienadr.BackColor = System.Drawing.SystemColors.Window
        Me.txtmotabieuhienadr.Location = New System.Drawing.Point(195, 53)
        Me.txtmotabieuhienadr.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmotabieuhienadr.Name = "txtmotabieuhienadr"
        Me.txtmotabieuhienadr.Size = New System.Drawing.Size(473, 22)
        Me.txtmotabieuhienadr.TabIndex = 5
        '
        'lblcacxetnghiemlienquan
        '
        Me.lblcacxetnghiemlienquan.AutoSize = True
        Me.lblcacxetnghiemlienquan.Location = New System.Drawing.Point(38, 81)
        Me.lblcacxetnghiemlienquan.Name = "lblcacxetnghiemlienquan"
        Me.lblcacxetnghiemlienquan.Size = New System.Drawing.Size(155, 16)
        Me.lblcacxetnghiemlienquan.TabIndex = 6
        Me.lblcacxetnghiemlienquan.Text = "Các xét nghiệm liên quan"
        Me.lblcacxetnghiemlienquan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtcacxetnghiemlienquan
        '
        Me.txtcacxetnghiemlienquan.BackColor = System.Drawing.SystemColors.Window
        Me.txtcacxetnghiemlienquan.Location = New System.Drawing.Point(195, 78)
        Me.txtcacxetnghiemlienquan.Margin = New System.Windows.Forms.Padding(0)
        Me.txtcacxetnghiemlienquan.Name = "txtcacxetnghiemlienquan"
        Me.txtcacxetnghiemlienquan.Size = New System.Drawing.Size(473, 22)
        Me.txtcacxetnghiemlienquan.TabIndex = 7
        '
        'lbltieusu
        '
        Me.lbltieusu.AutoSize = True
        Me.lbltieusu.Location = New System.Drawing.Point(142, 106)
        Me.lbltieusu.Name = "lbltieusu"
        Me.lbltieusu.Size = New System.Drawing.Size(51, 16)
        Me.lbltieusu.TabIndex = 8
        Me.lbltieusu.Text = "Tiền sử"
        Me.lbltieusu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txttieusu
        '
        Me.txttieusu.BackColor = System.Drawing.SystemColors.Window
        Me.txttieusu.Location = New System.Drawing.Point(195, 103)
        Me.txttieusu.Margin = New System.Windows.Forms.Padding(0)
        Me.txttieusu.Name = "txttieusu"
        Me.txttieusu.Size = New System.Drawing.Size(473, 22)
        Me.txttieusu.TabIndex = 9
        '
        'lblcachxutriphanung
        '
        Me.lblcachxutriphanung.AutoSize = True
        Me.lblcachxutriphanung.Location = New System.Drawing.Point(68, 131)
        Me.lblcachxutriphanung.Name = "lblcachxutriphanung"
        Me.lblcachxutriphanung.Size = New System.Drawing.Size(125, 16)
        Me.lblcachxutriphanung.TabIndex = 10
        Me.lblcachxutriphanung.Text = "Cách xử trí phản ứng"
        Me.lblcachxutriphanung.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtcachxutriphanung
        '
        Me.txtcachxutriphanung.BackColor = System.Drawing.SystemColors.Window
        Me.txtcachxutriphanung.Location = New System.Drawing.Point(195, 128)
        Me.txtcachxutriphanung.Margin = New System.Windows.Forms.Padding(0)
        Me.txtcachxutriphanung.Name = "txtcachxutriphanung"
        Me.txtcachxutriphanung.Size = New System.Drawing.Size(473, 22)
        Me.txtcachxutriphanung.TabIndex = 11
        '
        'lblmucdonghiemtrong
        '
        Me.lblmucdonghiemtrong.AutoSize = True
        Me.lblmucdonghiemtrong.Location = New System.Drawing.Point(62, 156)
        Me.lblmucdonghiemtrong.Name = "lblmucdonghiemtrong"
        Me.lblmucdonghiemtrong.Size = New System.Drawing.Size(131, 16)
        Me.lblmucdonghiemtrong.TabIndex = 12
        Me.lblmucdonghiemtrong.Text = "Mức độ nghiêm trọng"
        '
        'txtmucdonghiemtrong
        '
        Me.txtmucdonghiemtrong.BackColor = System.Drawing.SystemColors.Window
        Me.txtmucdonghiemtrong.Location = New System.Drawing.Point(195, 153)
        Me.txtmucdonghiemtrong.LrBatBuoc = False
        Me.txtmucdonghiemtrong.LrCauLenhNguon = "spgetdm11"
        Me.txtmucdonghiemtrong.LrCotGiaTri = "ma"
        Me.txtmucdonghiemtrong.LrCotHienThi = "ten"
        Me.txtmucdonghiemtrong.LrCotTimKiem = "ten"
        Me.txtmucdonghiemtrong.LrCotTimKiemEn = "ten"
        Me.txtmucdonghiemtrong.LrDinhDangTieuDe = "ma|H=Mã|W=50;ten|H=Tên|W=FILL;"
        Me.txtmucdonghiemtrong.LrKichThuocLuoi = New System.Drawing.Size(473, 221)
        Me.txtmucdonghiemtrong.LrNhapTuDo = True
        Me.txtmucdonghiemtrong.LrSoDongHienThi = 10
        Me.txtmucdonghiemtrong.LrTimDungTruoc = True
        Me.txtmucdonghiemtrong.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmucdonghiemtrong.Name = "txtmucdonghiemtrong"
        Me.txtmucdonghiemtrong.Size = New System.Drawing.Size(473, 22)
        Me.txtmucdonghiemtrong.TabIndex = 13
        Me.txtmucdonghiemtrong.Tag = resources.GetObject("txtmucdonghiemtrong.Tag")
        '
        'txtketquasaukhixutri
        '
        Me.txtketquasaukhixutri.BackColor = System.Drawing.SystemColors.Window
        Me.txtketquasaukhixutri.Location = New System.Drawing.Point(195, 178)
        Me.txtketquasaukhixutri.LrBatBuoc = False
        Me.txtketquasaukhixutri.LrCauLenhNguon = "spgetdm12"
        Me.txtketquasaukhixutri.LrCotGiaTri = "ma"
        Me.txtketquasaukhixutri.LrCotHienThi = "ten"
        Me.txtketquasaukhixutri.LrCotTimKiem = "ten"
        Me.txtketquasaukhixutri.LrCotTimKiemEn = "ten"
        Me.txtketquasaukhixutri.LrDinhDangTieuDe = "ma|H=Mã|W=50;ten|H=Tên|W=FILL;"
        Me.txtketquasaukhixutri.LrKichThuocLuoi = New System.Drawing.Size(473, 221)
        Me.txtketquasaukhixutri.LrNhapTuDo = True
        Me.txtketquasaukhixutri.LrSoDongHienThi = 10
        Me.txtketquasaukhixutri.LrTimDungTruoc = True
        Me.txtketquasaukhixutri.Margin = New System.Windows.Forms.Padding(0)
        Me.txtketquasaukhixutri.Name = "txtketquasaukhixutri"
        Me.txtketquasaukhixutri.Size = New System.Drawing.Size(473, 22)
        Me.txtketquasaukhixutri.TabIndex = 15
        Me.txtketquasaukhixutri.Tag = resources.GetObject("txtketquasaukhixutri.Tag")
        '
        'lblketquasaukhixutri
        '
        Me.lblketquasaukhixutri.AutoSize = True
        Me.lblketquasaukhixutri.Location = New System.Drawing.Point(67, 181)
        Me.lblketquasaukhixutri.Name = "lblketquasaukhixutri"
        Me.lblketquasaukhixutri.Size = New System.Drawing.Size(126, 16)
        Me.lblketquasaukhixutri.TabIndex = 14
        Me.lblketquasaukhixutri.Text = "Kết quả sau khi xử trí"
        '
        'lblngaybatdau
        '
        Me.lblngaybatdau.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblngaybatdau.Location = New System.Drawing.Point(105, 206)
        Me.lblngaybatdau.LrHienDauNhac = False
        Me.lblngaybatdau.Margin = New System.Windows.Forms.Padding(0)
        Me.lblngaybatdau.Name = "lblngaybatdau"
        Me.lblngaybatdau.Size = New System.Drawing.Size(88, 16)
        Me.lblngaybatdau.TabIndex = 16
        Me.lblngaybatdau.Text = "Ngày bắt đầu"
        '
        'txtngaybatdau
        '
        Me.txtngaybatdau.BackColor = System.Drawing.SystemColors.Window
        Me.txtngaybatdau.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngaybatdau.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngaybatdau.Location = New System.Drawing.Point(195, 203)
        Me.txtngaybatdau.LrBatBuoc = True
        Me.txtngaybatdau.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngaybatdau.Name = "txtngaybatdau"
        Me.txtngaybatdau.Size = New System.Drawing.Size(124, 22)
        Me.txtngaybatdau.TabIndex = 17
        Me.txtngaybatdau.Value = New Date(CType(0, Long))
        '
        'lblngayketthuc
        '
        Me.lblngayketthuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblngayketthuc.Location = New System.Drawing.Point(105, 231)
        Me.lblngayketthuc.LrHienDauNhac = False
        Me.lblngayketthuc.Margin = New System.Windows.Forms.Padding(0)
        Me.lblngayketthuc.Name = "lblngayketthuc"
        Me.lblngayketthuc.Size = New System.Drawing.Size(88, 16)
        Me.lblngayketthuc.TabIndex = 18
        Me.lblngayketthuc.Text = "Ngày kết thúc"
        '
        'txtngayketthuc
        '
        Me.txtngayketthuc.BackColor = System.Drawing.SystemColors.Window
        Me.txtngayketthuc.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngayketthuc.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngayketthuc.Location = New System.Drawing.Point(195, 228)
        Me.txtngayketthuc.LrBatBuoc = True
        Me.txtngayketthuc.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngayketthuc.Name = "txtngayketthuc"
        Me.txtngayketthuc.Size = New System.Drawing.Size(124, 22)
        Me.txtngayketthuc.TabIndex = 19
        Me.txtngayketthuc.Value = New Date(CType(0, Long))
        '
        'lbllydodungthuoc
        '
        Me.lbllydodungthuoc.AutoSize = True
        Me.lbllydodungthuoc.Location = New System.Drawing.Point(85, 256)
        Me.lbllydodungthuoc.Name = "lbllydodungthuoc"
        Me.lbllydodungthuoc.Size = New System.Drawing.Size(108, 16)
        Me.lbllydodungthuoc.TabIndex = 20
        Me.lbllydodungthuoc.Text = "Lý do dùng thuốc"
        Me.lbllydodungthuoc.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtlydodungthuoc
        '
        Me.txtlydodungthuoc.BackColor = System.Drawing.SystemColors.Window
        Me.txtlydodungthuoc.Location = New System.Drawing.Point(195, 253)
        Me.txtlydodungthuoc.Margin = New System.Windows.Forms.Padding(0)
        Me.txtlydodungthuoc.Name = "txtlydodungthuoc"
        Me.txtlydodungthuoc.Size = New System.Drawing.Size(473, 22)
        Me.txtlydodungthuoc.TabIndex = 21
        '
        'txtsaukhingunggiamlieudung
        '
        Me.txtsaukhingunggiamlieudung.BackColor = System.Drawing.SystemColors.Window
        Me.txtsaukhingunggiamlieudung.Location = New System.Drawing.Point(195, 278)
        Me.txtsaukhingunggiamlieudung.LrBatBuoc = False
        Me.txtsaukhingunggiamlieudung.LrCauLenhNguon = "spgetdm14"
        Me.txtsaukhingunggiamlieudung.LrCotGiaTri = "ma"
        Me.txtsaukhingunggiamlieudung.LrCotHienThi = "ten"
        Me.txtsaukhingunggiamlieudung.LrCotTimKiem = "ten"
        Me.txtsaukhingunggiamlieudung.LrCotTimKiemEn = "ten"
        Me.txtsaukhingunggiamlieudung.LrDinhDangTieuDe = "ma|H=Mã|W=50;ten|H=Tên|W=FILL;"
        Me.txtsaukhingunggiamlieudung.LrKichThuocLuoi = New System.Drawing.Size(473, 221)
        Me.txtsaukhingunggiamlieudung.LrNhapTuDo = True
        Me.txtsaukhingunggiamlieudung.LrSoDongHienThi = 10
        Me.txtsaukhingunggiamlieudung.LrTimDungTruoc = True
        Me.txtsaukhingunggiamlieudung.Margin = New System.Windows.Forms.Padding(0)
        Me.txtsaukhingunggiamlieudung.Name = "txtsaukhingunggiamlieudung"
        Me.txtsaukhingunggiamlieudung.Size = New System.Drawing.Size(473, 22)
        Me.txtsaukhingunggiamlieudung.TabIndex = 23
        Me.txtsaukhingunggiamlieudung.Tag = resources.GetObject("txtsaukhingunggiamlieudung.Tag")
        '
        'lblsaukhingunggiamlieudung
        '
        Me.lblsaukhingunggiamlieudung.AutoSize = True
        Me.lblsaukhingunggiamlieudung.Location = New System.Drawing.Point(44, 281)
        Me.lblsaukhingunggiamlieudung.Name = "lblsaukhingunggiamlieudung"
        Me.lblsaukhingunggiamlieudung.Size = New System.Drawing.Size(149, 16)
        Me.lblsaukhingunggiamlieudung.TabIndex = 22
        Me.lblsaukhingunggiamlieudung.Text = "Sau khi ngưng/giảm liều"
        '
        'txttaisudungthuoc
        '
        Me.txttaisudungthuoc.BackColor = System.Drawing.SystemColors.Window
        Me.txttaisudungthuoc.Location = New System.Drawing.Point(195, 303)
        Me.txttaisudungthuoc.LrBatBuoc = False
        Me.txttaisudungthuoc.LrCauLenhNguon = "spgetdm15"
        Me.txttaisudungthuoc.LrCotGiaTri = "ma"
        Me.txttaisudungthuoc.LrCotHienThi = "ten"
        Me.txttaisudungthuoc.LrCotTimKiem = "ten"
        Me.txttaisudungthuoc.LrCotTimKiemEn = "ten"
        Me.txttaisudungthuoc.LrDinhDangTieuDe = "ma|H=Mã|W=50;ten|H=Tên|W=FILL;"
        Me.txttaisudungthuoc.LrKichThuocLuoi = New System.Drawing.Size(473, 221)
        Me.txttaisudungthuoc.LrNhapTuDo = True
        Me.txttaisudungthuoc.LrSoDongHienThi = 10
        Me.txttaisudungthuoc.LrTimDungTruoc = True
        Me.txttaisudungthuoc.Margin = New System.Windows.Forms.Padding(0)
        Me.txttaisudungthuoc.Name = "txttaisudungthuoc"
        Me.txttaisudungthuoc.Size = New System.Drawing.Size(473, 22)
        Me.txttaisudungthuoc.TabIndex = 25
        Me.txttaisudungthuoc.Tag = resources.GetObject("txttaisudungthuoc.Tag")
        '
        'lbltaisudungthuoc
        '
        Me.lbltaisudungthuoc.AutoSize = True
        Me.lbltaisudungthuoc.Location = New System.Drawing.Point(81, 306)
        Me.lbltaisudungthuoc.Name = "lbltaisudungthuoc"
        Me.lbltaisudungthuoc.Size = New System.Drawing.Size(112, 16)
        Me.lbltaisudungthuoc.TabIndex = 24
        Me.lbltaisudungthuoc.Text = "Tái sử dụng thuốc"
        '
        'lblcacthuocdungdongthoi
        '
        Me.lblcacthuocdungdongthoi.AutoSize = True
        Me.lblcacthuocdungdongthoi.Location = New System.Drawing.Point(36, 331)
        Me.lblcacthuocdungdongthoi.Name = "lblcacthuocdungdongthoi"
        Me.lblcacthuocdungdongthoi.Size = New System.Drawing.Size(157, 16)
        Me.lblcacthuocdungdongthoi.TabIndex = 26
        Me.lblcacthuocdungdongthoi.Text = "Các thuốc dùng đồng thời"
        '
        'dtgcacthuocdungdongthoi
        '
        Me.dtgcacthuocdungdongthoi.AllowUserToAddRows = False
        Me.dtgcacthuocdungdongthoi.AllowUserToDeleteRows = False
        Me.dtgcacthuocdungdongthoi.AllowUserToResizeColumns = False
        Me.dtgcacthuocdungdongthoi.AllowUserToResizeRows = False
        Me.dtgcacthuocdungdongthoi.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgcacthuocdungdongthoi.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgcacthuocdungdongthoi.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column2, Me.Column3, Me.Column4})
        Me.dtgcacthuocdungdongthoi.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgcacthuocdungdongthoi.Location = New System.Drawing.Point(195, 328)
        Me.dtgcacthuocdungdongthoi.MultiSelect = False
        Me.dtgcacthuocdungdongthoi.Name = "dtgcacthuocdungdongthoi"
        Me.dtgcacthuocdungdongthoi.RowHeadersVisible = False
        Me.dtgcacthuocdungdongthoi.Size = New System.Drawing.Size(473, 196)
        Me.dtgcacthuocdungdongthoi.TabIndex = 27
        '
        'Column2
        '
        Me.Column2.DataPropertyName = "mahh"
        Me.Column2.HeaderText = "Mã HH"
        Me.Column2.Name = "Column2"
        Me.Column2.Visible = False
        '
        'Column3
        '
        Me.Column3.DataPropertyName = "maview"
        Me.Column3.HeaderText = "Mã View"
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        Me.Column4.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.Column4.DataPropertyName = "tenhh"
        Me.Column4.HeaderText = "Tên thuốc (F7: Xóa dòng)"
        Me.Column4.Name = "Column4"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnNew)
        Me.Panel1.Controls.Add(Me.btnEdit)
        Me.Panel1.Controls.Add(Me.btnDelete)
        Me.Panel1.Controls.Add(Me.btnSave)
        Me.Panel1.Controls.Add(Me.btnPrint)
        Me.Panel1.Controls.Add(Me.btnClose)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 523)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Padding = New System.Windows.Forms.Padding(3)
        Me.Panel1.Size = New System.Drawing.Size(671, 36)
        Me.Panel1.TabIndex = 28
        '
        'btnNew
        '
        Me.btnNew.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNew.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Image = Global.LrSystemCore.My.Resources.Resources.Them
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(128, 3)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(95, 30)
        Me.btnNew.TabIndex = 0
        Me.btnNew.Text = "Thêm (F3)"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Image = Global.LrSystemCore.My.Resources.Resources.Sua
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(223, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(85, 30)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.Text = "Sửa (F4)"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Image = Global.LrSystemCore.My.Resources.Resources.Xoa
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(308, 3)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(88, 30)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.Text = "Xoá (F8)"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Image = Global.LrSystemCore.My.Resources.Resources.Luu
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(396, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 30)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Text = "Lưu (F2)"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        '
        'btnPrint.CheckInLuon
        '
        Me.btnPrint.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPrint.CheckInLuon.AutoSize = True
        Me.btnPrint.CheckInLuon.Location = New System.Drawing.Point(73, 6)
        Me.btnPrint.CheckInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnPrint.CheckInLuon.Name = "ChkInLuon"
        Me.btnPrint.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnPrint.CheckInLuon.TabIndex = 0
        Me.btnPrint.CheckInLuon.Text = "In &luôn"
        Me.btnPrint.CheckInLuon.UseVisualStyleBackColor = True
        '
        'btnPrint.CheckMacDinh
        '
        Me.btnPrint.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPrint.CheckMacDinh.AutoSize = True
        Me.btnPrint.CheckMacDinh.Location = New System.Drawing.Point(137, 6)
        Me.btnPrint.CheckMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnPrint.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnPrint.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnPrint.CheckMacDinh.TabIndex = 0
        Me.btnPrint.CheckMacDinh.Text = "&Mặc định"
        Me.btnPrint.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnPrint.chkInLuon = Me.btnPrint.CheckInLuon
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Right
        '
        'btnPrint.ExPanel
        '
        Me.btnPrint.ExPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btnPrint.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ExPanel.ForeColor = System.Drawing.Color.Black
        Me.btnPrint.ExPanel.Location = New System.Drawing.Point(375, 280)
        Me.btnPrint.ExPanel.Name = "ExPanel"
        Me.btnPrint.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnPrint.ExPanel.Size = New System.Drawing.Size(296, 246)
        Me.btnPrint.ExPanel.TabIndex = 0
        Me.btnPrint.ExPanelSize = New System.Drawing.Size(296, 246)
        '
        'btnPrint.FlowPanelCheck
        '
        Me.btnPrint.FlowPanelCheck.AutoSize = True
        Me.btnPrint.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPrint.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnPrint.FlowPanelCheck.Location = New System.Drawing.Point(77, 0)
        Me.btnPrint.FlowPanelCheck.Name = "FpnCheck"
        Me.btnPrint.FlowPanelCheck.Size = New System.Drawing.Size(217, 26)
        Me.btnPrint.FlowPanelCheck.TabIndex = 0
        Me.btnPrint.FlowPanelCheck.WrapContents = False
        '
        'btnPrint.FlowPanelSettings
        '
        Me.btnPrint.FlowPanelSettings.AutoSize = True
        Me.btnPrint.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrint.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnPrint.FlowPanelSettings.Name = "FpnSettings"
        Me.btnPrint.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnPrint.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnPrint.FlowPanelSettings.TabIndex = 0
        Me.btnPrint.FlowPanelSettings.WrapContents = False
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.KeyMauIn = "ARDCT"
        Me.btnPrint.KeyMIni = ""
        '
        'btnPrint.LinkLeGiay
        '
        Me.btnPrint.LinkLeGiay.AutoSize = True
        Me.btnPrint.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnPrint.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnPrint.LinkLeGiay.Name = "LblLeGiay"
        Me.btnPrint.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnPrint.LinkLeGiay.TabIndex = 0
        Me.btnPrint.LinkLeGiay.TabStop = True
        Me.btnPrint.LinkLeGiay.Text = "LG"
        '
        'btnPrint.LinkLichSu
        '
        Me.btnPrint.LinkLichSu.AutoSize = True
        Me.btnPrint.LinkLichSu.LinkColor = System.Drawing.Color.Blue
        Me.btnPrint.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnPrint.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnPrint.LinkLichSu.Name = "LblLichSu"
        Me.btnPrint.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnPrint.LinkLichSu.TabIndex = 0
        Me.btnPrint.LinkLichSu.TabStop = True
        Me.btnPrint.LinkLichSu.Text = "LS"
        '
        'btnPrint.LinkThietLap
        '
        Me.btnPrint.LinkThietLap.AutoSize = True
        Me.btnPrint.LinkThietLap.LinkColor = System.Drawing.Color.Blue
        Me.btnPrint.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnPrint.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnPrint.LinkThietLap.Name = "LblThietLap"
        Me.btnPrint.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnPrint.LinkThietLap.TabIndex = 0
        Me.btnPrint.LinkThietLap.TabStop = True
        Me.btnPrint.LinkThietLap.Text = "TL"
        Me.btnPrint.Location = New System.Drawing.Point(481, 3)
        Me.btnPrint.Name = "btnPrint"
        '
        'btnPrint.PanelFooter
        '
        Me.btnPrint.PanelFooter.Location = New System.Drawing.Point(1, 217)
        Me.btnPrint.PanelFooter.Name = "PnlFooter"
        Me.btnPrint.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnPrint.PanelFooter.Size = New System.Drawing.Size(294, 28)
        Me.btnPrint.PanelFooter.TabIndex = 1
        '
        'btnPrint.PanelHeader
        '
        Me.btnPrint.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.btnPrint.PanelHeader.Name = "PnlHeader"
        Me.btnPrint.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnPrint.PanelHeader.Size = New System.Drawing.Size(298, 28)
        Me.btnPrint.PanelHeader.TabIndex = 0
        '
        'btnPrint.PanelLeft
        '
        Me.btnPrint.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnPrint.PanelLeft.Name = "PnlLeft"
        Me.btnPrint.PanelLeft.Size = New System.Drawing.Size(40, 248)
        Me.btnPrint.PanelLeft.TabIndex = 0
        '
        'btnPrint.PanelOptions
        '
        Me.btnPrint.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrint.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnPrint.PanelOptions.Name = "PnlOptions"
        Me.btnPrint.PanelOptions.Size = New System.Drawing.Size(294, 26)
        Me.btnPrint.PanelOptions.TabIndex = 0
        '
        'btnPrint.PanelRight
        '
        Me.btnPrint.PanelRight.Location = New System.Drawing.Point(258, 0)
        Me.btnPrint.PanelRight.Name = "PnlRight"
        Me.btnPrint.PanelRight.Size = New System.Drawing.Size(40, 248)
        Me.btnPrint.PanelRight.TabIndex = 1
        Me.btnPrint.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrint.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrint.ShowPopupDirection = LrSystemCore.ShowPopupDirections.DuoiTrai
        Me.btnPrint.Size = New System.Drawing.Size(81, 30)
        Me.btnPrint.SplitImage = CType(resources.GetObject("btnPrint.SplitImage"), System.Drawing.Image)
        Me.btnPrint.TabIndex = 10
        Me.btnPrint.Text = "&In (F9)"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(562, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 30)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "&Thoát (Esc)"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'frmADR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(671, 559)
        Me.ControlBox = False
        Me.Controls.Add(Me.dtgcacthuocdungdongthoi)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.lblcacthuocdungdongthoi)
        Me.Controls.Add(Me.lbltaisudungthuoc)
        Me.Controls.Add(Me.lblsaukhingunggiamlieudung)
        Me.Controls.Add(Me.lblketquasaukhixutri)
        Me.Controls.Add(Me.lblmucdonghiemtrong)
        Me.Controls.Add(Me.txttaisudungthuoc)
        Me.Controls.Add(Me.txtsaukhingunggiamlieudung)
        Me.Controls.Add(Me.txtketquasaukhixutri)
        Me.Controls.Add(Me.txtmucdonghiemtrong)
        Me.Controls.Add(Me.txtlydodungthuoc)
        Me.Controls.Add(Me.lbllydodungthuoc)
        Me.Controls.Add(Me.txtcachxutriphanung)
        Me.Controls.Add(Me.lblcachxutriphanung)
        Me.Controls.Add(Me.txttieusu)
        Me.Controls.Add(Me.lbltieusu)
        Me.Controls.Add(Me.txtcacxetnghiemlienquan)
        Me.Controls.Add(Me.lblcacxetnghiemlienquan)
        Me.Controls.Add(Me.txtmotabieuhienadr)
        Me.Controls.Add(Me.lblmotabieuhienadr)
        Me.Controls.Add(Me.txtphanungxuathiensaubaolau)
        Me.Controls.Add(Me.lblphanungxuathiensaubaolau)
        Me.Controls.Add(Me.txtngayketthuc)
        Me.Controls.Add(Me.lblngayketthuc)
        Me.Controls.Add(Me.txtngaybatdau)
        Me.Controls.Add(Me.lblngaybatdau)
        Me.Controls.Add(Me.txtngayxuathienphanung)
        Me.Controls.Add(Me.lblngayxuathienphanung)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmADR"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Theo dõi phản ứng có hại của thuốc ADR"
        CType(Me.dtgcacthuocdungdongthoi, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.btnPrint.ExPanel.ResumeLayout(False)
        Me.btnPrint.FlowPanelCheck.ResumeLayout(False)
        Me.btnPrint.FlowPanelCheck.PerformLayout()
        Me.btnPrint.FlowPanelSettings.ResumeLayout(False)
        Me.btnPrint.FlowPanelSettings.PerformLayout()
        Me.btnPrint.PanelFooter.ResumeLayout(False)
        Me.btnPrint.PanelOptions.ResumeLayout(False)
        Me.btnPrint.PanelOptions.PerformLayout()
        Me.btnPrint.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtngayxuathienphanung As LrSystemCore.uc_NgayGio
    Friend WithEvents lblngayxuathienphanung As LrSystemCore.uc_DauNhac
    Friend WithEvents txtphanungxuathiensaubaolau As System.Windows.Forms.TextBox
    Friend WithEvents lblphanungxuathiensaubaolau As System.Windows.Forms.Label
    Friend WithEvents lblmotabieuhienadr As System.Windows.Forms.Label
    Friend WithEvents txtmotabieuhienadr As System.Windows.Forms.TextBox
    Friend WithEvents lblcacxetnghiemlienquan As System.Windows.Forms.Label
    Friend WithEvents txtcacxetnghiemlienquan As System.Windows.Forms.TextBox
    Friend WithEvents lbltieusu As System.Windows.Forms.Label
    Friend WithEvents txttieusu As System.Windows.Forms.TextBox
    Friend WithEvents lblcachxutriphanung As System.Windows.Forms.Label
    Friend WithEvents txtcachxutriphanung As System.Windows.Forms.TextBox
    Friend WithEvents lblmucdonghiemtrong As System.Windows.Forms.Label
    Friend WithEvents txtmucdonghiemtrong As LrSystemCore.LrTextBox
    Friend WithEvents txtketquasaukhixutri As LrSystemCore.LrTextBox
    Friend WithEvents lblketquasaukhixutri As System.Windows.Forms.Label
    Friend WithEvents lblngaybatdau As LrSystemCore.uc_DauNhac
    Friend WithEvents txtngaybatdau As LrSystemCore.uc_NgayGio
    Friend WithEvents lblngayketthuc As LrSystemCore.uc_DauNhac
    Friend WithEvents txtngayketthuc As LrSystemCore.uc_NgayGio
    Friend WithEvents lbllydodungthuoc As System.Windows.Forms.Label
    Friend WithEvents txtlydodungthuoc As System.Windows.Forms.TextBox
    Friend WithEvents txtsaukhingunggiamlieudung As LrSystemCore.LrTextBox
    Friend WithEvents lblsaukhingunggiamlieudung As System.Windows.Forms.Label
    Friend WithEvents txttaisudungthuoc As LrSystemCore.LrTextBox
    Friend WithEvents lbltaisudungthuoc As System.Windows.Forms.Label
    Friend WithEvents lblcacthuocdungdongthoi As System.Windows.Forms.Label
    Friend WithEvents dtgcacthuocdungdongthoi As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnPrint As LrHelperCore.BtnPrint
End Class
