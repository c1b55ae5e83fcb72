<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCDDDThuongQuy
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
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnNutBam = New System.Windows.Forms.Panel
        Me.lblNutBam = New System.Windows.Forms.Label
        Me.btnThem = New System.Windows.Forms.Button
        Me.btnLuu = New System.Windows.Forms.Button
        Me.btnThoat = New System.Windows.Forms.Button
        Me.btnXoa = New System.Windows.Forms.Button
        Me.btnSua = New System.Windows.Forms.Button
        Me.pnDanhSach = New System.Windows.Forms.Panel
        Me.dtgDanhSach = New LrSystemCore.LrDataGridView
        Me.cboKhoa = New LrSystemCore.LrComboBox
        Me.chksdmuctieu4 = New System.Windows.Forms.CheckBox
        Me.chksdmuctieu3 = New System.Windows.Forms.CheckBox
        Me.txtmuctieu4 = New LrSystemCore.uc_NhapNhieuDong
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtmuctieu3 = New LrSystemCore.uc_NhapNhieuDong
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtmuctieu2 = New LrSystemCore.uc_NhapNhieuDong
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtmuctieu1 = New LrSystemCore.uc_NhapNhieuDong
        Me.Label1 = New System.Windows.Forms.Label
        Me.txttenchandoan = New LrSystemCore.uc_NhapNhieuDong
        Me.lblChanDoan = New System.Windows.Forms.Label
        Me.pnNoiDung = New System.Windows.Forms.Panel
        Me.lblTenHoiChan = New LrSystemCore.uc_DauNhac
        Me.chkDungChung = New System.Windows.Forms.CheckBox
        Me.txttenmau = New System.Windows.Forms.TextBox
        Me.txtTenVietTat = New System.Windows.Forms.TextBox
        Me.lblTenVietTat = New LrSystemCore.uc_DauNhac
        Me.lblTrangThai = New LrSystemCore.uc_DenLed
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.chksdmuctieu2 = New System.Windows.Forms.CheckBox
        Me.pnNutBam.SuspendLayout()
        Me.pnDanhSach.SuspendLayout()
        CType(Me.dtgDanhSach, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnNoiDung.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.lblNutBam)
        Me.pnNutBam.Controls.Add(Me.btnThem)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.btnSua)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 326)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(927, 38)
        Me.pnNutBam.TabIndex = 6
        '
        'lblNutBam
        '
        Me.lblNutBam.BackColor = System.Drawing.Color.Silver
        Me.lblNutBam.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblNutBam.Location = New System.Drawing.Point(0, 0)
        Me.lblNutBam.Name = "lblNutBam"
        Me.lblNutBam.Size = New System.Drawing.Size(927, 1)
        Me.lblNutBam.TabIndex = 5
        '
        'btnThem
        '
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(459, 3)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(96, 31)
        Me.btnThem.TabIndex = 0
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(641, 3)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(84, 31)
        Me.btnLuu.TabIndex = 2
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(815, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(107, 31)
        Me.btnThoat.TabIndex = 4
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(725, 3)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(90, 31)
        Me.btnXoa.TabIndex = 3
        Me.btnXoa.Text = "Xoá (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(555, 3)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(86, 31)
        Me.btnSua.TabIndex = 1
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'pnDanhSach
        '
        Me.pnDanhSach.Controls.Add(Me.dtgDanhSach)
        Me.pnDanhSach.Controls.Add(Me.cboKhoa)
        Me.pnDanhSach.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnDanhSach.Location = New System.Drawing.Point(0, 0)
        Me.pnDanhSach.Name = "pnDanhSach"
        Me.pnDanhSach.Size = New System.Drawing.Size(224, 325)
        Me.pnDanhSach.TabIndex = 7
        '
        'dtgDanhSach
        '
        Me.dtgDanhSach.AllowUserToAddRows = False
        Me.dtgDanhSach.AllowUserToDeleteRows = False
        Me.dtgDanhSach.AllowUserToResizeColumns = False
        Me.dtgDanhSach.AllowUserToResizeRows = False
        Me.dtgDanhSach.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgDanhSach.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgDanhSach.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle26.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle26.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle26.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle26.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle26.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle26.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDanhSach.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle26
        Me.dtgDanhSach.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDanhSach.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDanhSach.GridColor = System.Drawing.Color.LightGray
        Me.dtgDanhSach.Location = New System.Drawing.Point(0, 24)
        Me.dtgDanhSach.LrDangVaoDong = False
        Me.dtgDanhSach.LrDangVaoO = False
        Me.dtgDanhSach.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgDanhSach.MultiSelect = False
        Me.dtgDanhSach.Name = "dtgDanhSach"
        Me.dtgDanhSach.ReadOnly = True
        Me.dtgDanhSach.RowHeadersVisible = False
        Me.dtgDanhSach.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDanhSach.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgDanhSach.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgDanhSach.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgDanhSach.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgDanhSach.Size = New System.Drawing.Size(224, 301)
        Me.dtgDanhSach.TabIndex = 2
        '
        'cboKhoa
        '
        Me.cboKhoa.Dock = System.Windows.Forms.DockStyle.Top
        Me.cboKhoa.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboKhoa.FormattingEnabled = True
        Me.cboKhoa.Location = New System.Drawing.Point(0, 0)
        Me.cboKhoa.LrCotTimKiem = "makk,tenkk"
        Me.cboKhoa.LrCotTimKiemEn = "tenkk"
        Me.cboKhoa.LrDinhDangTieuDe = "tenkk|H=Tên|W=FILL;makk|H=Mã|W=30;"
        Me.cboKhoa.LrKichThuocLuoi = New System.Drawing.Size(390, 331)
        Me.cboKhoa.LrSoDongHienThi = 15
        Me.cboKhoa.LrTimKhongDau = True
        Me.cboKhoa.Name = "cboKhoa"
        Me.cboKhoa.SelectedItem = Nothing
        Me.cboKhoa.Size = New System.Drawing.Size(224, 24)
        Me.cboKhoa.TabIndex = 0
        '
        'chksdmuctieu4
        '
        Me.chksdmuctieu4.AutoSize = True
        Me.chksdmuctieu4.Location = New System.Drawing.Point(13, 283)
        Me.chksdmuctieu4.Name = "chksdmuctieu4"
        Me.chksdmuctieu4.Size = New System.Drawing.Size(45, 20)
        Me.chksdmuctieu4.TabIndex = 80
        Me.chksdmuctieu4.Text = "SD"
        Me.chksdmuctieu4.UseVisualStyleBackColor = True
        '
        'chksdmuctieu3
        '
        Me.chksdmuctieu3.AutoSize = True
        Me.chksdmuctieu3.Location = New System.Drawing.Point(13, 229)
        Me.chksdmuctieu3.Name = "chksdmuctieu3"
        Me.chksdmuctieu3.Size = New System.Drawing.Size(45, 20)
        Me.chksdmuctieu3.TabIndex = 76
        Me.chksdmuctieu3.Text = "SD"
        Me.chksdmuctieu3.UseVisualStyleBackColor = True
        '
        'txtmuctieu4
        '
        Me.txtmuctieu4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmuctieu4.Location = New System.Drawing.Point(89, 259)
        Me.txtmuctieu4.LrCaoDau = 44
        Me.txtmuctieu4.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmuctieu4.Name = "txtmuctieu4"
        Me.txtmuctieu4.ReadOnly = True
        Me.txtmuctieu4.Size = New System.Drawing.Size(591, 44)
        Me.txtmuctieu4.TabIndex = 81
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(13, 259)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 74
        Me.Label3.Text = "Mục tiêu 4 :"
        '
        'txtmuctieu3
        '
        Me.txtmuctieu3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmuctieu3.Location = New System.Drawing.Point(89, 210)
        Me.txtmuctieu3.LrCaoDau = 44
        Me.txtmuctieu3.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmuctieu3.Name = "txtmuctieu3"
        Me.txtmuctieu3.ReadOnly = True
        Me.txtmuctieu3.Size = New System.Drawing.Size(591, 44)
        Me.txtmuctieu3.TabIndex = 77
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(13, 210)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 72
        Me.Label4.Text = "Mục tiêu 3 :"
        '
        'txtmuctieu2
        '
        Me.txtmuctieu2.BackColor = System.Drawing.Color.White
        Me.txtmuctieu2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmuctieu2.Location = New System.Drawing.Point(90, 160)
        Me.txtmuctieu2.LrCaoDau = 44
        Me.txtmuctieu2.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmuctieu2.Name = "txtmuctieu2"
        Me.txtmuctieu2.Size = New System.Drawing.Size(591, 44)
        Me.txtmuctieu2.TabIndex = 70
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 66
        Me.Label2.Text = "Mục tiêu 2 :"
        '
        'txtmuctieu1
        '
        Me.txtmuctieu1.BackColor = System.Drawing.Color.White
        Me.txtmuctieu1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmuctieu1.Location = New System.Drawing.Point(90, 111)
        Me.txtmuctieu1.LrCaoDau = 44
        Me.txtmuctieu1.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmuctieu1.Name = "txtmuctieu1"
        Me.txtmuctieu1.Size = New System.Drawing.Size(591, 44)
        Me.txtmuctieu1.TabIndex = 65
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 111)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 64
        Me.Label1.Text = "Mục tiêu 1 :"
        '
        'txttenchandoan
        '
        Me.txttenchandoan.BackColor = System.Drawing.Color.White
        Me.txttenchandoan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttenchandoan.Location = New System.Drawing.Point(90, 62)
        Me.txttenchandoan.LrCaoDau = 44
        Me.txttenchandoan.Margin = New System.Windows.Forms.Padding(0)
        Me.txttenchandoan.Name = "txttenchandoan"
        Me.txttenchandoan.Size = New System.Drawing.Size(591, 44)
        Me.txttenchandoan.TabIndex = 63
        '
        'lblChanDoan
        '
        Me.lblChanDoan.AutoSize = True
        Me.lblChanDoan.Location = New System.Drawing.Point(13, 62)
        Me.lblChanDoan.Name = "lblChanDoan"
        Me.lblChanDoan.Size = New System.Drawing.Size(78, 16)
        Me.lblChanDoan.TabIndex = 62
        Me.lblChanDoan.Text = "Chẩn đoán :"
        '
        'pnNoiDung
        '
        Me.pnNoiDung.Controls.Add(Me.chksdmuctieu2)
        Me.pnNoiDung.Controls.Add(Me.lblTenHoiChan)
        Me.pnNoiDung.Controls.Add(Me.chkDungChung)
        Me.pnNoiDung.Controls.Add(Me.txttenmau)
        Me.pnNoiDung.Controls.Add(Me.txtTenVietTat)
        Me.pnNoiDung.Controls.Add(Me.lblTenVietTat)
        Me.pnNoiDung.Controls.Add(Me.lblTrangThai)
        Me.pnNoiDung.Controls.Add(Me.chksdmuctieu4)
        Me.pnNoiDung.Controls.Add(Me.chksdmuctieu3)
        Me.pnNoiDung.Controls.Add(Me.txtmuctieu4)
        Me.pnNoiDung.Controls.Add(Me.Label3)
        Me.pnNoiDung.Controls.Add(Me.txtmuctieu3)
        Me.pnNoiDung.Controls.Add(Me.Label4)
        Me.pnNoiDung.Controls.Add(Me.txtmuctieu2)
        Me.pnNoiDung.Controls.Add(Me.Label2)
        Me.pnNoiDung.Controls.Add(Me.txtmuctieu1)
        Me.pnNoiDung.Controls.Add(Me.Label1)
        Me.pnNoiDung.Controls.Add(Me.txttenchandoan)
        Me.pnNoiDung.Controls.Add(Me.lblChanDoan)
        Me.pnNoiDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnNoiDung.Location = New System.Drawing.Point(225, 0)
        Me.pnNoiDung.Name = "pnNoiDung"
        Me.pnNoiDung.Size = New System.Drawing.Size(702, 325)
        Me.pnNoiDung.TabIndex = 84
        '
        'lblTenHoiChan
        '
        Me.lblTenHoiChan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTenHoiChan.Location = New System.Drawing.Point(13, 7)
        Me.lblTenHoiChan.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTenHoiChan.Name = "lblTenHoiChan"
        Me.lblTenHoiChan.Size = New System.Drawing.Size(72, 19)
        Me.lblTenHoiChan.TabIndex = 84
        Me.lblTenHoiChan.Text = "Tên mẫu:"
        '
        'chkDungChung
        '
        Me.chkDungChung.AutoSize = True
        Me.chkDungChung.Location = New System.Drawing.Point(90, 30)
        Me.chkDungChung.Name = "chkDungChung"
        Me.chkDungChung.Size = New System.Drawing.Size(97, 20)
        Me.chkDungChung.TabIndex = 7
        Me.chkDungChung.Text = "Dùng chung"
        Me.chkDungChung.UseVisualStyleBackColor = True
        '
        'txttenmau
        '
        Me.txttenmau.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txttenmau.Location = New System.Drawing.Point(90, 5)
        Me.txttenmau.Name = "txttenmau"
        Me.txttenmau.Size = New System.Drawing.Size(382, 22)
        Me.txttenmau.TabIndex = 1
        '
        'txtTenVietTat
        '
        Me.txtTenVietTat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTenVietTat.Location = New System.Drawing.Point(558, 5)
        Me.txtTenVietTat.MaxLength = 50
        Me.txtTenVietTat.Name = "txtTenVietTat"
        Me.txtTenVietTat.Size = New System.Drawing.Size(123, 22)
        Me.txtTenVietTat.TabIndex = 5
        '
        'lblTenVietTat
        '
        Me.lblTenVietTat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTenVietTat.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTenVietTat.Location = New System.Drawing.Point(494, 8)
        Me.lblTenVietTat.LrHienDauNhac = False
        Me.lblTenVietTat.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTenVietTat.Name = "lblTenVietTat"
        Me.lblTenVietTat.Size = New System.Drawing.Size(50, 16)
        Me.lblTenVietTat.TabIndex = 88
        Me.lblTenVietTat.Text = "Viết tắt:"
        '
        'lblTrangThai
        '
        Me.lblTrangThai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTrangThai.BackColor = System.Drawing.SystemColors.Control
        Me.lblTrangThai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrangThai.Location = New System.Drawing.Point(558, 29)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(127, 21)
        Me.lblTrangThai.TabIndex = 85
        Me.lblTrangThai.Visible = False
        '
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel3.Location = New System.Drawing.Point(0, 325)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(927, 1)
        Me.Panel3.TabIndex = 85
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(224, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(1, 325)
        Me.Panel4.TabIndex = 86
        '
        'chksdmuctieu2
        '
        Me.chksdmuctieu2.AutoSize = True
        Me.chksdmuctieu2.Location = New System.Drawing.Point(13, 179)
        Me.chksdmuctieu2.Name = "chksdmuctieu2"
        Me.chksdmuctieu2.Size = New System.Drawing.Size(45, 20)
        Me.chksdmuctieu2.TabIndex = 69
        Me.chksdmuctieu2.Text = "SD"
        Me.chksdmuctieu2.UseVisualStyleBackColor = True
        '
        'frmCDDDThuongQuy
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(927, 364)
        Me.Controls.Add(Me.pnNoiDung)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.pnDanhSach)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmCDDDThuongQuy"
        Me.Text = "frmCDDDThuongQuy"
        Me.pnNutBam.ResumeLayout(False)
        Me.pnDanhSach.ResumeLayout(False)
        CType(Me.dtgDanhSach, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnNoiDung.ResumeLayout(False)
        Me.pnNoiDung.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents lblNutBam As System.Windows.Forms.Label
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents pnDanhSach As System.Windows.Forms.Panel
    Friend WithEvents dtgDanhSach As LrSystemCore.LrDataGridView
    Friend WithEvents cboKhoa As LrSystemCore.LrComboBox
    Friend WithEvents chksdmuctieu4 As System.Windows.Forms.CheckBox
    Friend WithEvents chksdmuctieu3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtmuctieu4 As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtmuctieu3 As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtmuctieu2 As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtmuctieu1 As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txttenchandoan As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents lblChanDoan As System.Windows.Forms.Label
    Friend WithEvents pnNoiDung As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblTenHoiChan As LrSystemCore.uc_DauNhac
    Friend WithEvents chkDungChung As System.Windows.Forms.CheckBox
    Friend WithEvents txttenmau As System.Windows.Forms.TextBox
    Friend WithEvents txtTenVietTat As System.Windows.Forms.TextBox
    Friend WithEvents lblTenVietTat As LrSystemCore.uc_DauNhac
    Friend WithEvents lblTrangThai As LrSystemCore.uc_DenLed
    Friend WithEvents chksdmuctieu2 As System.Windows.Forms.CheckBox
End Class
