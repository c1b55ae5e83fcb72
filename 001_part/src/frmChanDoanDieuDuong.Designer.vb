<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChanDoanDieuDuong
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChanDoanDieuDuong))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.ptbThuongQuy = New System.Windows.Forms.PictureBox()
        Me.cboThuongQuy = New LrSystemCore.LrComboBox()
        Me.btnSaoChep = New System.Windows.Forms.Button()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.dtgDanhSach = New LrSystemCore.LrDataGridView()
        Me.pnNoiDung = New System.Windows.Forms.Panel()
        Me.txtngayhtmuctieu4 = New LrSystemCore.uc_NgayGio()
        Me.txtngayhtmuctieu3 = New LrSystemCore.uc_NgayGio()
        Me.txtngayhtmuctieu2 = New LrSystemCore.uc_NgayGio()
        Me.txtngayhtmuctieu1 = New LrSystemCore.uc_NgayGio()
        Me.chksdmuctieu4 = New System.Windows.Forms.CheckBox()
        Me.chksdmuctieu3 = New System.Windows.Forms.CheckBox()
        Me.chkhtmuctieu4 = New System.Windows.Forms.CheckBox()
        Me.chkhtmuctieu3 = New System.Windows.Forms.CheckBox()
        Me.txtmuctieu4 = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txtmuctieu3 = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtMaNV = New LrSystemCore.LrTextBox()
        Me.lblDieuDuong = New System.Windows.Forms.Label()
        Me.chkhtmuctieu2 = New System.Windows.Forms.CheckBox()
        Me.chkhtmuctieu1 = New System.Windows.Forms.CheckBox()
        Me.txtmuctieu2 = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtmuctieu1 = New LrSystemCore.uc_NhapNhieuDong()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txttenchandoan = New LrSystemCore.uc_NhapNhieuDong()
        Me.lblChanDoan = New System.Windows.Forms.Label()
        Me.txtngay = New LrSystemCore.uc_NgayGio()
        Me.lblNgay = New System.Windows.Forms.Label()
        Me.chksdmuctieu2 = New System.Windows.Forms.CheckBox()
        Me.Panel1.SuspendLayout()
        CType(Me.ptbThuongQuy, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        CType(Me.dtgDanhSach, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnNoiDung.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.ptbThuongQuy)
        Me.Panel1.Controls.Add(Me.cboThuongQuy)
        Me.Panel1.Controls.Add(Me.btnSaoChep)
        Me.Panel1.Controls.Add(Me.btnThem)
        Me.Panel1.Controls.Add(Me.btnLuu)
        Me.Panel1.Controls.Add(Me.btnThoat)
        Me.Panel1.Controls.Add(Me.btnXoa)
        Me.Panel1.Controls.Add(Me.btnSua)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 280)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(995, 36)
        Me.Panel1.TabIndex = 0
        '
        'ptbThuongQuy
        '
        Me.ptbThuongQuy.BackgroundImage = Global.My.Resources.Resources.Execute
        Me.ptbThuongQuy.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbThuongQuy.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ptbThuongQuy.Location = New System.Drawing.Point(3, 6)
        Me.ptbThuongQuy.Name = "ptbThuongQuy"
        Me.ptbThuongQuy.Size = New System.Drawing.Size(24, 24)
        Me.ptbThuongQuy.TabIndex = 35
        Me.ptbThuongQuy.TabStop = False
        '
        'cboThuongQuy
        '
        Me.cboThuongQuy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboThuongQuy.FormattingEnabled = True
        Me.cboThuongQuy.Location = New System.Drawing.Point(29, 7)
        Me.cboThuongQuy.LrCotTimKiem = "machandoantq,tenviettat,tenmau"
        Me.cboThuongQuy.LrCotTimKiemEn = "tenviettat,tenmau"
        Me.cboThuongQuy.LrDinhDangTieuDe = "machandoantq|H=Mã|W=50|A=32;tenviettat|H=Viết tắt|W=100;tenmau|H=Tên thường quy|W" & _
    "=FILL;tennv|H=Nội dung|W=200;"
        Me.cboThuongQuy.LrKichThuocLuoi = New System.Drawing.Size(700, 133)
        Me.cboThuongQuy.LrTimKhongDau = True
        Me.cboThuongQuy.Name = "cboThuongQuy"
        Me.cboThuongQuy.ReadOnly = True
        Me.cboThuongQuy.SelectedItem = Nothing
        Me.cboThuongQuy.Size = New System.Drawing.Size(178, 24)
        Me.cboThuongQuy.TabIndex = 36
        '
        'btnSaoChep
        '
        Me.btnSaoChep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaoChep.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaoChep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaoChep.Image = Global.My.Resources.Resources.Copy
        Me.btnSaoChep.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaoChep.Location = New System.Drawing.Point(442, 3)
        Me.btnSaoChep.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSaoChep.Name = "btnSaoChep"
        Me.btnSaoChep.Size = New System.Drawing.Size(95, 30)
        Me.btnSaoChep.TabIndex = 19
        Me.btnSaoChep.Text = "Sao chép"
        Me.btnSaoChep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaoChep.UseVisualStyleBackColor = True
        '
        'btnThem
        '
        Me.btnThem.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(538, 3)
        Me.btnThem.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(95, 30)
        Me.btnThem.TabIndex = 14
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
        Me.btnLuu.Location = New System.Drawing.Point(718, 3)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(80, 30)
        Me.btnLuu.TabIndex = 16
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
        Me.btnThoat.Location = New System.Drawing.Point(885, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 18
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
        Me.btnXoa.Location = New System.Drawing.Point(798, 3)
        Me.btnXoa.Margin = New System.Windows.Forms.Padding(4)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(85, 30)
        Me.btnXoa.TabIndex = 17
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
        Me.btnSua.Location = New System.Drawing.Point(633, 3)
        Me.btnSua.Margin = New System.Windows.Forms.Padding(4)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(85, 30)
        Me.btnSua.TabIndex = 15
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.dtgDanhSach)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnNoiDung)
        Me.SplitContainer1.Size = New System.Drawing.Size(995, 280)
        Me.SplitContainer1.SplitterDistance = 329
        Me.SplitContainer1.TabIndex = 1
        '
        'dtgDanhSach
        '
        Me.dtgDanhSach.AllowUserToAddRows = False
        Me.dtgDanhSach.AllowUserToDeleteRows = False
        Me.dtgDanhSach.AllowUserToResizeColumns = False
        Me.dtgDanhSach.AllowUserToResizeRows = False
        Me.dtgDanhSach.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgDanhSach.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgDanhSach.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgDanhSach.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgDanhSach.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDanhSach.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgDanhSach.GridColor = System.Drawing.Color.LightGray
        Me.dtgDanhSach.Location = New System.Drawing.Point(0, 0)
        Me.dtgDanhSach.LrDangVaoDong = False
        Me.dtgDanhSach.LrDangVaoO = False
        Me.dtgDanhSach.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgDanhSach.MultiSelect = False
        Me.dtgDanhSach.Name = "dtgDanhSach"
        Me.dtgDanhSach.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDanhSach.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgDanhSach.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgDanhSach.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgDanhSach.Size = New System.Drawing.Size(329, 280)
        Me.dtgDanhSach.TabIndex = 0
        '
        'pnNoiDung
        '
        Me.pnNoiDung.Controls.Add(Me.chksdmuctieu2)
        Me.pnNoiDung.Controls.Add(Me.txtngayhtmuctieu4)
        Me.pnNoiDung.Controls.Add(Me.txtngayhtmuctieu3)
        Me.pnNoiDung.Controls.Add(Me.txtngayhtmuctieu2)
        Me.pnNoiDung.Controls.Add(Me.txtngayhtmuctieu1)
        Me.pnNoiDung.Controls.Add(Me.chksdmuctieu4)
        Me.pnNoiDung.Controls.Add(Me.chksdmuctieu3)
        Me.pnNoiDung.Controls.Add(Me.chkhtmuctieu4)
        Me.pnNoiDung.Controls.Add(Me.chkhtmuctieu3)
        Me.pnNoiDung.Controls.Add(Me.txtmuctieu4)
        Me.pnNoiDung.Controls.Add(Me.Label3)
        Me.pnNoiDung.Controls.Add(Me.txtmuctieu3)
        Me.pnNoiDung.Controls.Add(Me.Label4)
        Me.pnNoiDung.Controls.Add(Me.txtMaNV)
        Me.pnNoiDung.Controls.Add(Me.lblDieuDuong)
        Me.pnNoiDung.Controls.Add(Me.chkhtmuctieu2)
        Me.pnNoiDung.Controls.Add(Me.chkhtmuctieu1)
        Me.pnNoiDung.Controls.Add(Me.txtmuctieu2)
        Me.pnNoiDung.Controls.Add(Me.Label2)
        Me.pnNoiDung.Controls.Add(Me.txtmuctieu1)
        Me.pnNoiDung.Controls.Add(Me.Label1)
        Me.pnNoiDung.Controls.Add(Me.txttenchandoan)
        Me.pnNoiDung.Controls.Add(Me.lblChanDoan)
        Me.pnNoiDung.Controls.Add(Me.txtngay)
        Me.pnNoiDung.Controls.Add(Me.lblNgay)
        Me.pnNoiDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnNoiDung.Location = New System.Drawing.Point(0, 0)
        Me.pnNoiDung.Name = "pnNoiDung"
        Me.pnNoiDung.Size = New System.Drawing.Size(662, 280)
        Me.pnNoiDung.TabIndex = 0
        '
        'txtngayhtmuctieu4
        '
        Me.txtngayhtmuctieu4.BackColor = System.Drawing.SystemColors.Window
        Me.txtngayhtmuctieu4.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngayhtmuctieu4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngayhtmuctieu4.Location = New System.Drawing.Point(498, 251)
        Me.txtngayhtmuctieu4.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngayhtmuctieu4.Name = "txtngayhtmuctieu4"
        Me.txtngayhtmuctieu4.Size = New System.Drawing.Size(126, 22)
        Me.txtngayhtmuctieu4.TabIndex = 27
        Me.txtngayhtmuctieu4.Value = New Date(CType(0, Long))
        '
        'txtngayhtmuctieu3
        '
        Me.txtngayhtmuctieu3.BackColor = System.Drawing.SystemColors.Window
        Me.txtngayhtmuctieu3.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngayhtmuctieu3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngayhtmuctieu3.Location = New System.Drawing.Point(498, 202)
        Me.txtngayhtmuctieu3.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngayhtmuctieu3.Name = "txtngayhtmuctieu3"
        Me.txtngayhtmuctieu3.Size = New System.Drawing.Size(126, 22)
        Me.txtngayhtmuctieu3.TabIndex = 21
        Me.txtngayhtmuctieu3.Value = New Date(CType(0, Long))
        '
        'txtngayhtmuctieu2
        '
        Me.txtngayhtmuctieu2.BackColor = System.Drawing.SystemColors.Window
        Me.txtngayhtmuctieu2.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngayhtmuctieu2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngayhtmuctieu2.Location = New System.Drawing.Point(498, 152)
        Me.txtngayhtmuctieu2.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngayhtmuctieu2.Name = "txtngayhtmuctieu2"
        Me.txtngayhtmuctieu2.Size = New System.Drawing.Size(126, 22)
        Me.txtngayhtmuctieu2.TabIndex = 15
        Me.txtngayhtmuctieu2.Value = New Date(CType(0, Long))
        '
        'txtngayhtmuctieu1
        '
        Me.txtngayhtmuctieu1.BackColor = System.Drawing.SystemColors.Window
        Me.txtngayhtmuctieu1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngayhtmuctieu1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngayhtmuctieu1.Location = New System.Drawing.Point(498, 103)
        Me.txtngayhtmuctieu1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngayhtmuctieu1.Name = "txtngayhtmuctieu1"
        Me.txtngayhtmuctieu1.Size = New System.Drawing.Size(126, 22)
        Me.txtngayhtmuctieu1.TabIndex = 9
        Me.txtngayhtmuctieu1.Value = New Date(CType(0, Long))
        '
        'chksdmuctieu4
        '
        Me.chksdmuctieu4.AutoSize = True
        Me.chksdmuctieu4.Location = New System.Drawing.Point(12, 253)
        Me.chksdmuctieu4.Name = "chksdmuctieu4"
        Me.chksdmuctieu4.Size = New System.Drawing.Size(45, 20)
        Me.chksdmuctieu4.TabIndex = 22
        Me.chksdmuctieu4.Text = "SD"
        Me.chksdmuctieu4.UseVisualStyleBackColor = True
        '
        'chksdmuctieu3
        '
        Me.chksdmuctieu3.AutoSize = True
        Me.chksdmuctieu3.Location = New System.Drawing.Point(11, 199)
        Me.chksdmuctieu3.Name = "chksdmuctieu3"
        Me.chksdmuctieu3.Size = New System.Drawing.Size(45, 20)
        Me.chksdmuctieu3.TabIndex = 16
        Me.chksdmuctieu3.Text = "SD"
        Me.chksdmuctieu3.UseVisualStyleBackColor = True
        '
        'chkhtmuctieu4
        '
        Me.chkhtmuctieu4.AutoSize = True
        Me.chkhtmuctieu4.Enabled = False
        Me.chkhtmuctieu4.Location = New System.Drawing.Point(497, 229)
        Me.chkhtmuctieu4.Name = "chkhtmuctieu4"
        Me.chkhtmuctieu4.Size = New System.Drawing.Size(156, 20)
        Me.chkhtmuctieu4.TabIndex = 25
        Me.chkhtmuctieu4.Text = "Hoàn thành mục tiêu 4"
        Me.chkhtmuctieu4.UseVisualStyleBackColor = True
        '
        'chkhtmuctieu3
        '
        Me.chkhtmuctieu3.AutoSize = True
        Me.chkhtmuctieu3.Enabled = False
        Me.chkhtmuctieu3.Location = New System.Drawing.Point(497, 180)
        Me.chkhtmuctieu3.Name = "chkhtmuctieu3"
        Me.chkhtmuctieu3.Size = New System.Drawing.Size(156, 20)
        Me.chkhtmuctieu3.TabIndex = 19
        Me.chkhtmuctieu3.Text = "Hoàn thành mục tiêu 3"
        Me.chkhtmuctieu3.UseVisualStyleBackColor = True
        '
        'txtmuctieu4
        '
        Me.txtmuctieu4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmuctieu4.Location = New System.Drawing.Point(93, 229)
        Me.txtmuctieu4.LrCaoDau = 44
        Me.txtmuctieu4.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmuctieu4.Name = "txtmuctieu4"
        Me.txtmuctieu4.ReadOnly = True
        Me.txtmuctieu4.Size = New System.Drawing.Size(397, 44)
        Me.txtmuctieu4.TabIndex = 23
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(8, 229)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "Mục tiêu 4 :"
        '
        'txtmuctieu3
        '
        Me.txtmuctieu3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmuctieu3.Location = New System.Drawing.Point(93, 180)
        Me.txtmuctieu3.LrCaoDau = 44
        Me.txtmuctieu3.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmuctieu3.Name = "txtmuctieu3"
        Me.txtmuctieu3.ReadOnly = True
        Me.txtmuctieu3.Size = New System.Drawing.Size(397, 44)
        Me.txtmuctieu3.TabIndex = 17
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(8, 180)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 12
        Me.Label4.Text = "Mục tiêu 3 :"
        '
        'txtMaNV
        '
        Me.txtMaNV.BackColor = System.Drawing.Color.White
        Me.txtMaNV.Location = New System.Drawing.Point(308, 6)
        Me.txtMaNV.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaNV.LrCotGiaTri = "manv"
        Me.txtMaNV.LrCotHienThi = "tennvkk"
        Me.txtMaNV.LrCotJaldetro = "nghiviec"
        Me.txtMaNV.LrCotTimKiem = "manv,tennvkk"
        Me.txtMaNV.LrCotTimKiemEn = "tennvkk"
        Me.txtMaNV.LrDinhDangTieuDe = "tennvkk|H=Tên|W=FILL;manv|H=Mã|W=40"
        Me.txtMaNV.LrKichThuocLuoi = New System.Drawing.Size(320, 133)
        Me.txtMaNV.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaNV.LrTimDungTruoc = True
        Me.txtMaNV.Name = "txtMaNV"
        Me.txtMaNV.ReadOnly = True
        Me.txtMaNV.Size = New System.Drawing.Size(182, 22)
        Me.txtMaNV.TabIndex = 2
        Me.txtMaNV.Tag = resources.GetObject("txtMaNV.Tag")
        '
        'lblDieuDuong
        '
        Me.lblDieuDuong.AutoSize = True
        Me.lblDieuDuong.Location = New System.Drawing.Point(222, 8)
        Me.lblDieuDuong.Name = "lblDieuDuong"
        Me.lblDieuDuong.Size = New System.Drawing.Size(81, 16)
        Me.lblDieuDuong.TabIndex = 10
        Me.lblDieuDuong.Text = "Điều dưỡng :"
        '
        'chkhtmuctieu2
        '
        Me.chkhtmuctieu2.AutoSize = True
        Me.chkhtmuctieu2.Location = New System.Drawing.Point(498, 130)
        Me.chkhtmuctieu2.Name = "chkhtmuctieu2"
        Me.chkhtmuctieu2.Size = New System.Drawing.Size(156, 20)
        Me.chkhtmuctieu2.TabIndex = 13
        Me.chkhtmuctieu2.Text = "Hoàn thành mục tiêu 2"
        Me.chkhtmuctieu2.UseVisualStyleBackColor = True
        '
        'chkhtmuctieu1
        '
        Me.chkhtmuctieu1.AutoSize = True
        Me.chkhtmuctieu1.Location = New System.Drawing.Point(498, 81)
        Me.chkhtmuctieu1.Name = "chkhtmuctieu1"
        Me.chkhtmuctieu1.Size = New System.Drawing.Size(156, 20)
        Me.chkhtmuctieu1.TabIndex = 7
        Me.chkhtmuctieu1.Text = "Hoàn thành mục tiêu 1"
        Me.chkhtmuctieu1.UseVisualStyleBackColor = True
        '
        'txtmuctieu2
        '
        Me.txtmuctieu2.BackColor = System.Drawing.Color.White
        Me.txtmuctieu2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmuctieu2.Location = New System.Drawing.Point(94, 130)
        Me.txtmuctieu2.LrCaoDau = 44
        Me.txtmuctieu2.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmuctieu2.Name = "txtmuctieu2"
        Me.txtmuctieu2.Size = New System.Drawing.Size(397, 44)
        Me.txtmuctieu2.TabIndex = 11
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 130)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Mục tiêu 2 :"
        '
        'txtmuctieu1
        '
        Me.txtmuctieu1.BackColor = System.Drawing.Color.White
        Me.txtmuctieu1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtmuctieu1.Location = New System.Drawing.Point(94, 81)
        Me.txtmuctieu1.LrCaoDau = 44
        Me.txtmuctieu1.Margin = New System.Windows.Forms.Padding(0)
        Me.txtmuctieu1.Name = "txtmuctieu1"
        Me.txtmuctieu1.Size = New System.Drawing.Size(397, 44)
        Me.txtmuctieu1.TabIndex = 5
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 81)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 4
        Me.Label1.Text = "Mục tiêu 1 :"
        '
        'txttenchandoan
        '
        Me.txttenchandoan.BackColor = System.Drawing.Color.White
        Me.txttenchandoan.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txttenchandoan.Location = New System.Drawing.Point(94, 32)
        Me.txttenchandoan.LrCaoDau = 44
        Me.txttenchandoan.Margin = New System.Windows.Forms.Padding(0)
        Me.txttenchandoan.Name = "txttenchandoan"
        Me.txttenchandoan.Size = New System.Drawing.Size(397, 44)
        Me.txttenchandoan.TabIndex = 3
        '
        'lblChanDoan
        '
        Me.lblChanDoan.AutoSize = True
        Me.lblChanDoan.Location = New System.Drawing.Point(9, 32)
        Me.lblChanDoan.Name = "lblChanDoan"
        Me.lblChanDoan.Size = New System.Drawing.Size(78, 16)
        Me.lblChanDoan.TabIndex = 2
        Me.lblChanDoan.Text = "Chẩn đoán :"
        '
        'txtngay
        '
        Me.txtngay.BackColor = System.Drawing.SystemColors.Window
        Me.txtngay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtngay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtngay.Location = New System.Drawing.Point(94, 5)
        Me.txtngay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtngay.Name = "txtngay"
        Me.txtngay.Size = New System.Drawing.Size(124, 22)
        Me.txtngay.TabIndex = 1
        Me.txtngay.Value = New Date(CType(0, Long))
        '
        'lblNgay
        '
        Me.lblNgay.AutoSize = True
        Me.lblNgay.Location = New System.Drawing.Point(9, 6)
        Me.lblNgay.Name = "lblNgay"
        Me.lblNgay.Size = New System.Drawing.Size(46, 16)
        Me.lblNgay.TabIndex = 0
        Me.lblNgay.Text = "Ngày :"
        '
        'chksdmuctieu2
        '
        Me.chksdmuctieu2.AutoSize = True
        Me.chksdmuctieu2.Location = New System.Drawing.Point(12, 152)
        Me.chksdmuctieu2.Name = "chksdmuctieu2"
        Me.chksdmuctieu2.Size = New System.Drawing.Size(45, 20)
        Me.chksdmuctieu2.TabIndex = 10
        Me.chksdmuctieu2.Text = "SD"
        Me.chksdmuctieu2.UseVisualStyleBackColor = True
        '
        'frmChanDoanDieuDuong
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(995, 316)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmChanDoanDieuDuong"
        Me.Text = "Chẩn đoán điều dưỡng"
        Me.Panel1.ResumeLayout(False)
        CType(Me.ptbThuongQuy, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        CType(Me.dtgDanhSach, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnNoiDung.ResumeLayout(False)
        Me.pnNoiDung.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents dtgDanhSach As LrSystemCore.LrDataGridView
    Friend WithEvents pnNoiDung As System.Windows.Forms.Panel
    Friend WithEvents txtmuctieu2 As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtmuctieu1 As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txttenchandoan As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents lblChanDoan As System.Windows.Forms.Label
    Friend WithEvents txtngay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblNgay As System.Windows.Forms.Label
    Friend WithEvents chkhtmuctieu2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkhtmuctieu1 As System.Windows.Forms.CheckBox
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents lblDieuDuong As System.Windows.Forms.Label
    Friend WithEvents txtMaNV As LrSystemCore.LrTextBox
    Friend WithEvents chkhtmuctieu4 As System.Windows.Forms.CheckBox
    Friend WithEvents chkhtmuctieu3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtmuctieu4 As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtmuctieu3 As LrSystemCore.uc_NhapNhieuDong
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents chksdmuctieu4 As System.Windows.Forms.CheckBox
    Friend WithEvents chksdmuctieu3 As System.Windows.Forms.CheckBox
    Friend WithEvents txtngayhtmuctieu4 As LrSystemCore.uc_NgayGio
    Friend WithEvents txtngayhtmuctieu3 As LrSystemCore.uc_NgayGio
    Friend WithEvents txtngayhtmuctieu2 As LrSystemCore.uc_NgayGio
    Friend WithEvents txtngayhtmuctieu1 As LrSystemCore.uc_NgayGio
    Friend WithEvents btnSaoChep As System.Windows.Forms.Button
    Friend WithEvents ptbThuongQuy As System.Windows.Forms.PictureBox
    Friend WithEvents cboThuongQuy As LrSystemCore.LrComboBox
    Friend WithEvents chksdmuctieu2 As System.Windows.Forms.CheckBox
End Class
