<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmTongHopTraVo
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
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTongHopTraVo))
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.cbbKhoa = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dtgChiTietVo = New System.Windows.Forms.DataGridView()
        Me.maview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tenhh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.soluong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dongia = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.thanhtien = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tendonvitinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieulinh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.makkxuat = New LrSystemCore.MakeGridView.ComboboxColumn()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.dtgPhieuTraLai = New System.Windows.Forms.DataGridView()
        Me.stt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.matralaivothuoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chon = New LrSystemCore.MakeGridView.CheckboxColumn()
        Me.emakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.hoten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.atenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.txtNguoiTongHop = New LrSystemCore.LrTextBox()
        Me.txtNgayTongHop = New LrSystemCore.uc_NgayGio()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.btnTongHop = New System.Windows.Forms.Button()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.dtgChiTietThuocTH = New LrSystemCore.LrDataGridView()
        Me.matralaict = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.chkXemTong = New System.Windows.Forms.CheckBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.dtgPhieuTraLaiTH = New LrSystemCore.LrDataGridView()
        Me.amatralaivothuoc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ahovaten = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieutralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngaylap = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nguoitra = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.nguoinhan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.dtgTongPhieuTra = New System.Windows.Forms.DataGridView()
        Me.astt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.matralaivothuocth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.bchon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.sophieuth = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.tennguoitonghop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngaytonghop = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngayduyet = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.btnInPhieuDaDuyetTongHopAll = New LrHelperCore.BtnPrint()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.GridSearch1 = New LrSystemCore.GridSearch()
        Me.txtNgayDuyet = New LrSystemCore.uc_NgayGio()
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnHuyDuyet = New System.Windows.Forms.Button()
        Me.btnDuyetThuocVatTu = New System.Windows.Forms.Button()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.chkDaDuyet = New System.Windows.Forms.CheckBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.GridMultiCheckData = New LrSystemCore.GridMultiCheckProvider()
        Me.GridMultiCheckProviderth = New LrSystemCore.GridMultiCheckProvider()
        Me.Panel1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dtgChiTietVo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        CType(Me.dtgPhieuTraLai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        CType(Me.dtgChiTietThuocTH, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel10.SuspendLayout()
        CType(Me.dtgPhieuTraLaiTH, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dtgTongPhieuTra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.SuspendLayout()
        Me.btnInPhieuDaDuyetTongHopAll.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.cbbKhoa)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.txtTuNgay)
        Me.Panel1.Controls.Add(Me.txtDenNgay)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1315, 30)
        Me.Panel1.TabIndex = 0
        '
        'cbbKhoa
        '
        Me.cbbKhoa.FormattingEnabled = True
        Me.cbbKhoa.Location = New System.Drawing.Point(87, 4)
        Me.cbbKhoa.Name = "cbbKhoa"
        Me.cbbKhoa.Size = New System.Drawing.Size(238, 24)
        Me.cbbKhoa.TabIndex = 14
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(7, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 16)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Khoa trả lại"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(331, 7)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Ngày trả từ"
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(406, 4)
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 11
        Me.txtTuNgay.Value = New Date(CType(0, Long))
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(620, 4)
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 13
        Me.txtDenNgay.Value = New Date(CType(0, Long))
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(532, 7)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(84, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Ngày trả đến"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.Location = New System.Drawing.Point(0, 30)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(1315, 426)
        Me.TabControl1.TabIndex = 1
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.Panel3)
        Me.TabPage1.Controls.Add(Me.Panel2)
        Me.TabPage1.Controls.Add(Me.Panel6)
        Me.TabPage1.Controls.Add(Me.Panel5)
        Me.TabPage1.Location = New System.Drawing.Point(4, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(1307, 397)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Tổng hợp"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.dtgChiTietVo)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(473, 28)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(831, 322)
        Me.Panel3.TabIndex = 1
        '
        'dtgChiTietVo
        '
        Me.dtgChiTietVo.AllowUserToAddRows = False
        Me.dtgChiTietVo.AllowUserToResizeRows = False
        Me.dtgChiTietVo.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgChiTietVo.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.maview, Me.tenhh, Me.soluong, Me.dongia, Me.thanhtien, Me.tendonvitinh, Me.sophieulinh, Me.makkxuat})
        Me.dtgChiTietVo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietVo.Location = New System.Drawing.Point(0, 0)
        Me.dtgChiTietVo.Name = "dtgChiTietVo"
        Me.dtgChiTietVo.RowHeadersVisible = False
        Me.dtgChiTietVo.Size = New System.Drawing.Size(831, 322)
        Me.dtgChiTietVo.TabIndex = 3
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
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle19.Format = "N2"
        Me.soluong.DefaultCellStyle = DataGridViewCellStyle19
        Me.soluong.FillWeight = 90.0!
        Me.soluong.HeaderText = "Số lượng"
        Me.soluong.MinimumWidth = 90
        Me.soluong.Name = "soluong"
        Me.soluong.ReadOnly = True
        Me.soluong.Width = 90
        '
        'dongia
        '
        Me.dongia.DataPropertyName = "dongia"
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle20.Format = "N2"
        Me.dongia.DefaultCellStyle = DataGridViewCellStyle20
        Me.dongia.FillWeight = 90.0!
        Me.dongia.HeaderText = "Đơn giá"
        Me.dongia.MinimumWidth = 90
        Me.dongia.Name = "dongia"
        Me.dongia.ReadOnly = True
        Me.dongia.Width = 90
        '
        'thanhtien
        '
        Me.thanhtien.DataPropertyName = "thanhtien"
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle21.Format = "N2"
        Me.thanhtien.DefaultCellStyle = DataGridViewCellStyle21
        Me.thanhtien.FillWeight = 110.0!
        Me.thanhtien.HeaderText = "Thành tiền"
        Me.thanhtien.MinimumWidth = 110
        Me.thanhtien.Name = "thanhtien"
        Me.thanhtien.ReadOnly = True
        Me.thanhtien.Width = 110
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
        'sophieulinh
        '
        Me.sophieulinh.DataPropertyName = "sophieulinh"
        Me.sophieulinh.FillWeight = 120.0!
        Me.sophieulinh.HeaderText = "Số phiếu lĩnh"
        Me.sophieulinh.MinimumWidth = 120
        Me.sophieulinh.Name = "sophieulinh"
        Me.sophieulinh.ReadOnly = True
        Me.sophieulinh.Width = 120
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
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.dtgPhieuTraLai)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(3, 28)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(470, 322)
        Me.Panel2.TabIndex = 0
        '
        'dtgPhieuTraLai
        '
        Me.dtgPhieuTraLai.AllowUserToAddRows = False
        Me.dtgPhieuTraLai.AllowUserToResizeRows = False
        Me.dtgPhieuTraLai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgPhieuTraLai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.stt, Me.matralaivothuoc, Me.chon, Me.emakcb, Me.hoten, Me.sophieu, Me.ngay, Me.atenkk})
        Me.dtgPhieuTraLai.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgPhieuTraLai.Location = New System.Drawing.Point(0, 0)
        Me.dtgPhieuTraLai.Name = "dtgPhieuTraLai"
        Me.dtgPhieuTraLai.RowHeadersVisible = False
        Me.dtgPhieuTraLai.Size = New System.Drawing.Size(470, 322)
        Me.dtgPhieuTraLai.TabIndex = 2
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
        'matralaivothuoc
        '
        Me.matralaivothuoc.DataPropertyName = "matralaivothuoc"
        Me.matralaivothuoc.HeaderText = "matralaivothuoc"
        Me.matralaivothuoc.Name = "matralaivothuoc"
        Me.matralaivothuoc.ReadOnly = True
        Me.matralaivothuoc.Visible = False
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
        Me.sophieu.HeaderText = "Số phiêu"
        Me.sophieu.Name = "sophieu"
        Me.sophieu.ReadOnly = True
        Me.sophieu.ToolTipText = "Số phiêu trả"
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
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.Panel7)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel6.Location = New System.Drawing.Point(3, 3)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(1301, 25)
        Me.Panel6.TabIndex = 3
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.Panel7.Controls.Add(Me.Label6)
        Me.Panel7.Controls.Add(Me.Label5)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(1301, 25)
        Me.Panel7.TabIndex = 36
        '
        'Label6
        '
        Me.Label6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Location = New System.Drawing.Point(475, 5)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(163, 16)
        Me.Label6.TabIndex = 4
        Me.Label6.Text = "Danh sách thuốc vật tư"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.White
        Me.Label5.Location = New System.Drawing.Point(5, 5)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(89, 16)
        Me.Label5.TabIndex = 3
        Me.Label5.Text = "Phiếu trả lại"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.Panel4)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(3, 350)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1301, 44)
        Me.Panel5.TabIndex = 2
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.txtNguoiTongHop)
        Me.Panel4.Controls.Add(Me.txtNgayTongHop)
        Me.Panel4.Controls.Add(Me.Label8)
        Me.Panel4.Controls.Add(Me.Label7)
        Me.Panel4.Controls.Add(Me.btnTongHop)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel4.Location = New System.Drawing.Point(0, 6)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1301, 38)
        Me.Panel4.TabIndex = 0
        '
        'txtNguoiTongHop
        '
        Me.txtNguoiTongHop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNguoiTongHop.BackColor = System.Drawing.Color.White
        Me.txtNguoiTongHop.LrCauLenhNguon = "getdmnhanvien"
        Me.txtNguoiTongHop.LrCotGiaTri = "manv"
        Me.txtNguoiTongHop.LrCotHienThi = "tennv"
        Me.txtNguoiTongHop.LrCotTimKiem = "manv,tennv"
        Me.txtNguoiTongHop.LrDinhDangTieuDe = "tennv|H=Tên nhân viên|W=Fill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtNguoiTongHop.LrKichThuocLuoi = New System.Drawing.Size(165, 133)
        Me.txtNguoiTongHop.Location = New System.Drawing.Point(210, 9)
        Me.txtNguoiTongHop.Name = "txtNguoiTongHop"
        Me.txtNguoiTongHop.Size = New System.Drawing.Size(165, 22)
        Me.txtNguoiTongHop.TabIndex = 39
        Me.txtNguoiTongHop.Tag = resources.GetObject("txtNguoiTongHop.Tag")
        '
        'txtNgayTongHop
        '
        Me.txtNgayTongHop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNgayTongHop.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayTongHop.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayTongHop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayTongHop.Location = New System.Drawing.Point(478, 9)
        Me.txtNgayTongHop.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayTongHop.Name = "txtNgayTongHop"
        Me.txtNgayTongHop.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayTongHop.TabIndex = 38
        Me.txtNgayTongHop.Value = New Date(CType(0, Long))
        '
        'Label8
        '
        Me.Label8.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(379, 11)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(95, 16)
        Me.Label8.TabIndex = 37
        Me.Label8.Text = "Ngày tổng hợp"
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(108, 11)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(98, 16)
        Me.Label7.TabIndex = 36
        Me.Label7.Text = "Người tổng hợp"
        '
        'btnTongHop
        '
        Me.btnTongHop.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnTongHop.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnTongHop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTongHop.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTongHop.Image = Global.My.Resources.Resources.Done
        Me.btnTongHop.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTongHop.Location = New System.Drawing.Point(4, 4)
        Me.btnTongHop.Name = "btnTongHop"
        Me.btnTongHop.Size = New System.Drawing.Size(98, 30)
        Me.btnTongHop.TabIndex = 35
        Me.btnTongHop.Text = "Tổng hợp"
        Me.btnTongHop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTongHop.UseVisualStyleBackColor = True
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.dtgChiTietThuocTH)
        Me.TabPage2.Controls.Add(Me.Panel10)
        Me.TabPage2.Controls.Add(Me.dtgPhieuTraLaiTH)
        Me.TabPage2.Controls.Add(Me.dtgTongPhieuTra)
        Me.TabPage2.Controls.Add(Me.Panel9)
        Me.TabPage2.Controls.Add(Me.Panel8)
        Me.TabPage2.Location = New System.Drawing.Point(4, 25)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage2.Size = New System.Drawing.Size(1307, 397)
        Me.TabPage2.TabIndex = 1
        Me.TabPage2.Text = "Duyệt Tổng hợp"
        Me.TabPage2.UseVisualStyleBackColor = True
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
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle22.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle22.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle22.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle22.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle22.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle22.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgChiTietThuocTH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle22
        Me.dtgChiTietThuocTH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgChiTietThuocTH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.matralaict, Me.DataGridViewTextBoxColumn20, Me.DataGridViewTextBoxColumn21, Me.DataGridViewTextBoxColumn23, Me.DataGridViewTextBoxColumn24, Me.DataGridViewTextBoxColumn25, Me.DataGridViewTextBoxColumn22, Me.DataGridViewTextBoxColumn26, Me.DataGridViewTextBoxColumn27})
        Me.dtgChiTietThuocTH.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietThuocTH.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTietThuocTH.GridColor = System.Drawing.Color.LightGray
        Me.dtgChiTietThuocTH.Location = New System.Drawing.Point(420, 198)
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
        Me.dtgChiTietThuocTH.Size = New System.Drawing.Size(884, 136)
        Me.dtgChiTietThuocTH.TabIndex = 40
        '
        'matralaict
        '
        Me.matralaict.DataPropertyName = "matralaict"
        Me.matralaict.HeaderText = "matralaict"
        Me.matralaict.Name = "matralaict"
        Me.matralaict.ReadOnly = True
        Me.matralaict.Visible = False
        '
        'DataGridViewTextBoxColumn20
        '
        Me.DataGridViewTextBoxColumn20.DataPropertyName = "maview"
        Me.DataGridViewTextBoxColumn20.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn20.HeaderText = "Mã HH"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.ReadOnly = True
        Me.DataGridViewTextBoxColumn20.ToolTipText = "Mã thuốc - vật tư"
        Me.DataGridViewTextBoxColumn20.Width = 120
        '
        'DataGridViewTextBoxColumn21
        '
        Me.DataGridViewTextBoxColumn21.DataPropertyName = "tenhh"
        Me.DataGridViewTextBoxColumn21.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn21.HeaderText = "Tên thuốc vật tư"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.ReadOnly = True
        Me.DataGridViewTextBoxColumn21.Width = 150
        '
        'DataGridViewTextBoxColumn23
        '
        Me.DataGridViewTextBoxColumn23.DataPropertyName = "soluong"
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle23.Format = "N2"
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle23
        Me.DataGridViewTextBoxColumn23.HeaderText = "Số lượng"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.ReadOnly = True
        '
        'DataGridViewTextBoxColumn24
        '
        Me.DataGridViewTextBoxColumn24.DataPropertyName = "dongia"
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle24.Format = "N2"
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridViewTextBoxColumn24.HeaderText = "Đơn giá"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.ReadOnly = True
        '
        'DataGridViewTextBoxColumn25
        '
        Me.DataGridViewTextBoxColumn25.DataPropertyName = "thanhtien"
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle25.Format = "N2"
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle25
        Me.DataGridViewTextBoxColumn25.FillWeight = 110.0!
        Me.DataGridViewTextBoxColumn25.HeaderText = "Thành tiền"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.ReadOnly = True
        Me.DataGridViewTextBoxColumn25.Width = 110
        '
        'DataGridViewTextBoxColumn22
        '
        Me.DataGridViewTextBoxColumn22.DataPropertyName = "tendonvitinh"
        Me.DataGridViewTextBoxColumn22.FillWeight = 80.0!
        Me.DataGridViewTextBoxColumn22.HeaderText = "ĐVT"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.ReadOnly = True
        Me.DataGridViewTextBoxColumn22.Width = 80
        '
        'DataGridViewTextBoxColumn26
        '
        Me.DataGridViewTextBoxColumn26.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.DataGridViewTextBoxColumn26.DataPropertyName = "sophieulinh"
        Me.DataGridViewTextBoxColumn26.FillWeight = 120.0!
        Me.DataGridViewTextBoxColumn26.HeaderText = "Số phiếu lĩnh"
        Me.DataGridViewTextBoxColumn26.MinimumWidth = 120
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.ReadOnly = True
        '
        'DataGridViewTextBoxColumn27
        '
        Me.DataGridViewTextBoxColumn27.DataPropertyName = "tenkk"
        Me.DataGridViewTextBoxColumn27.HeaderText = "Khoa xuất"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.ReadOnly = True
        Me.DataGridViewTextBoxColumn27.Visible = False
        '
        'Panel10
        '
        Me.Panel10.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.Panel10.Controls.Add(Me.chkXemTong)
        Me.Panel10.Controls.Add(Me.Label11)
        Me.Panel10.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel10.Location = New System.Drawing.Point(420, 178)
        Me.Panel10.Name = "Panel10"
        Me.Panel10.Size = New System.Drawing.Size(884, 20)
        Me.Panel10.TabIndex = 41
        '
        'chkXemTong
        '
        Me.chkXemTong.AutoSize = True
        Me.chkXemTong.Checked = True
        Me.chkXemTong.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkXemTong.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkXemTong.Location = New System.Drawing.Point(776, 0)
        Me.chkXemTong.Name = "chkXemTong"
        Me.chkXemTong.Size = New System.Drawing.Size(108, 20)
        Me.chkXemTong.TabIndex = 11
        Me.chkXemTong.Text = "Xem tổng hợp"
        Me.chkXemTong.UseVisualStyleBackColor = True
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.White
        Me.Label11.Location = New System.Drawing.Point(3, 2)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(137, 16)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "Chi tiết thuốc vật tư"
        '
        'dtgPhieuTraLaiTH
        '
        Me.dtgPhieuTraLaiTH.AllowUserToAddRows = False
        Me.dtgPhieuTraLaiTH.AllowUserToDeleteRows = False
        Me.dtgPhieuTraLaiTH.AllowUserToResizeColumns = False
        Me.dtgPhieuTraLaiTH.AllowUserToResizeRows = False
        Me.dtgPhieuTraLaiTH.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgPhieuTraLaiTH.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgPhieuTraLaiTH.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgPhieuTraLaiTH.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.dtgPhieuTraLaiTH.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgPhieuTraLaiTH.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.amatralaivothuoc, Me.amakcb, Me.ahovaten, Me.sophieutralai, Me.ngaylap, Me.nguoitra, Me.nguoinhan})
        Me.dtgPhieuTraLaiTH.Dock = System.Windows.Forms.DockStyle.Top
        Me.dtgPhieuTraLaiTH.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgPhieuTraLaiTH.GridColor = System.Drawing.Color.LightGray
        Me.dtgPhieuTraLaiTH.Location = New System.Drawing.Point(420, 34)
        Me.dtgPhieuTraLaiTH.LrDangVaoDong = False
        Me.dtgPhieuTraLaiTH.LrDangVaoO = False
        Me.dtgPhieuTraLaiTH.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgPhieuTraLaiTH.MultiSelect = False
        Me.dtgPhieuTraLaiTH.Name = "dtgPhieuTraLaiTH"
        Me.dtgPhieuTraLaiTH.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgPhieuTraLaiTH.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgPhieuTraLaiTH.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgPhieuTraLaiTH.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgPhieuTraLaiTH.Size = New System.Drawing.Size(884, 144)
        Me.dtgPhieuTraLaiTH.TabIndex = 39
        '
        'amatralaivothuoc
        '
        Me.amatralaivothuoc.DataPropertyName = "matralaivothuoc"
        Me.amatralaivothuoc.HeaderText = "matralaivothuoc"
        Me.amatralaivothuoc.Name = "amatralaivothuoc"
        Me.amatralaivothuoc.ReadOnly = True
        Me.amatralaivothuoc.Visible = False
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
        Me.ahovaten.DataPropertyName = "hoten"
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
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle27.Format = "dd/MM/yyyy"
        Me.ngaylap.DefaultCellStyle = DataGridViewCellStyle27
        Me.ngaylap.HeaderText = "Ngày lập"
        Me.ngaylap.Name = "ngaylap"
        Me.ngaylap.ReadOnly = True
        '
        'nguoitra
        '
        Me.nguoitra.DataPropertyName = "nguoitra"
        Me.nguoitra.HeaderText = "Người trả"
        Me.nguoitra.Name = "nguoitra"
        Me.nguoitra.ReadOnly = True
        '
        'nguoinhan
        '
        Me.nguoinhan.DataPropertyName = "nguoinhan"
        Me.nguoinhan.HeaderText = "Người nhận"
        Me.nguoinhan.Name = "nguoinhan"
        Me.nguoinhan.ReadOnly = True
        '
        'dtgTongPhieuTra
        '
        Me.dtgTongPhieuTra.AllowUserToAddRows = False
        Me.dtgTongPhieuTra.AllowUserToDeleteRows = False
        Me.dtgTongPhieuTra.AllowUserToResizeColumns = False
        Me.dtgTongPhieuTra.AllowUserToResizeRows = False
        Me.dtgTongPhieuTra.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgTongPhieuTra.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgTongPhieuTra.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle28.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle28.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle28.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle28.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle28.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle28.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgTongPhieuTra.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle28
        Me.dtgTongPhieuTra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTongPhieuTra.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.astt, Me.matralaivothuocth, Me.bchon, Me.sophieuth, Me.tennguoitonghop, Me.ngaytonghop, Me.ngayduyet})
        Me.dtgTongPhieuTra.Dock = System.Windows.Forms.DockStyle.Left
        Me.dtgTongPhieuTra.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgTongPhieuTra.GridColor = System.Drawing.Color.LightGray
        Me.dtgTongPhieuTra.Location = New System.Drawing.Point(3, 34)
        Me.dtgTongPhieuTra.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgTongPhieuTra.MultiSelect = False
        Me.dtgTongPhieuTra.Name = "dtgTongPhieuTra"
        Me.dtgTongPhieuTra.RowHeadersVisible = False
        Me.dtgTongPhieuTra.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgTongPhieuTra.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgTongPhieuTra.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgTongPhieuTra.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgTongPhieuTra.Size = New System.Drawing.Size(417, 300)
        Me.dtgTongPhieuTra.TabIndex = 37
        '
        'astt
        '
        Me.astt.DataPropertyName = "astt"
        Me.astt.FillWeight = 40.0!
        Me.astt.HeaderText = "STT"
        Me.astt.Name = "astt"
        Me.astt.ReadOnly = True
        Me.astt.Width = 40
        '
        'matralaivothuocth
        '
        Me.matralaivothuocth.DataPropertyName = "matralaivothuocth"
        Me.matralaivothuocth.HeaderText = "matralaivothuocth"
        Me.matralaivothuocth.Name = "matralaivothuocth"
        Me.matralaivothuocth.ReadOnly = True
        Me.matralaivothuocth.Visible = False
        '
        'bchon
        '
        Me.bchon.DataPropertyName = "bchon"
        Me.bchon.FillWeight = 50.0!
        Me.bchon.HeaderText = ""
        Me.bchon.Name = "bchon"
        Me.bchon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.bchon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.bchon.Width = 50
        '
        'sophieuth
        '
        Me.sophieuth.DataPropertyName = "sophieu"
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.sophieuth.DefaultCellStyle = DataGridViewCellStyle29
        Me.sophieuth.FillWeight = 95.0!
        Me.sophieuth.HeaderText = "Số phiếu"
        Me.sophieuth.Name = "sophieuth"
        Me.sophieuth.ReadOnly = True
        Me.sophieuth.ToolTipText = "Số phiếu tổng hợp"
        Me.sophieuth.Width = 95
        '
        'tennguoitonghop
        '
        Me.tennguoitonghop.DataPropertyName = "tennv"
        Me.tennguoitonghop.FillWeight = 160.0!
        Me.tennguoitonghop.HeaderText = "Tên người TH"
        Me.tennguoitonghop.Name = "tennguoitonghop"
        Me.tennguoitonghop.ReadOnly = True
        Me.tennguoitonghop.ToolTipText = "Tên người tổng hợp"
        Me.tennguoitonghop.Width = 160
        '
        'ngaytonghop
        '
        Me.ngaytonghop.DataPropertyName = "ngaylap"
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle30.Format = "dd/MM/yyyy HH:mm"
        Me.ngaytonghop.DefaultCellStyle = DataGridViewCellStyle30
        Me.ngaytonghop.FillWeight = 120.0!
        Me.ngaytonghop.HeaderText = "Ngày TH"
        Me.ngaytonghop.Name = "ngaytonghop"
        Me.ngaytonghop.ReadOnly = True
        Me.ngaytonghop.ToolTipText = "Ngày tổng hợp"
        Me.ngaytonghop.Width = 120
        '
        'ngayduyet
        '
        Me.ngayduyet.DataPropertyName = "ngayduyet"
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle31.Format = "dd/MM/yyyy  HH:mm"
        Me.ngayduyet.DefaultCellStyle = DataGridViewCellStyle31
        Me.ngayduyet.FillWeight = 120.0!
        Me.ngayduyet.HeaderText = "Ngày Duyệt"
        Me.ngayduyet.Name = "ngayduyet"
        Me.ngayduyet.ReadOnly = True
        Me.ngayduyet.ToolTipText = "Ngày duyệt"
        Me.ngayduyet.Width = 120
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.btnInPhieuDaDuyetTongHopAll)
        Me.Panel9.Controls.Add(Me.btnThoat)
        Me.Panel9.Controls.Add(Me.GridSearch1)
        Me.Panel9.Controls.Add(Me.txtNgayDuyet)
        Me.Panel9.Controls.Add(Me.btnHuy)
        Me.Panel9.Controls.Add(Me.btnHuyDuyet)
        Me.Panel9.Controls.Add(Me.btnDuyetThuocVatTu)
        Me.Panel9.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel9.Location = New System.Drawing.Point(3, 334)
        Me.Panel9.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel9.Name = "Panel9"
        Me.Panel9.Size = New System.Drawing.Size(1301, 60)
        Me.Panel9.TabIndex = 38
        '
        'btnInPhieuDaDuyetTongHopAll
        '
        Me.btnInPhieuDaDuyetTongHopAll.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnInPhieuDaDuyetTongHopAll.AnMauKhongCoNoiDung = True
        Me.btnInPhieuDaDuyetTongHopAll.BackColor = System.Drawing.Color.White
        Me.btnInPhieuDaDuyetTongHopAll.BoQuaCacMauInLoi = True
        '
        '
        '
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Location = New System.Drawing.Point(76, 5)
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieuDaDuyetTongHopAll.CheckInLuon.UseVisualStyleBackColor = True
        '
        '
        '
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
        '
        '
        '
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
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.WrapContents = False
        Me.btnInPhieuDaDuyetTongHopAll.Image = CType(resources.GetObject("btnInPhieuDaDuyetTongHopAll.Image"), System.Drawing.Image)
        Me.btnInPhieuDaDuyetTongHopAll.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieuDaDuyetTongHopAll.KeyMauIn = "InPhieuDaDuyetTongHopVTAll"
        Me.btnInPhieuDaDuyetTongHopAll.KeyMIni = "InPhieuDaDuyetTongHopVTAll"
        '
        '
        '
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.TabStop = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkLeGiay.Text = "LG"
        '
        '
        '
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.TabStop = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkLichSu.Text = "LS"
        '
        '
        '
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.AutoSize = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.TabIndex = 0
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.TabStop = True
        Me.btnInPhieuDaDuyetTongHopAll.LinkThietLap.Text = "TL"
        Me.btnInPhieuDaDuyetTongHopAll.Location = New System.Drawing.Point(1053, 25)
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
        '
        'btnInPhieuDaDuyetTongHopAll.PanelLeft
        '
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Location = New System.Drawing.Point(1, 1)
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.Size = New System.Drawing.Size(226, 264)
        Me.btnInPhieuDaDuyetTongHopAll.PanelLeft.TabIndex = 0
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
        Me.btnInPhieuDaDuyetTongHopAll.PhkSQLDefault = ""
        Me.btnInPhieuDaDuyetTongHopAll.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuDaDuyetTongHopAll.PopupAutoHide = LrSystemCore.PopupAutoHides.VaTroVaXa
        Me.btnInPhieuDaDuyetTongHopAll.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieuDaDuyetTongHopAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.btnInPhieuDaDuyetTongHopAll.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Left
        Me.btnInPhieuDaDuyetTongHopAll.Size = New System.Drawing.Size(128, 30)
        Me.btnInPhieuDaDuyetTongHopAll.SplitImage = CType(resources.GetObject("btnInPhieuDaDuyetTongHopAll.SplitImage"), System.Drawing.Image)
        Me.btnInPhieuDaDuyetTongHopAll.TabIndex = 38
        Me.btnInPhieuDaDuyetTongHopAll.Text = "&In phiếu(F9)"
        Me.btnInPhieuDaDuyetTongHopAll.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInPhieuDaDuyetTongHopAll.UseVisualStyleBackColor = False
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1187, 25)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(108, 30)
        Me.btnThoat.TabIndex = 37
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'GridSearch1
        '
        Me.GridSearch1.BackColor = System.Drawing.SystemColors.Window
        Me.GridSearch1.DataGridView = Me.dtgTongPhieuTra
        Me.GridSearch1.Dock = System.Windows.Forms.DockStyle.Top
        Me.GridSearch1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridSearch1.Location = New System.Drawing.Point(0, 0)
        Me.GridSearch1.Name = "GridSearch1"
        Me.GridSearch1.SetGridCurrentCell = False
        Me.GridSearch1.Size = New System.Drawing.Size(1301, 22)
        Me.GridSearch1.TabIndex = 11
        '
        'txtNgayDuyet
        '
        Me.txtNgayDuyet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtNgayDuyet.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgayDuyet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgayDuyet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgayDuyet.Location = New System.Drawing.Point(391, 28)
        Me.txtNgayDuyet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgayDuyet.Name = "txtNgayDuyet"
        Me.txtNgayDuyet.Size = New System.Drawing.Size(124, 22)
        Me.txtNgayDuyet.TabIndex = 36
        Me.txtNgayDuyet.Value = New Date(CType(0, Long))
        '
        'btnHuy
        '
        Me.btnHuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHuy.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnHuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuy.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHuy.ForeColor = System.Drawing.Color.Blue
        Me.btnHuy.Image = Global.My.Resources.Resources.Xoa
        Me.btnHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuy.Location = New System.Drawing.Point(8, 24)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(106, 30)
        Me.btnHuy.TabIndex = 29
        Me.btnHuy.Text = "Xóa phiếu"
        Me.btnHuy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHuy.UseVisualStyleBackColor = True
        '
        'btnHuyDuyet
        '
        Me.btnHuyDuyet.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnHuyDuyet.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnHuyDuyet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuyDuyet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnHuyDuyet.ForeColor = System.Drawing.Color.Blue
        Me.btnHuyDuyet.Image = Global.My.Resources.Resources.Huyduyet
        Me.btnHuyDuyet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuyDuyet.Location = New System.Drawing.Point(120, 24)
        Me.btnHuyDuyet.Name = "btnHuyDuyet"
        Me.btnHuyDuyet.Size = New System.Drawing.Size(150, 30)
        Me.btnHuyDuyet.TabIndex = 35
        Me.btnHuyDuyet.Text = "Hủy duyệt phiếu"
        Me.btnHuyDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHuyDuyet.UseVisualStyleBackColor = True
        '
        'btnDuyetThuocVatTu
        '
        Me.btnDuyetThuocVatTu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnDuyetThuocVatTu.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnDuyetThuocVatTu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyetThuocVatTu.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDuyetThuocVatTu.ForeColor = System.Drawing.Color.Blue
        Me.btnDuyetThuocVatTu.Image = Global.My.Resources.Resources.Done
        Me.btnDuyetThuocVatTu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyetThuocVatTu.Location = New System.Drawing.Point(276, 24)
        Me.btnDuyetThuocVatTu.Name = "btnDuyetThuocVatTu"
        Me.btnDuyetThuocVatTu.Size = New System.Drawing.Size(112, 30)
        Me.btnDuyetThuocVatTu.TabIndex = 30
        Me.btnDuyetThuocVatTu.Text = "Dược duyệt"
        Me.btnDuyetThuocVatTu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDuyetThuocVatTu.UseVisualStyleBackColor = True
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.Panel8.Controls.Add(Me.chkDaDuyet)
        Me.Panel8.Controls.Add(Me.Label10)
        Me.Panel8.Controls.Add(Me.Label9)
        Me.Panel8.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel8.Location = New System.Drawing.Point(3, 3)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(1301, 31)
        Me.Panel8.TabIndex = 34
        '
        'chkDaDuyet
        '
        Me.chkDaDuyet.AutoSize = True
        Me.chkDaDuyet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkDaDuyet.ForeColor = System.Drawing.Color.White
        Me.chkDaDuyet.Location = New System.Drawing.Point(125, 8)
        Me.chkDaDuyet.Name = "chkDaDuyet"
        Me.chkDaDuyet.Size = New System.Drawing.Size(89, 20)
        Me.chkDaDuyet.TabIndex = 10
        Me.chkDaDuyet.Text = "Đã duyệt"
        Me.chkDaDuyet.UseVisualStyleBackColor = True
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(420, 9)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(111, 16)
        Me.Label10.TabIndex = 9
        Me.Label10.Text = "Số phiếu trả lại"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(6, 8)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(111, 16)
        Me.Label9.TabIndex = 5
        Me.Label9.Text = "Số phiếu trả lại"
        '
        'frmTongHopTraVo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1315, 456)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTongHopTraVo"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tổng hợp trả vỏ"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        CType(Me.dtgChiTietVo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        CType(Me.dtgPhieuTraLai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel6.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        CType(Me.dtgChiTietThuocTH, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        CType(Me.dtgPhieuTraLaiTH, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dtgTongPhieuTra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.btnInPhieuDaDuyetTongHopAll.ExPanel.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelCheck.PerformLayout()
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.FlowPanelSettings.PerformLayout()
        Me.btnInPhieuDaDuyetTongHopAll.PanelFooter.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.ResumeLayout(False)
        Me.btnInPhieuDaDuyetTongHopAll.PanelOptions.PerformLayout()
        Me.btnInPhieuDaDuyetTongHopAll.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents cbbKhoa As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents txtDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents dtgPhieuTraLai As System.Windows.Forms.DataGridView
    Friend WithEvents dtgChiTietVo As System.Windows.Forms.DataGridView
    Friend WithEvents maview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents soluong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dongia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents thanhtien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tendonvitinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieulinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend makkxuat As LrSystemCore.MakeGridView.ComboboxColumn
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents txtNguoiTongHop As LrSystemCore.LrTextBox
    Friend WithEvents txtNgayTongHop As LrSystemCore.uc_NgayGio
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnTongHop As System.Windows.Forms.Button
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents chkDaDuyet As System.Windows.Forms.CheckBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents dtgTongPhieuTra As System.Windows.Forms.DataGridView
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GridSearch1 As LrSystemCore.GridSearch
    Friend WithEvents txtNgayDuyet As LrSystemCore.uc_NgayGio
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents btnHuyDuyet As System.Windows.Forms.Button
    Friend WithEvents btnDuyetThuocVatTu As System.Windows.Forms.Button
    Friend WithEvents dtgPhieuTraLaiTH As LrSystemCore.LrDataGridView
    Friend WithEvents btnInPhieuDaDuyetTongHopAll As LrHelperCore.BtnPrint
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents stt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents matralaivothuoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend chon As LrSystemCore.MakeGridView.CheckboxColumn
    Friend WithEvents emakcb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hoten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents atenkk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents astt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents matralaivothuocth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents bchon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents sophieuth As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tennguoitonghop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngaytonghop As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngayduyet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GridMultiCheckData As LrSystemCore.GridMultiCheckProvider
    Friend WithEvents dtgChiTietThuocTH As LrSystemCore.LrDataGridView
    Friend WithEvents matralaict As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn23 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn24 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn25 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn22 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn26 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn27 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents amatralaivothuoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents amakcb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ahovaten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieutralai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngaylap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nguoitra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nguoinhan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GridMultiCheckProviderth As LrSystemCore.GridMultiCheckProvider
    Friend WithEvents chkXemTong As System.Windows.Forms.CheckBox
End Class
