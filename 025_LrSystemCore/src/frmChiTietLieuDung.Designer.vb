<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChiTietLieuDung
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChiTietLieuDung))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnThietLap = New LrSystemCore.ExPanelSplitButton()
        Me.chkTLBoQuaCachDung = New LrSystemCore.LrCheckBox()
        Me.chkTLDuongDung = New LrSystemCore.LrCheckBox()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.lblKeNgang = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.dgvLieuDung = New LrSystemCore.LrDataGridView()
        Me.pnBuoiDung = New System.Windows.Forms.Panel()
        Me.pnTieuDe2 = New System.Windows.Forms.Panel()
        Me.lblTieuDe2 = New System.Windows.Forms.Label()
        Me.txtToiGC = New System.Windows.Forms.TextBox()
        Me.txtTruaGC = New System.Windows.Forms.TextBox()
        Me.txtChieuGC = New System.Windows.Forms.TextBox()
        Me.txtSangGC = New System.Windows.Forms.TextBox()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.lblGhuChu = New System.Windows.Forms.Label()
        Me.txtToi = New System.Windows.Forms.TextBox()
        Me.txtChieu = New System.Windows.Forms.TextBox()
        Me.txtTrua = New System.Windows.Forms.TextBox()
        Me.txtSang = New System.Windows.Forms.TextBox()
        Me.lblToi = New System.Windows.Forms.Label()
        Me.lblChieu = New System.Windows.Forms.Label()
        Me.lblTrua = New System.Windows.Forms.Label()
        Me.lblSang = New System.Windows.Forms.Label()
        Me.pnTieuDe1 = New System.Windows.Forms.Panel()
        Me.lblTieuDe1 = New System.Windows.Forms.Label()
        Me.pnNutBam.SuspendLayout()
        Me.btnThietLap.ExPanel.SuspendLayout()
        Me.btnThietLap.SuspendLayout()
        CType(Me.dgvLieuDung, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnBuoiDung.SuspendLayout()
        Me.pnTieuDe2.SuspendLayout()
        Me.pnTieuDe1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnThietLap)
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.lblKeNgang)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 272)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(484, 40)
        Me.pnNutBam.TabIndex = 3
        '
        'btnThietLap
        '
        Me.btnThietLap.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLBoQuaCachDung)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLDuongDung)
        Me.btnThietLap.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThietLap.ExPanel.Location = New System.Drawing.Point(5, 166)
        Me.btnThietLap.ExPanel.Name = "ExPanel"
        Me.btnThietLap.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThietLap.ExPanel.Size = New System.Drawing.Size(168, 60)
        Me.btnThietLap.ExPanel.TabIndex = 0
        Me.btnThietLap.ExPanelSize = New System.Drawing.Size(168, 60)
        Me.btnThietLap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThietLap.Image = Global.LrSystemCore.My.Resources.Resources.Execute
        Me.btnThietLap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThietLap.Location = New System.Drawing.Point(5, 5)
        Me.btnThietLap.MaximumSize = New System.Drawing.Size(40, 30)
        Me.btnThietLap.MinimumSize = New System.Drawing.Size(40, 30)
        Me.btnThietLap.Name = "btnThietLap"
        Me.btnThietLap.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.ShowPopupDirection = LrSystemCore.ShowPopupDirections.canDuoiCanhPhai
        Me.btnThietLap.Size = New System.Drawing.Size(40, 30)
        Me.btnThietLap.SplitButtonMouseThrough = True
        Me.btnThietLap.SplitImage = CType(resources.GetObject("btnThietLap.SplitImage"), System.Drawing.Image)
        Me.btnThietLap.SplitLineVisible = False
        Me.btnThietLap.TabIndex = 0
        Me.btnThietLap.TabStop = False
        Me.btnThietLap.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThietLap.UseVisualStyleBackColor = True
        '
        'chkTLBoQuaCachDung
        '
        Me.chkTLBoQuaCachDung.AutoSize = True
        Me.chkTLBoQuaCachDung.Checked = True
        Me.chkTLBoQuaCachDung.CheckedNumber = 1
        Me.chkTLBoQuaCachDung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTLBoQuaCachDung.Location = New System.Drawing.Point(7, 34)
        Me.chkTLBoQuaCachDung.Name = "chkTLBoQuaCachDung"
        Me.chkTLBoQuaCachDung.Size = New System.Drawing.Size(141, 20)
        Me.chkTLBoQuaCachDung.TabIndex = 1
        Me.chkTLBoQuaCachDung.TabStop = False
        Me.chkTLBoQuaCachDung.Text = "Bỏ qua cách dùng?"
        Me.chkTLBoQuaCachDung.UseVisualStyleBackColor = True
        '
        'chkTLDuongDung
        '
        Me.chkTLDuongDung.AutoSize = True
        Me.chkTLDuongDung.Checked = True
        Me.chkTLDuongDung.CheckedNumber = 1
        Me.chkTLDuongDung.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTLDuongDung.Location = New System.Drawing.Point(7, 5)
        Me.chkTLDuongDung.Name = "chkTLDuongDung"
        Me.chkTLDuongDung.Size = New System.Drawing.Size(105, 20)
        Me.chkTLDuongDung.TabIndex = 0
        Me.chkTLDuongDung.TabStop = False
        Me.chkTLDuongDung.Text = "Đường dùng?"
        Me.chkTLDuongDung.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.LrSystemCore.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(259, 5)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(110, 30)
        Me.btnXoa.TabIndex = 2
        Me.btnXoa.Text = "Xoá liều (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'lblKeNgang
        '
        Me.lblKeNgang.BackColor = System.Drawing.Color.Gainsboro
        Me.lblKeNgang.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNgang.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNgang.Name = "lblKeNgang"
        Me.lblKeNgang.Size = New System.Drawing.Size(484, 1)
        Me.lblKeNgang.TabIndex = 0
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(369, 5)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 3
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.LrSystemCore.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(149, 5)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(110, 30)
        Me.btnLuu.TabIndex = 1
        Me.btnLuu.Text = "Lưu buổi (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'dgvLieuDung
        '
        Me.dgvLieuDung.AllowUserToAddRows = False
        Me.dgvLieuDung.AllowUserToDeleteRows = False
        Me.dgvLieuDung.AllowUserToResizeColumns = False
        Me.dgvLieuDung.AllowUserToResizeRows = False
        Me.dgvLieuDung.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvLieuDung.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvLieuDung.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvLieuDung.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvLieuDung.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvLieuDung.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvLieuDung.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvLieuDung.GridColor = System.Drawing.Color.LightGray
        Me.dgvLieuDung.Location = New System.Drawing.Point(0, 24)
        Me.dgvLieuDung.LrDangVaoDong = False
        Me.dgvLieuDung.LrDangVaoO = False
        Me.dgvLieuDung.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvLieuDung.MultiSelect = False
        Me.dgvLieuDung.Name = "dgvLieuDung"
        Me.dgvLieuDung.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvLieuDung.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvLieuDung.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvLieuDung.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvLieuDung.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvLieuDung.Size = New System.Drawing.Size(484, 148)
        Me.dgvLieuDung.TabIndex = 0
        '
        'pnBuoiDung
        '
        Me.pnBuoiDung.Controls.Add(Me.pnTieuDe2)
        Me.pnBuoiDung.Controls.Add(Me.txtToiGC)
        Me.pnBuoiDung.Controls.Add(Me.txtTruaGC)
        Me.pnBuoiDung.Controls.Add(Me.txtChieuGC)
        Me.pnBuoiDung.Controls.Add(Me.txtSangGC)
        Me.pnBuoiDung.Controls.Add(Me.txtGhiChu)
        Me.pnBuoiDung.Controls.Add(Me.lblGhuChu)
        Me.pnBuoiDung.Controls.Add(Me.txtToi)
        Me.pnBuoiDung.Controls.Add(Me.txtChieu)
        Me.pnBuoiDung.Controls.Add(Me.txtTrua)
        Me.pnBuoiDung.Controls.Add(Me.txtSang)
        Me.pnBuoiDung.Controls.Add(Me.lblToi)
        Me.pnBuoiDung.Controls.Add(Me.lblChieu)
        Me.pnBuoiDung.Controls.Add(Me.lblTrua)
        Me.pnBuoiDung.Controls.Add(Me.lblSang)
        Me.pnBuoiDung.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnBuoiDung.Location = New System.Drawing.Point(0, 172)
        Me.pnBuoiDung.Margin = New System.Windows.Forms.Padding(0)
        Me.pnBuoiDung.Name = "pnBuoiDung"
        Me.pnBuoiDung.Size = New System.Drawing.Size(484, 100)
        Me.pnBuoiDung.TabIndex = 1
        '
        'pnTieuDe2
        '
        Me.pnTieuDe2.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe2.Controls.Add(Me.lblTieuDe2)
        Me.pnTieuDe2.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe2.Location = New System.Drawing.Point(0, 0)
        Me.pnTieuDe2.Name = "pnTieuDe2"
        Me.pnTieuDe2.Size = New System.Drawing.Size(484, 24)
        Me.pnTieuDe2.TabIndex = 0
        '
        'lblTieuDe2
        '
        Me.lblTieuDe2.AutoSize = True
        Me.lblTieuDe2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe2.ForeColor = System.Drawing.Color.White
        Me.lblTieuDe2.Location = New System.Drawing.Point(4, 4)
        Me.lblTieuDe2.Name = "lblTieuDe2"
        Me.lblTieuDe2.Size = New System.Drawing.Size(158, 16)
        Me.lblTieuDe2.TabIndex = 0
        Me.lblTieuDe2.Text = "CHI TIẾT BUỔI DÙNG"
        '
        'txtToiGC
        '
        Me.txtToiGC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtToiGC.Location = New System.Drawing.Point(375, 51)
        Me.txtToiGC.Name = "txtToiGC"
        Me.txtToiGC.Size = New System.Drawing.Size(100, 22)
        Me.txtToiGC.TabIndex = 11
        '
        'txtTruaGC
        '
        Me.txtTruaGC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTruaGC.Location = New System.Drawing.Point(375, 27)
        Me.txtTruaGC.Name = "txtTruaGC"
        Me.txtTruaGC.Size = New System.Drawing.Size(100, 22)
        Me.txtTruaGC.TabIndex = 5
        '
        'txtChieuGC
        '
        Me.txtChieuGC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtChieuGC.Location = New System.Drawing.Point(130, 51)
        Me.txtChieuGC.Name = "txtChieuGC"
        Me.txtChieuGC.Size = New System.Drawing.Size(100, 22)
        Me.txtChieuGC.TabIndex = 8
        '
        'txtSangGC
        '
        Me.txtSangGC.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSangGC.Location = New System.Drawing.Point(130, 27)
        Me.txtSangGC.Name = "txtSangGC"
        Me.txtSangGC.Size = New System.Drawing.Size(100, 22)
        Me.txtSangGC.TabIndex = 2
        '
        'txtGhiChu
        '
        Me.txtGhiChu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtGhiChu.Location = New System.Drawing.Point(78, 75)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.Size = New System.Drawing.Size(397, 22)
        Me.txtGhiChu.TabIndex = 13
        '
        'lblGhuChu
        '
        Me.lblGhuChu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblGhuChu.AutoSize = True
        Me.lblGhuChu.Location = New System.Drawing.Point(9, 78)
        Me.lblGhuChu.Name = "lblGhuChu"
        Me.lblGhuChu.Size = New System.Drawing.Size(54, 16)
        Me.lblGhuChu.TabIndex = 12
        Me.lblGhuChu.Text = "Ghi chú:"
        '
        'txtToi
        '
        Me.txtToi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtToi.Location = New System.Drawing.Point(323, 51)
        Me.txtToi.Name = "txtToi"
        Me.txtToi.Size = New System.Drawing.Size(50, 22)
        Me.txtToi.TabIndex = 10
        Me.txtToi.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtChieu
        '
        Me.txtChieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtChieu.Location = New System.Drawing.Point(78, 51)
        Me.txtChieu.Name = "txtChieu"
        Me.txtChieu.Size = New System.Drawing.Size(50, 22)
        Me.txtChieu.TabIndex = 7
        Me.txtChieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtTrua
        '
        Me.txtTrua.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtTrua.Location = New System.Drawing.Point(323, 27)
        Me.txtTrua.Name = "txtTrua"
        Me.txtTrua.Size = New System.Drawing.Size(50, 22)
        Me.txtTrua.TabIndex = 4
        Me.txtTrua.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtSang
        '
        Me.txtSang.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.txtSang.Location = New System.Drawing.Point(78, 27)
        Me.txtSang.Name = "txtSang"
        Me.txtSang.Size = New System.Drawing.Size(50, 22)
        Me.txtSang.TabIndex = 1
        Me.txtSang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblToi
        '
        Me.lblToi.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblToi.AutoSize = True
        Me.lblToi.Location = New System.Drawing.Point(254, 54)
        Me.lblToi.Name = "lblToi"
        Me.lblToi.Size = New System.Drawing.Size(30, 16)
        Me.lblToi.TabIndex = 9
        Me.lblToi.Text = "Tối:"
        '
        'lblChieu
        '
        Me.lblChieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblChieu.AutoSize = True
        Me.lblChieu.Location = New System.Drawing.Point(9, 54)
        Me.lblChieu.Name = "lblChieu"
        Me.lblChieu.Size = New System.Drawing.Size(44, 16)
        Me.lblChieu.TabIndex = 6
        Me.lblChieu.Text = "Chiều:"
        '
        'lblTrua
        '
        Me.lblTrua.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblTrua.AutoSize = True
        Me.lblTrua.Location = New System.Drawing.Point(254, 30)
        Me.lblTrua.Name = "lblTrua"
        Me.lblTrua.Size = New System.Drawing.Size(38, 16)
        Me.lblTrua.TabIndex = 3
        Me.lblTrua.Text = "Trưa:"
        '
        'lblSang
        '
        Me.lblSang.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.lblSang.AutoSize = True
        Me.lblSang.Location = New System.Drawing.Point(9, 30)
        Me.lblSang.Name = "lblSang"
        Me.lblSang.Size = New System.Drawing.Size(42, 16)
        Me.lblSang.TabIndex = 0
        Me.lblSang.Text = "Sáng:"
        '
        'pnTieuDe1
        '
        Me.pnTieuDe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe1.Controls.Add(Me.lblTieuDe1)
        Me.pnTieuDe1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe1.Location = New System.Drawing.Point(0, 0)
        Me.pnTieuDe1.Name = "pnTieuDe1"
        Me.pnTieuDe1.Size = New System.Drawing.Size(484, 24)
        Me.pnTieuDe1.TabIndex = 0
        '
        'lblTieuDe1
        '
        Me.lblTieuDe1.AutoSize = True
        Me.lblTieuDe1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe1.ForeColor = System.Drawing.Color.White
        Me.lblTieuDe1.Location = New System.Drawing.Point(4, 4)
        Me.lblTieuDe1.Name = "lblTieuDe1"
        Me.lblTieuDe1.Size = New System.Drawing.Size(155, 16)
        Me.lblTieuDe1.TabIndex = 0
        Me.lblTieuDe1.Text = "CHI TIẾT LIỀU DÙNG"
        '
        'frmChiTietLieuDung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 312)
        Me.Controls.Add(Me.dgvLieuDung)
        Me.Controls.Add(Me.pnTieuDe1)
        Me.Controls.Add(Me.pnBuoiDung)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChiTietLieuDung"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chia liều"
        Me.pnNutBam.ResumeLayout(False)
        Me.btnThietLap.ExPanel.ResumeLayout(False)
        Me.btnThietLap.ExPanel.PerformLayout()
        Me.btnThietLap.ResumeLayout(False)
        CType(Me.dgvLieuDung, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnBuoiDung.ResumeLayout(False)
        Me.pnBuoiDung.PerformLayout()
        Me.pnTieuDe2.ResumeLayout(False)
        Me.pnTieuDe2.PerformLayout()
        Me.pnTieuDe1.ResumeLayout(False)
        Me.pnTieuDe1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents lblKeNgang As System.Windows.Forms.Label
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents dgvLieuDung As LrSystemCore.LrDataGridView
    Friend WithEvents pnBuoiDung As System.Windows.Forms.Panel
    Friend WithEvents lblToi As System.Windows.Forms.Label
    Friend WithEvents lblChieu As System.Windows.Forms.Label
    Friend WithEvents lblTrua As System.Windows.Forms.Label
    Friend WithEvents lblSang As System.Windows.Forms.Label
    Friend WithEvents txtSang As System.Windows.Forms.TextBox
    Friend WithEvents txtToi As System.Windows.Forms.TextBox
    Friend WithEvents txtChieu As System.Windows.Forms.TextBox
    Friend WithEvents txtTrua As System.Windows.Forms.TextBox
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblGhuChu As System.Windows.Forms.Label
    Friend WithEvents btnThietLap As LrSystemCore.ExPanelSplitButton
    Friend WithEvents chkTLDuongDung As LrSystemCore.LrCheckBox
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents chkTLBoQuaCachDung As LrSystemCore.LrCheckBox
    Friend WithEvents txtToiGC As System.Windows.Forms.TextBox
    Friend WithEvents txtTruaGC As System.Windows.Forms.TextBox
    Friend WithEvents txtChieuGC As System.Windows.Forms.TextBox
    Friend WithEvents txtSangGC As System.Windows.Forms.TextBox
    Friend WithEvents pnTieuDe2 As System.Windows.Forms.Panel
    Friend WithEvents lblTieuDe2 As System.Windows.Forms.Label
    Friend WithEvents pnTieuDe1 As System.Windows.Forms.Panel
    Friend WithEvents lblTieuDe1 As System.Windows.Forms.Label
End Class
