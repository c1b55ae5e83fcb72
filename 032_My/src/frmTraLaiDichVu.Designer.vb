Partial Class frmTraLaiDichVu
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraLaiDichVu))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.panDSPhieu = New System.Windows.Forms.Panel()
        Me.dtgTraLai = New System.Windows.Forms.DataGridView()
        Me.matralai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Uc_HanhChinh = New LrHelperCore.uc_HanhChinh()
        Me.PanelPhieu = New System.Windows.Forms.Panel()
        Me.dtgChiTietTra = New System.Windows.Forms.DataGridView()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.chkSuaDongThoiThem = New System.Windows.Forms.CheckBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.pancuongphieu = New System.Windows.Forms.Panel()
        Me.cboKhoa = New LrSystemCore.LrComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtSoPhieu = New LrSystemCore.LrTextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtNguoiNhan = New LrSystemCore.LrTextBox()
        Me.ucdatengay = New LrSystemCore.uc_NgayGio()
        Me.txtNguoiTra = New LrSystemCore.LrTextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txtLyDo = New LrSystemCore.LrTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.chkxuathddtkhiluu = New System.Windows.Forms.CheckBox()
        Me.btnThem = New CommonComponents.ExPanelSplitButton()
        Me.panThietlap = New System.Windows.Forms.Panel()
        Me.chkChoPhepTraDaKy = New CommonComponents.CheckBoxX()
        Me.chkKhongLayKQ = New CommonComponents.CheckBoxX()
        Me.chkLapPhieuChi = New System.Windows.Forms.CheckBox()
        Me.btnIn = New LrHelperCore.BtnPrint()
        Me.GridGrouperChiTiet = New LrSystemCore.GridGrouper(Me.components)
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
        Me.chkbatbuocnhaplydo = New CommonComponents.CheckBoxX()
        Me.chkmadinhnguoitra = New CommonComponents.CheckBoxX()
        Me.panDSPhieu.SuspendLayout()
        CType(Me.dtgTraLai, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel4.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.PanelPhieu.SuspendLayout()
        CType(Me.dtgChiTietTra, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.pancuongphieu.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.btnThem.ExPanel.SuspendLayout()
        Me.panThietlap.SuspendLayout()
        Me.btnIn.ExPanel.SuspendLayout()
        Me.btnIn.FlowPanelCheck.SuspendLayout()
        Me.btnIn.FlowPanelSettings.SuspendLayout()
        Me.btnIn.PanelFooter.SuspendLayout()
        Me.btnIn.PanelOptions.SuspendLayout()
        Me.btnIn.SuspendLayout()
        Me.SuspendLayout()
        '
        'panDSPhieu
        '
        Me.panDSPhieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.panDSPhieu.Controls.Add(Me.dtgTraLai)
        Me.panDSPhieu.Controls.Add(Me.Panel4)
        Me.panDSPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.panDSPhieu.Location = New System.Drawing.Point(0, 139)
        Me.panDSPhieu.Name = "panDSPhieu"
        Me.panDSPhieu.Size = New System.Drawing.Size(200, 378)
        Me.panDSPhieu.TabIndex = 1
        '
        'dtgTraLai
        '
        Me.dtgTraLai.AllowUserToAddRows = False
        Me.dtgTraLai.AllowUserToDeleteRows = False
        Me.dtgTraLai.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dtgTraLai.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgTraLai.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTraLai.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.matralai, Me.sophieu, Me.ngay})
        Me.dtgTraLai.Location = New System.Drawing.Point(0, 30)
        Me.dtgTraLai.Name = "dtgTraLai"
        Me.dtgTraLai.ReadOnly = True
        Me.dtgTraLai.RowHeadersVisible = False
        Me.dtgTraLai.Size = New System.Drawing.Size(198, 346)
        Me.dtgTraLai.TabIndex = 1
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Format = "dd/MM/yyyy"
        Me.ngay.DefaultCellStyle = DataGridViewCellStyle1
        Me.ngay.HeaderText = "Ngày"
        Me.ngay.Name = "ngay"
        Me.ngay.ReadOnly = True
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Location = New System.Drawing.Point(1, 1)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(199, 29)
        Me.Panel4.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(5, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "DANH SÁCH PHIẾU"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.Uc_HanhChinh)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1219, 139)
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
        Me.Uc_HanhChinh.Size = New System.Drawing.Size(1219, 139)
        Me.Uc_HanhChinh.TabIndex = 0
        Me.Uc_HanhChinh.TabStop = False
        '
        'PanelPhieu
        '
        Me.PanelPhieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelPhieu.Controls.Add(Me.dtgChiTietTra)
        Me.PanelPhieu.Controls.Add(Me.Panel3)
        Me.PanelPhieu.Controls.Add(Me.pancuongphieu)
        Me.PanelPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelPhieu.Location = New System.Drawing.Point(200, 139)
        Me.PanelPhieu.Name = "PanelPhieu"
        Me.PanelPhieu.Size = New System.Drawing.Size(1019, 378)
        Me.PanelPhieu.TabIndex = 2
        '
        'dtgChiTietTra
        '
        Me.dtgChiTietTra.AllowUserToAddRows = False
        Me.dtgChiTietTra.AllowUserToDeleteRows = False
        Me.dtgChiTietTra.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgChiTietTra.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgChiTietTra.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgChiTietTra.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgChiTietTra.EnableHeadersVisualStyles = False
        Me.dtgChiTietTra.Location = New System.Drawing.Point(0, 104)
        Me.dtgChiTietTra.Name = "dtgChiTietTra"
        Me.dtgChiTietTra.RowHeadersWidth = 38
        Me.dtgChiTietTra.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgChiTietTra.Size = New System.Drawing.Size(1017, 272)
        Me.dtgChiTietTra.TabIndex = 3
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(81, Byte), Integer), CType(CType(114, Byte), Integer), CType(CType(168, Byte), Integer))
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.chkSuaDongThoiThem)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel3.Location = New System.Drawing.Point(0, 81)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1017, 23)
        Me.Panel3.TabIndex = 2
        '
        'chkSuaDongThoiThem
        '
        Me.chkSuaDongThoiThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.chkSuaDongThoiThem.AutoSize = True
        Me.chkSuaDongThoiThem.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSuaDongThoiThem.ForeColor = System.Drawing.Color.White
        Me.chkSuaDongThoiThem.Location = New System.Drawing.Point(859, 2)
        Me.chkSuaDongThoiThem.Name = "chkSuaDongThoiThem"
        Me.chkSuaDongThoiThem.Size = New System.Drawing.Size(158, 20)
        Me.chkSuaDongThoiThem.TabIndex = 30
        Me.chkSuaDongThoiThem.Text = "Sửa đồng thời thêm"
        Me.chkSuaDongThoiThem.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(10, 4)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 29
        Me.Label7.Text = "Chi tiết phiếu"
        '
        'pancuongphieu
        '
        Me.pancuongphieu.Controls.Add(Me.cboKhoa)
        Me.pancuongphieu.Controls.Add(Me.Label2)
        Me.pancuongphieu.Controls.Add(Me.txtSoPhieu)
        Me.pancuongphieu.Controls.Add(Me.Label9)
        Me.pancuongphieu.Controls.Add(Me.Label3)
        Me.pancuongphieu.Controls.Add(Me.txtNguoiNhan)
        Me.pancuongphieu.Controls.Add(Me.ucdatengay)
        Me.pancuongphieu.Controls.Add(Me.txtNguoiTra)
        Me.pancuongphieu.Controls.Add(Me.Label4)
        Me.pancuongphieu.Controls.Add(Me.Label5)
        Me.pancuongphieu.Controls.Add(Me.txtLyDo)
        Me.pancuongphieu.Controls.Add(Me.Label6)
        Me.pancuongphieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.pancuongphieu.Location = New System.Drawing.Point(0, 0)
        Me.pancuongphieu.Name = "pancuongphieu"
        Me.pancuongphieu.Size = New System.Drawing.Size(1017, 81)
        Me.pancuongphieu.TabIndex = 1
        '
        'cboKhoa
        '
        Me.cboKhoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKhoa.FormattingEnabled = True
        Me.cboKhoa.Location = New System.Drawing.Point(442, 3)
        Me.cboKhoa.LrKichThuocLuoi = New System.Drawing.Size(280, 133)
        Me.cboKhoa.Name = "cboKhoa"
        Me.cboKhoa.ReadOnly = True
        Me.cboKhoa.SelectedItem = Nothing
        Me.cboKhoa.Size = New System.Drawing.Size(271, 24)
        Me.cboKhoa.TabIndex = 8
        Me.cboKhoa.TabStop = False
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
        Me.txtSoPhieu.Location = New System.Drawing.Point(72, 3)
        Me.txtSoPhieu.LrBatBuoc = False
        Me.txtSoPhieu.LrDinhDangTieuDe = "sophieu|H=Số phiếu|W=Fill"
        Me.txtSoPhieu.LrNhapTuDo = True
        Me.txtSoPhieu.LrTuDongLaynguon = False
        Me.txtSoPhieu.LrXoDeChon = False
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.ReadOnly = True
        Me.txtSoPhieu.Size = New System.Drawing.Size(107, 22)
        Me.txtSoPhieu.TabIndex = 0
        Me.txtSoPhieu.Tag = resources.GetObject("txtSoPhieu.Tag")
        Me.txtSoPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(357, 6)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(41, 16)
        Me.Label9.TabIndex = 36
        Me.Label9.Text = "Khoa:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(182, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 16)
        Me.Label3.TabIndex = 21
        Me.Label3.Text = "Ngày:"
        '
        'txtNguoiNhan
        '
        Me.txtNguoiNhan.BackColor = System.Drawing.Color.White
        Me.txtNguoiNhan.Location = New System.Drawing.Point(442, 30)
        Me.txtNguoiNhan.LrBatBuoc = False
        Me.txtNguoiNhan.LrCauLenhNguon = "getdmnhanvien"
        Me.txtNguoiNhan.LrCotGiaTri = "manv"
        Me.txtNguoiNhan.LrCotHienThi = "tennv"
        Me.txtNguoiNhan.LrCotTimKiem = "tennv"
        Me.txtNguoiNhan.LrCotTimKiemEn = "tennv"
        Me.txtNguoiNhan.LrDinhDangTieuDe = "tennv|H=Tên nhân viên|W=Fill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtNguoiNhan.LrKichThuocLuoi = New System.Drawing.Size(271, 133)
        Me.txtNguoiNhan.LrNhapTuDo = True
        Me.txtNguoiNhan.LrXoDeChon = False
        Me.txtNguoiNhan.Name = "txtNguoiNhan"
        Me.txtNguoiNhan.ReadOnly = True
        Me.txtNguoiNhan.Size = New System.Drawing.Size(271, 22)
        Me.txtNguoiNhan.TabIndex = 4
        Me.txtNguoiNhan.Tag = resources.GetObject("txtNguoiNhan.Tag")
        '
        'ucdatengay
        '
        Me.ucdatengay.BackColor = System.Drawing.SystemColors.Window
        Me.ucdatengay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ucdatengay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdatengay.Location = New System.Drawing.Point(229, 3)
        Me.ucdatengay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdatengay.Name = "ucdatengay"
        Me.ucdatengay.ReadOnly = True
        Me.ucdatengay.Size = New System.Drawing.Size(125, 22)
        Me.ucdatengay.TabIndex = 2
        Me.ucdatengay.Value = New Date(0)
        '
        'txtNguoiTra
        '
        Me.txtNguoiTra.BackColor = System.Drawing.Color.White
        Me.txtNguoiTra.Location = New System.Drawing.Point(72, 30)
        Me.txtNguoiTra.LrBatBuoc = False
        Me.txtNguoiTra.LrCauLenhNguon = "getdmnhanvien"
        Me.txtNguoiTra.LrCotGiaTri = "manv"
        Me.txtNguoiTra.LrCotHienThi = "tennv"
        Me.txtNguoiTra.LrCotTimKiem = "manv,tennv"
        Me.txtNguoiTra.LrCotTimKiemEn = "tennv"
        Me.txtNguoiTra.LrDinhDangTieuDe = "tennv|H=Tên nhân viên|W=Fill" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10)
        Me.txtNguoiTra.LrKichThuocLuoi = New System.Drawing.Size(282, 133)
        Me.txtNguoiTra.LrNhapTuDo = True
        Me.txtNguoiTra.LrXoDeChon = False
        Me.txtNguoiTra.Name = "txtNguoiTra"
        Me.txtNguoiTra.ReadOnly = True
        Me.txtNguoiTra.Size = New System.Drawing.Size(282, 22)
        Me.txtNguoiTra.TabIndex = 3
        Me.txtNguoiTra.Tag = resources.GetObject("txtNguoiTra.Tag")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 33)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 22
        Me.Label4.Text = "Người trả:"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(357, 33)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(78, 16)
        Me.Label5.TabIndex = 24
        Me.Label5.Text = "Người nhận:"
        '
        'txtLyDo
        '
        Me.txtLyDo.BackColor = System.Drawing.Color.White
        Me.txtLyDo.Location = New System.Drawing.Point(72, 56)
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
        Me.txtLyDo.Size = New System.Drawing.Size(641, 22)
        Me.txtLyDo.TabIndex = 5
        Me.txtLyDo.Tag = resources.GetObject("txtLyDo.Tag")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 59)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(43, 16)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "Lý do:"
        '
        'btnSua
        '
        Me.btnSua.BackColor = System.Drawing.Color.White
        Me.btnSua.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(742, 0)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(3, 1, 0, 3)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(93, 30)
        Me.btnSua.TabIndex = 2
        Me.btnSua.TabStop = False
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.btnLuu.Location = New System.Drawing.Point(835, 0)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(3, 1, 0, 3)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(88, 30)
        Me.btnLuu.TabIndex = 0
        Me.btnLuu.TabStop = False
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.btnXoa.Location = New System.Drawing.Point(923, 0)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(3, 1, 0, 3)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(116, 30)
        Me.btnXoa.TabIndex = 3
        Me.btnXoa.TabStop = False
        Me.btnXoa.Text = "Xóa phiếu(F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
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
        Me.btnThoat.Location = New System.Drawing.Point(1114, 0)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(3, 1, 0, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.TabStop = False
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = False
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.chkxuathddtkhiluu)
        Me.Panel5.Controls.Add(Me.btnThem)
        Me.Panel5.Controls.Add(Me.chkLapPhieuChi)
        Me.Panel5.Controls.Add(Me.btnSua)
        Me.Panel5.Controls.Add(Me.btnLuu)
        Me.Panel5.Controls.Add(Me.btnXoa)
        Me.Panel5.Controls.Add(Me.btnIn)
        Me.Panel5.Controls.Add(Me.btnThoat)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel5.Location = New System.Drawing.Point(0, 517)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(1219, 30)
        Me.Panel5.TabIndex = 6
        '
        'chkxuathddtkhiluu
        '
        Me.chkxuathddtkhiluu.AutoSize = True
        Me.chkxuathddtkhiluu.Location = New System.Drawing.Point(163, 7)
        Me.chkxuathddtkhiluu.Name = "chkxuathddtkhiluu"
        Me.chkxuathddtkhiluu.Size = New System.Drawing.Size(186, 20)
        Me.chkxuathddtkhiluu.TabIndex = 39
        Me.chkxuathddtkhiluu.Text = "Xuất hóa đơn điện tử khi lưu"
        Me.chkxuathddtkhiluu.UseVisualStyleBackColor = True
        '
        'btnThem
        '
        Me.btnThem.Dock = System.Windows.Forms.DockStyle.Right
        '
        'btnThem.ExPanel
        '
        Me.btnThem.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnThem.ExPanel.Controls.Add(Me.panThietlap)
        Me.btnThem.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThem.ExPanel.Location = New System.Drawing.Point(629, 295)
        Me.btnThem.ExPanel.Name = "ExPanel"
        Me.btnThem.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThem.ExPanel.Size = New System.Drawing.Size(294, 222)
        Me.btnThem.ExPanel.TabIndex = 7
        Me.btnThem.ExPanelSize = New System.Drawing.Size(294, 222)
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(629, 0)
        Me.btnThem.MaximumSize = New System.Drawing.Size(113, 30)
        Me.btnThem.MinimumSize = New System.Drawing.Size(113, 30)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThem.PopupAutoClose = False
        Me.btnThem.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThem.Size = New System.Drawing.Size(113, 30)
        Me.btnThem.TabIndex = 38
        Me.btnThem.Text = "Thêm (F3) "
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'panThietlap
        '
        Me.panThietlap.Controls.Add(Me.chkmadinhnguoitra)
        Me.panThietlap.Controls.Add(Me.chkbatbuocnhaplydo)
        Me.panThietlap.Controls.Add(Me.chkChoPhepTraDaKy)
        Me.panThietlap.Controls.Add(Me.chkKhongLayKQ)
        Me.panThietlap.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panThietlap.Location = New System.Drawing.Point(1, 1)
        Me.panThietlap.Name = "panThietlap"
        Me.panThietlap.Padding = New System.Windows.Forms.Padding(5)
        Me.panThietlap.Size = New System.Drawing.Size(292, 220)
        Me.panThietlap.TabIndex = 40
        '
        'chkChoPhepTraDaKy
        '
        Me.chkChoPhepTraDaKy.AutoSize = True
        Me.chkChoPhepTraDaKy.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkChoPhepTraDaKy.Location = New System.Drawing.Point(5, 25)
        Me.chkChoPhepTraDaKy.Name = "chkChoPhepTraDaKy"
        Me.chkChoPhepTraDaKy.Size = New System.Drawing.Size(282, 20)
        Me.chkChoPhepTraDaKy.TabIndex = 40
        Me.chkChoPhepTraDaKy.Text = "Cho phép trả dịch vụ đã ký số"
        Me.chkChoPhepTraDaKy.UseVisualStyleBackColor = True
        '
        'chkKhongLayKQ
        '
        Me.chkKhongLayKQ.AutoSize = True
        Me.chkKhongLayKQ.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkKhongLayKQ.Location = New System.Drawing.Point(5, 5)
        Me.chkKhongLayKQ.Name = "chkKhongLayKQ"
        Me.chkKhongLayKQ.Size = New System.Drawing.Size(282, 20)
        Me.chkKhongLayKQ.TabIndex = 39
        Me.chkKhongLayKQ.Text = "Không lấy dịch vụ đã làm"
        Me.chkKhongLayKQ.UseVisualStyleBackColor = True
        '
        'chkLapPhieuChi
        '
        Me.chkLapPhieuChi.AutoSize = True
        Me.chkLapPhieuChi.Location = New System.Drawing.Point(5, 5)
        Me.chkLapPhieuChi.Name = "chkLapPhieuChi"
        Me.chkLapPhieuChi.Size = New System.Drawing.Size(145, 20)
        Me.chkLapPhieuChi.TabIndex = 6
        Me.chkLapPhieuChi.Text = "Lập phiếu chi khi lưu"
        Me.chkLapPhieuChi.UseVisualStyleBackColor = True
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
        Me.btnIn.chkInLuon = Me.btnIn.CheckInLuon
        Me.btnIn.Dock = System.Windows.Forms.DockStyle.Right
        '
        'btnIn.ExPanel
        '
        Me.btnIn.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnIn.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnIn.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnIn.ExPanel.Name = "ExPanel"
        Me.btnIn.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnIn.ExPanel.TabIndex = 0
        Me.btnIn.FlatAppearance.BorderColor = System.Drawing.Color.Gainsboro
        '
        'btnIn.FlowPanelCheck
        '
        Me.btnIn.FlowPanelCheck.AutoSize = True
        Me.btnIn.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnIn.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnIn.FlowPanelCheck.Location = New System.Drawing.Point(152, 0)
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
        Me.btnIn.Location = New System.Drawing.Point(1039, 0)
        Me.btnIn.LuuLanInGiay = True
        Me.btnIn.Margin = New System.Windows.Forms.Padding(3, 1, 0, 3)
        Me.btnIn.Name = "btnIn"
        Me.btnIn.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'btnIn.PanelFooter
        '
        Me.btnIn.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnIn.PanelFooter.Name = "PnlFooter"
        Me.btnIn.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnIn.PanelFooter.Size = New System.Drawing.Size(375, 28)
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
        Me.btnIn.PanelOptions.Size = New System.Drawing.Size(375, 26)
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
        Me.btnIn.PopupAutoHide = LrSystemCore.PopupAutoHides.Always
        Me.btnIn.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnIn.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.btnIn.Size = New System.Drawing.Size(75, 30)
        Me.btnIn.SplitImage = CType(resources.GetObject("btnIn.SplitImage"), System.Drawing.Image)
        Me.btnIn.TabIndex = 4
        Me.btnIn.TabStop = False
        Me.btnIn.Text = "&In (F9)"
        Me.btnIn.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnIn.UseVisualStyleBackColor = False
        '
        'GridGrouperChiTiet
        '
        Me.GridGrouperChiTiet.DataGridView = Me.dtgChiTietTra
        Me.GridGrouperChiTiet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.GridGrouperChiTiet.GroupDisplayedTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperChiTiet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.GridGrouperChiTiet.GroupOn = "Khoa, phieuthanhtoan"
        Me.GridGrouperChiTiet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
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
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle2.Format = "dd/MM/yyyy"
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle2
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
        Me.DataGridViewTextBoxColumn7.Width = 200
        '
        'DataGridViewTextBoxColumn8
        '
        Me.DataGridViewTextBoxColumn8.DataPropertyName = "makk"
        Me.DataGridViewTextBoxColumn8.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn8.HeaderText = "Mã kho xuất"
        Me.DataGridViewTextBoxColumn8.MinimumWidth = 250
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.ReadOnly = True
        Me.DataGridViewTextBoxColumn8.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn8.Width = 250
        '
        'DataGridViewTextBoxColumn9
        '
        Me.DataGridViewTextBoxColumn9.DataPropertyName = "donvitinh"
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle3
        Me.DataGridViewTextBoxColumn9.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn9.HeaderText = "Đơn vị tính"
        Me.DataGridViewTextBoxColumn9.MinimumWidth = 100
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.ReadOnly = True
        Me.DataGridViewTextBoxColumn9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn9.Width = 150
        '
        'DataGridViewTextBoxColumn10
        '
        Me.DataGridViewTextBoxColumn10.DataPropertyName = "soluong"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle4.Format = "N2"
        DataGridViewCellStyle4.NullValue = Nothing
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle4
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
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle5.Format = "N2"
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle5
        Me.DataGridViewTextBoxColumn11.FillWeight = 150.0!
        Me.DataGridViewTextBoxColumn11.HeaderText = "Đã trả"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.ReadOnly = True
        Me.DataGridViewTextBoxColumn11.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn11.ToolTipText = "Tổng trả phiếu"
        Me.DataGridViewTextBoxColumn11.Width = 150
        '
        'DataGridViewTextBoxColumn12
        '
        Me.DataGridViewTextBoxColumn12.DataPropertyName = "tralai"
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle6.Format = "N2"
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle6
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
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle7.Format = "N2"
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle7
        Me.DataGridViewTextBoxColumn13.FillWeight = 60.0!
        Me.DataGridViewTextBoxColumn13.HeaderText = "Còn lại"
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.ReadOnly = True
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.Width = 60
        '
        'DataGridViewTextBoxColumn14
        '
        Me.DataGridViewTextBoxColumn14.DataPropertyName = "conlai"
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle8.Format = "N2"
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle8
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
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        DataGridViewCellStyle9.Format = "N2"
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle9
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
        'chkbatbuocnhaplydo
        '
        Me.chkbatbuocnhaplydo.AutoSize = True
        Me.chkbatbuocnhaplydo.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkbatbuocnhaplydo.Location = New System.Drawing.Point(5, 45)
        Me.chkbatbuocnhaplydo.Name = "chkbatbuocnhaplydo"
        Me.chkbatbuocnhaplydo.Size = New System.Drawing.Size(282, 20)
        Me.chkbatbuocnhaplydo.TabIndex = 41
        Me.chkbatbuocnhaplydo.Text = "Bắt buộc nhập lý do"
        Me.chkbatbuocnhaplydo.UseVisualStyleBackColor = True
        '
        'chkmadinhnguoitra
        '
        Me.chkmadinhnguoitra.AutoSize = True
        Me.chkmadinhnguoitra.Dock = System.Windows.Forms.DockStyle.Top
        Me.chkmadinhnguoitra.Location = New System.Drawing.Point(5, 65)
        Me.chkmadinhnguoitra.Name = "chkmadinhnguoitra"
        Me.chkmadinhnguoitra.Size = New System.Drawing.Size(282, 20)
        Me.chkmadinhnguoitra.TabIndex = 42
        Me.chkmadinhnguoitra.Text = "Người trả lấy theo tên đăng nhập"
        Me.chkmadinhnguoitra.UseVisualStyleBackColor = True
        '
        'frmTraLaiDichVu
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1219, 547)
        Me.Controls.Add(Me.PanelPhieu)
        Me.Controls.Add(Me.panDSPhieu)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTraLaiDichVu"
        Me.Text = "Trả lại dịch vụ"
        Me.panDSPhieu.ResumeLayout(False)
        CType(Me.dtgTraLai, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.PanelPhieu.ResumeLayout(False)
        CType(Me.dtgChiTietTra, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.pancuongphieu.ResumeLayout(False)
        Me.pancuongphieu.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.btnThem.ExPanel.ResumeLayout(False)
        Me.panThietlap.ResumeLayout(False)
        Me.panThietlap.PerformLayout()
        Me.btnIn.ExPanel.ResumeLayout(False)
        Me.btnIn.FlowPanelCheck.ResumeLayout(False)
        Me.btnIn.FlowPanelCheck.PerformLayout()
        Me.btnIn.FlowPanelSettings.ResumeLayout(False)
        Me.btnIn.FlowPanelSettings.PerformLayout()
        Me.btnIn.PanelFooter.ResumeLayout(False)
        Me.btnIn.PanelOptions.ResumeLayout(False)
        Me.btnIn.PanelOptions.PerformLayout()
        Me.btnIn.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
