<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmChiSoSinhTonChon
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmChiSoSinhTonChon))
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.chkTLLayCaNgayLap = New LrSystemCore.LrCheckBox()
        Me.lblDuongKe = New System.Windows.Forms.Label()
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnTaiLai = New System.Windows.Forms.Button()
        Me.pnDanhSach = New System.Windows.Forms.Panel()
        Me.dgvDS = New LrSystemCore.LrDataGridView()
        Me.pnChiSo = New System.Windows.Forms.Panel()
        Me.lblSPO2DV = New System.Windows.Forms.Label()
        Me.lblBMIDV = New System.Windows.Forms.Label()
        Me.txtSPO2 = New System.Windows.Forms.TextBox()
        Me.txtBMI = New System.Windows.Forms.TextBox()
        Me.lblSPO2 = New System.Windows.Forms.Label()
        Me.lblBMI = New System.Windows.Forms.Label()
        Me.txtMaNV = New LrSystemCore.LrTextBox()
        Me.lblMaNV = New System.Windows.Forms.Label()
        Me.txtNgay = New LrSystemCore.uc_NgayGio()
        Me.lblNgay = New System.Windows.Forms.Label()
        Me.lblCanNangDV = New System.Windows.Forms.Label()
        Me.lblChieuCaoDV = New System.Windows.Forms.Label()
        Me.lblNhipThoDV = New System.Windows.Forms.Label()
        Me.lblNhietDoDV = New System.Windows.Forms.Label()
        Me.lblMachDV = New System.Windows.Forms.Label()
        Me.lblHuyetApDV = New System.Windows.Forms.Label()
        Me.txtHuyetAp = New System.Windows.Forms.TextBox()
        Me.txtChieuCao = New LrSystemCore.LrTextNumeric()
        Me.lblMach = New System.Windows.Forms.Label()
        Me.lblHuyetAp = New System.Windows.Forms.Label()
        Me.txtNhipTho = New LrSystemCore.LrTextNumeric()
        Me.lblCanNang = New System.Windows.Forms.Label()
        Me.txtNhietDo = New LrSystemCore.LrTextNumeric()
        Me.lblNhipTho = New System.Windows.Forms.Label()
        Me.txtCanNang = New LrSystemCore.LrTextNumeric()
        Me.txtMach = New LrSystemCore.LrTextNumeric()
        Me.lblNhietDo = New System.Windows.Forms.Label()
        Me.lblChieuCao = New System.Windows.Forms.Label()
        Me.pnLoc = New System.Windows.Forms.Panel()
        Me.cboNoiLay = New System.Windows.Forms.ComboBox()
        Me.lblNoiLay = New System.Windows.Forms.Label()
        Me.lblKeNgang = New System.Windows.Forms.Label()
        Me.txtDenNgay = New LrSystemCore.uc_NgayGio()
        Me.lblDenNgay = New System.Windows.Forms.Label()
        Me.txtTuNgay = New LrSystemCore.uc_NgayGio()
        Me.lblTuNgay = New System.Windows.Forms.Label()
        Me.pnNutBam.SuspendLayout()
        Me.pnDanhSach.SuspendLayout()
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnChiSo.SuspendLayout()
        Me.pnLoc.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.chkTLLayCaNgayLap)
        Me.pnNutBam.Controls.Add(Me.lblDuongKe)
        Me.pnNutBam.Controls.Add(Me.btnHuy)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 302)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(707, 38)
        Me.pnNutBam.TabIndex = 1
        '
        'chkTLLayCaNgayLap
        '
        Me.chkTLLayCaNgayLap.AutoSize = True
        Me.chkTLLayCaNgayLap.CheckedNumber = 0
        Me.chkTLLayCaNgayLap.Location = New System.Drawing.Point(9, 9)
        Me.chkTLLayCaNgayLap.Name = "chkTLLayCaNgayLap"
        Me.chkTLLayCaNgayLap.Size = New System.Drawing.Size(202, 20)
        Me.chkTLLayCaNgayLap.TabIndex = 0
        Me.chkTLLayCaNgayLap.TabStop = False
        Me.chkTLLayCaNgayLap.Text = "Lấy cả ngày lập, điều dưỡng?"
        Me.chkTLLayCaNgayLap.UseVisualStyleBackColor = True
        '
        'lblDuongKe
        '
        Me.lblDuongKe.BackColor = System.Drawing.Color.LightGray
        Me.lblDuongKe.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblDuongKe.Location = New System.Drawing.Point(0, 0)
        Me.lblDuongKe.Name = "lblDuongKe"
        Me.lblDuongKe.Size = New System.Drawing.Size(707, 1)
        Me.lblDuongKe.TabIndex = 0
        '
        'btnHuy
        '
        Me.btnHuy.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnHuy.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnHuy.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnHuy.Image = Global.My.Resources.Resources.Huy
        Me.btnHuy.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnHuy.Location = New System.Drawing.Point(623, 4)
        Me.btnHuy.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(80, 30)
        Me.btnHuy.TabIndex = 1
        Me.btnHuy.Text = "&Hủy bỏ"
        Me.btnHuy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnHuy.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Ok
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(520, 4)
        Me.btnLuu.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(100, 30)
        Me.btnLuu.TabIndex = 0
        Me.btnLuu.Text = "&Chấp nhận"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnTaiLai
        '
        Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
        Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTaiLai.Location = New System.Drawing.Point(632, 5)
        Me.btnTaiLai.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnTaiLai.Name = "btnTaiLai"
        Me.btnTaiLai.Size = New System.Drawing.Size(70, 26)
        Me.btnTaiLai.TabIndex = 6
        Me.btnTaiLai.Text = "&Tải lại"
        Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTaiLai.UseVisualStyleBackColor = True
        '
        'pnDanhSach
        '
        Me.pnDanhSach.Controls.Add(Me.dgvDS)
        Me.pnDanhSach.Controls.Add(Me.pnChiSo)
        Me.pnDanhSach.Controls.Add(Me.pnLoc)
        Me.pnDanhSach.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnDanhSach.Location = New System.Drawing.Point(0, 0)
        Me.pnDanhSach.Name = "pnDanhSach"
        Me.pnDanhSach.Size = New System.Drawing.Size(707, 302)
        Me.pnDanhSach.TabIndex = 0
        '
        'dgvDS
        '
        Me.dgvDS.AllowUserToAddRows = False
        Me.dgvDS.AllowUserToDeleteRows = False
        Me.dgvDS.AllowUserToResizeColumns = False
        Me.dgvDS.AllowUserToResizeRows = False
        Me.dgvDS.BackgroundColor = System.Drawing.Color.White
        Me.dgvDS.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDS.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDS.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dgvDS.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDS.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDS.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDS.GridColor = System.Drawing.Color.LightGray
        Me.dgvDS.Location = New System.Drawing.Point(0, 36)
        Me.dgvDS.LrDangVaoDong = False
        Me.dgvDS.LrDangVaoO = False
        Me.dgvDS.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDS.MultiSelect = False
        Me.dgvDS.Name = "dgvDS"
        Me.dgvDS.RowHeadersVisible = False
        Me.dgvDS.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDS.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDS.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDS.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDS.Size = New System.Drawing.Size(452, 266)
        Me.dgvDS.TabIndex = 1
        '
        'pnChiSo
        '
        Me.pnChiSo.Controls.Add(Me.lblSPO2DV)
        Me.pnChiSo.Controls.Add(Me.lblBMIDV)
        Me.pnChiSo.Controls.Add(Me.txtSPO2)
        Me.pnChiSo.Controls.Add(Me.txtBMI)
        Me.pnChiSo.Controls.Add(Me.lblSPO2)
        Me.pnChiSo.Controls.Add(Me.lblBMI)
        Me.pnChiSo.Controls.Add(Me.txtMaNV)
        Me.pnChiSo.Controls.Add(Me.lblMaNV)
        Me.pnChiSo.Controls.Add(Me.txtNgay)
        Me.pnChiSo.Controls.Add(Me.lblNgay)
        Me.pnChiSo.Controls.Add(Me.lblCanNangDV)
        Me.pnChiSo.Controls.Add(Me.lblChieuCaoDV)
        Me.pnChiSo.Controls.Add(Me.lblNhipThoDV)
        Me.pnChiSo.Controls.Add(Me.lblNhietDoDV)
        Me.pnChiSo.Controls.Add(Me.lblMachDV)
        Me.pnChiSo.Controls.Add(Me.lblHuyetApDV)
        Me.pnChiSo.Controls.Add(Me.txtHuyetAp)
        Me.pnChiSo.Controls.Add(Me.txtChieuCao)
        Me.pnChiSo.Controls.Add(Me.lblMach)
        Me.pnChiSo.Controls.Add(Me.lblHuyetAp)
        Me.pnChiSo.Controls.Add(Me.txtNhipTho)
        Me.pnChiSo.Controls.Add(Me.lblCanNang)
        Me.pnChiSo.Controls.Add(Me.txtNhietDo)
        Me.pnChiSo.Controls.Add(Me.lblNhipTho)
        Me.pnChiSo.Controls.Add(Me.txtCanNang)
        Me.pnChiSo.Controls.Add(Me.txtMach)
        Me.pnChiSo.Controls.Add(Me.lblNhietDo)
        Me.pnChiSo.Controls.Add(Me.lblChieuCao)
        Me.pnChiSo.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnChiSo.Location = New System.Drawing.Point(452, 36)
        Me.pnChiSo.Name = "pnChiSo"
        Me.pnChiSo.Size = New System.Drawing.Size(255, 266)
        Me.pnChiSo.TabIndex = 2
        '
        'lblSPO2DV
        '
        Me.lblSPO2DV.AutoSize = True
        Me.lblSPO2DV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblSPO2DV.Location = New System.Drawing.Point(163, 214)
        Me.lblSPO2DV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSPO2DV.Name = "lblSPO2DV"
        Me.lblSPO2DV.Size = New System.Drawing.Size(20, 17)
        Me.lblSPO2DV.TabIndex = 31
        Me.lblSPO2DV.Text = "%"
        Me.lblSPO2DV.Visible = False
        '
        'lblBMIDV
        '
        Me.lblBMIDV.AutoSize = True
        Me.lblBMIDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblBMIDV.Location = New System.Drawing.Point(163, 241)
        Me.lblBMIDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBMIDV.Name = "lblBMIDV"
        Me.lblBMIDV.Size = New System.Drawing.Size(46, 17)
        Me.lblBMIDV.TabIndex = 30
        Me.lblBMIDV.Text = "kg/m2"
        Me.lblBMIDV.Visible = False
        '
        'txtSPO2
        '
        Me.txtSPO2.BackColor = System.Drawing.SystemColors.Window
        Me.txtSPO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSPO2.Location = New System.Drawing.Point(102, 212)
        Me.txtSPO2.Name = "txtSPO2"
        Me.txtSPO2.Size = New System.Drawing.Size(52, 22)
        Me.txtSPO2.TabIndex = 29
        Me.txtSPO2.Visible = False
        '
        'txtBMI
        '
        Me.txtBMI.BackColor = System.Drawing.SystemColors.Window
        Me.txtBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBMI.Location = New System.Drawing.Point(102, 237)
        Me.txtBMI.Name = "txtBMI"
        Me.txtBMI.Size = New System.Drawing.Size(52, 22)
        Me.txtBMI.TabIndex = 28
        Me.txtBMI.Visible = False
        '
        'lblSPO2
        '
        Me.lblSPO2.AutoSize = True
        Me.lblSPO2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblSPO2.Location = New System.Drawing.Point(9, 213)
        Me.lblSPO2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblSPO2.Name = "lblSPO2"
        Me.lblSPO2.Size = New System.Drawing.Size(45, 17)
        Me.lblSPO2.TabIndex = 25
        Me.lblSPO2.Text = "SPO2"
        Me.lblSPO2.Visible = False
        '
        'lblBMI
        '
        Me.lblBMI.AutoSize = True
        Me.lblBMI.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblBMI.Location = New System.Drawing.Point(9, 238)
        Me.lblBMI.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblBMI.Name = "lblBMI"
        Me.lblBMI.Size = New System.Drawing.Size(35, 17)
        Me.lblBMI.TabIndex = 22
        Me.lblBMI.Text = "BMI:"
        Me.lblBMI.Visible = False
        '
        'txtMaNV
        '
        Me.txtMaNV.BackColor = System.Drawing.Color.White
        Me.txtMaNV.Location = New System.Drawing.Point(102, 30)
        Me.txtMaNV.LrCauLenhNguon = "spgetdmnhanvientienich"
        Me.txtMaNV.LrCotGiaTri = "manv"
        Me.txtMaNV.LrCotHienThi = "tennv"
        Me.txtMaNV.LrCotTimKiem = "manv,tennv"
        Me.txtMaNV.LrCotTimKiemEn = "tennv"
        Me.txtMaNV.LrDinhDangTieuDe = "tennv|H=Tên|W=FILL;manv|H=Mã|W=40"
        Me.txtMaNV.LrKichThuocLuoi = New System.Drawing.Size(220, 133)
        Me.txtMaNV.LrTenBang = "dmnhanvien,dmphai,dmkk,dmchuyenmon,dmchucdanh"
        Me.txtMaNV.Name = "txtMaNV"
        Me.txtMaNV.ReadOnly = True
        Me.txtMaNV.Size = New System.Drawing.Size(148, 22)
        Me.txtMaNV.TabIndex = 3
        Me.txtMaNV.Tag = resources.GetObject("txtMaNV.Tag")
        '
        'lblMaNV
        '
        Me.lblMaNV.AutoSize = True
        Me.lblMaNV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblMaNV.Location = New System.Drawing.Point(9, 33)
        Me.lblMaNV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMaNV.Name = "lblMaNV"
        Me.lblMaNV.Size = New System.Drawing.Size(85, 17)
        Me.lblMaNV.TabIndex = 2
        Me.lblMaNV.Text = "Điều dưỡng:"
        '
        'txtNgay
        '
        Me.txtNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNgay.Location = New System.Drawing.Point(102, 4)
        Me.txtNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtNgay.Name = "txtNgay"
        Me.txtNgay.ReadOnly = True
        Me.txtNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtNgay.TabIndex = 1
        Me.txtNgay.Value = New Date(0)
        '
        'lblNgay
        '
        Me.lblNgay.AutoSize = True
        Me.lblNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNgay.Location = New System.Drawing.Point(9, 7)
        Me.lblNgay.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNgay.Name = "lblNgay"
        Me.lblNgay.Size = New System.Drawing.Size(45, 17)
        Me.lblNgay.TabIndex = 0
        Me.lblNgay.Text = "Ngày:"
        '
        'lblCanNangDV
        '
        Me.lblCanNangDV.AutoSize = True
        Me.lblCanNangDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCanNangDV.Location = New System.Drawing.Point(162, 189)
        Me.lblCanNangDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanNangDV.Name = "lblCanNangDV"
        Me.lblCanNangDV.Size = New System.Drawing.Size(23, 17)
        Me.lblCanNangDV.TabIndex = 21
        Me.lblCanNangDV.Text = "kg"
        '
        'lblChieuCaoDV
        '
        Me.lblChieuCaoDV.AutoSize = True
        Me.lblChieuCaoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblChieuCaoDV.Location = New System.Drawing.Point(162, 163)
        Me.lblChieuCaoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChieuCaoDV.Name = "lblChieuCaoDV"
        Me.lblChieuCaoDV.Size = New System.Drawing.Size(26, 17)
        Me.lblChieuCaoDV.TabIndex = 18
        Me.lblChieuCaoDV.Text = "cm"
        '
        'lblNhipThoDV
        '
        Me.lblNhipThoDV.AutoSize = True
        Me.lblNhipThoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhipThoDV.Location = New System.Drawing.Point(162, 137)
        Me.lblNhipThoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhipThoDV.Name = "lblNhipThoDV"
        Me.lblNhipThoDV.Size = New System.Drawing.Size(59, 17)
        Me.lblNhipThoDV.TabIndex = 15
        Me.lblNhipThoDV.Text = "lần/phút"
        '
        'lblNhietDoDV
        '
        Me.lblNhietDoDV.AutoSize = True
        Me.lblNhietDoDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhietDoDV.Location = New System.Drawing.Point(162, 111)
        Me.lblNhietDoDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhietDoDV.Name = "lblNhietDoDV"
        Me.lblNhietDoDV.Size = New System.Drawing.Size(23, 17)
        Me.lblNhietDoDV.TabIndex = 12
        Me.lblNhietDoDV.Text = "°C"
        '
        'lblMachDV
        '
        Me.lblMachDV.AutoSize = True
        Me.lblMachDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblMachDV.Location = New System.Drawing.Point(162, 85)
        Me.lblMachDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMachDV.Name = "lblMachDV"
        Me.lblMachDV.Size = New System.Drawing.Size(59, 17)
        Me.lblMachDV.TabIndex = 9
        Me.lblMachDV.Text = "lần/phút"
        '
        'lblHuyetApDV
        '
        Me.lblHuyetApDV.AutoSize = True
        Me.lblHuyetApDV.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblHuyetApDV.Location = New System.Drawing.Point(162, 59)
        Me.lblHuyetApDV.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHuyetApDV.Name = "lblHuyetApDV"
        Me.lblHuyetApDV.Size = New System.Drawing.Size(48, 17)
        Me.lblHuyetApDV.TabIndex = 6
        Me.lblHuyetApDV.Text = "mmHg"
        '
        'txtHuyetAp
        '
        Me.txtHuyetAp.BackColor = System.Drawing.SystemColors.Window
        Me.txtHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtHuyetAp.Location = New System.Drawing.Point(102, 56)
        Me.txtHuyetAp.Name = "txtHuyetAp"
        Me.txtHuyetAp.Size = New System.Drawing.Size(52, 22)
        Me.txtHuyetAp.TabIndex = 5
        '
        'txtChieuCao
        '
        Me.txtChieuCao.BackColor = System.Drawing.SystemColors.Window
        Me.txtChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChieuCao.Location = New System.Drawing.Point(102, 160)
        Me.txtChieuCao.LrDinhDangNhap = "###,#"
        Me.txtChieuCao.LrGiaTri = CType(0.0R, Object)
        Me.txtChieuCao.LrGiaTriKhong = ""
        Me.txtChieuCao.LrNhapSoAm = False
        Me.txtChieuCao.LrPhanCachNhom = " "
        Me.txtChieuCao.Name = "txtChieuCao"
        Me.txtChieuCao.Size = New System.Drawing.Size(52, 22)
        Me.txtChieuCao.TabIndex = 17
        Me.txtChieuCao.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMach
        '
        Me.lblMach.AutoSize = True
        Me.lblMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblMach.Location = New System.Drawing.Point(9, 85)
        Me.lblMach.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblMach.Name = "lblMach"
        Me.lblMach.Size = New System.Drawing.Size(46, 17)
        Me.lblMach.TabIndex = 7
        Me.lblMach.Text = "Mạch:"
        '
        'lblHuyetAp
        '
        Me.lblHuyetAp.AutoSize = True
        Me.lblHuyetAp.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblHuyetAp.Location = New System.Drawing.Point(9, 59)
        Me.lblHuyetAp.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblHuyetAp.Name = "lblHuyetAp"
        Me.lblHuyetAp.Size = New System.Drawing.Size(69, 17)
        Me.lblHuyetAp.TabIndex = 4
        Me.lblHuyetAp.Text = "Huyết áp:"
        '
        'txtNhipTho
        '
        Me.txtNhipTho.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhipTho.Location = New System.Drawing.Point(102, 134)
        Me.txtNhipTho.LrDinhDangNhap = "###"
        Me.txtNhipTho.LrGiaTriKhong = ""
        Me.txtNhipTho.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtNhipTho.LrNhapSoAm = False
        Me.txtNhipTho.LrPhanCachNhom = " "
        Me.txtNhipTho.Name = "txtNhipTho"
        Me.txtNhipTho.Size = New System.Drawing.Size(52, 22)
        Me.txtNhipTho.TabIndex = 14
        Me.txtNhipTho.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCanNang
        '
        Me.lblCanNang.AutoSize = True
        Me.lblCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblCanNang.Location = New System.Drawing.Point(9, 189)
        Me.lblCanNang.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblCanNang.Name = "lblCanNang"
        Me.lblCanNang.Size = New System.Drawing.Size(73, 17)
        Me.lblCanNang.TabIndex = 19
        Me.lblCanNang.Text = "Cân nặng:"
        '
        'txtNhietDo
        '
        Me.txtNhietDo.BackColor = System.Drawing.SystemColors.Window
        Me.txtNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNhietDo.Location = New System.Drawing.Point(102, 108)
        Me.txtNhietDo.LrDinhDangNhap = "###,#"
        Me.txtNhietDo.LrGiaTri = CType(New Decimal(New Integer() {0, 0, 0, 0}), Object)
        Me.txtNhietDo.LrGiaTriKhong = ""
        Me.txtNhietDo.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoChinhXac
        Me.txtNhietDo.LrNhapSoAm = False
        Me.txtNhietDo.LrPhanCachNhom = " "
        Me.txtNhietDo.Name = "txtNhietDo"
        Me.txtNhietDo.Size = New System.Drawing.Size(52, 22)
        Me.txtNhietDo.TabIndex = 11
        Me.txtNhietDo.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNhipTho
        '
        Me.lblNhipTho.AutoSize = True
        Me.lblNhipTho.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhipTho.Location = New System.Drawing.Point(9, 137)
        Me.lblNhipTho.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhipTho.Name = "lblNhipTho"
        Me.lblNhipTho.Size = New System.Drawing.Size(65, 17)
        Me.lblNhipTho.TabIndex = 13
        Me.lblNhipTho.Text = "Nhịp thở:"
        '
        'txtCanNang
        '
        Me.txtCanNang.BackColor = System.Drawing.SystemColors.Window
        Me.txtCanNang.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCanNang.Location = New System.Drawing.Point(102, 186)
        Me.txtCanNang.LrDinhDangNhap = "###,#"
        Me.txtCanNang.LrGiaTri = CType(New Decimal(New Integer() {0, 0, 0, 0}), Object)
        Me.txtCanNang.LrGiaTriKhong = ""
        Me.txtCanNang.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoChinhXac
        Me.txtCanNang.LrNhapSoAm = False
        Me.txtCanNang.LrPhanCachNhom = " "
        Me.txtCanNang.Name = "txtCanNang"
        Me.txtCanNang.Size = New System.Drawing.Size(52, 22)
        Me.txtCanNang.TabIndex = 20
        Me.txtCanNang.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'txtMach
        '
        Me.txtMach.BackColor = System.Drawing.SystemColors.Window
        Me.txtMach.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMach.Location = New System.Drawing.Point(102, 82)
        Me.txtMach.LrDinhDangNhap = "###"
        Me.txtMach.LrGiaTriKhong = ""
        Me.txtMach.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoEvrofen
        Me.txtMach.LrNhapSoAm = False
        Me.txtMach.LrPhanCachNhom = " "
        Me.txtMach.Name = "txtMach"
        Me.txtMach.Size = New System.Drawing.Size(52, 22)
        Me.txtMach.TabIndex = 8
        Me.txtMach.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNhietDo
        '
        Me.lblNhietDo.AutoSize = True
        Me.lblNhietDo.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblNhietDo.Location = New System.Drawing.Point(9, 111)
        Me.lblNhietDo.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblNhietDo.Name = "lblNhietDo"
        Me.lblNhietDo.Size = New System.Drawing.Size(65, 17)
        Me.lblNhietDo.TabIndex = 10
        Me.lblNhietDo.Text = "Nhiệt độ:"
        '
        'lblChieuCao
        '
        Me.lblChieuCao.AutoSize = True
        Me.lblChieuCao.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!)
        Me.lblChieuCao.Location = New System.Drawing.Point(9, 163)
        Me.lblChieuCao.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.lblChieuCao.Name = "lblChieuCao"
        Me.lblChieuCao.Size = New System.Drawing.Size(75, 17)
        Me.lblChieuCao.TabIndex = 16
        Me.lblChieuCao.Text = "Chiều cao:"
        '
        'pnLoc
        '
        Me.pnLoc.Controls.Add(Me.cboNoiLay)
        Me.pnLoc.Controls.Add(Me.lblNoiLay)
        Me.pnLoc.Controls.Add(Me.btnTaiLai)
        Me.pnLoc.Controls.Add(Me.lblKeNgang)
        Me.pnLoc.Controls.Add(Me.txtDenNgay)
        Me.pnLoc.Controls.Add(Me.lblDenNgay)
        Me.pnLoc.Controls.Add(Me.txtTuNgay)
        Me.pnLoc.Controls.Add(Me.lblTuNgay)
        Me.pnLoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnLoc.Location = New System.Drawing.Point(0, 0)
        Me.pnLoc.Name = "pnLoc"
        Me.pnLoc.Size = New System.Drawing.Size(707, 36)
        Me.pnLoc.TabIndex = 0
        '
        'cboNoiLay
        '
        Me.cboNoiLay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNoiLay.FormattingEnabled = True
        Me.cboNoiLay.Location = New System.Drawing.Point(66, 6)
        Me.cboNoiLay.Name = "cboNoiLay"
        Me.cboNoiLay.Size = New System.Drawing.Size(150, 24)
        Me.cboNoiLay.TabIndex = 1
        '
        'lblNoiLay
        '
        Me.lblNoiLay.AutoSize = True
        Me.lblNoiLay.Location = New System.Drawing.Point(5, 10)
        Me.lblNoiLay.Name = "lblNoiLay"
        Me.lblNoiLay.Size = New System.Drawing.Size(53, 16)
        Me.lblNoiLay.TabIndex = 0
        Me.lblNoiLay.Text = "Nơi lấy:"
        '
        'lblKeNgang
        '
        Me.lblKeNgang.BackColor = System.Drawing.Color.LightGray
        Me.lblKeNgang.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblKeNgang.Location = New System.Drawing.Point(0, 35)
        Me.lblKeNgang.Name = "lblKeNgang"
        Me.lblKeNgang.Size = New System.Drawing.Size(707, 1)
        Me.lblKeNgang.TabIndex = 0
        '
        'txtDenNgay
        '
        Me.txtDenNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtDenNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtDenNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtDenNgay.Location = New System.Drawing.Point(500, 7)
        Me.txtDenNgay.LrBatBuoc = True
        Me.txtDenNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtDenNgay.Name = "txtDenNgay"
        Me.txtDenNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtDenNgay.TabIndex = 5
        Me.txtDenNgay.Value = New Date(0)
        '
        'lblDenNgay
        '
        Me.lblDenNgay.AutoSize = True
        Me.lblDenNgay.Location = New System.Drawing.Point(424, 10)
        Me.lblDenNgay.Name = "lblDenNgay"
        Me.lblDenNgay.Size = New System.Drawing.Size(68, 16)
        Me.lblDenNgay.TabIndex = 4
        Me.lblDenNgay.Text = "Đến ngày:"
        '
        'txtTuNgay
        '
        Me.txtTuNgay.BackColor = System.Drawing.SystemColors.Window
        Me.txtTuNgay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.txtTuNgay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTuNgay.Location = New System.Drawing.Point(292, 7)
        Me.txtTuNgay.LrBatBuoc = True
        Me.txtTuNgay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.txtTuNgay.Name = "txtTuNgay"
        Me.txtTuNgay.Size = New System.Drawing.Size(124, 22)
        Me.txtTuNgay.TabIndex = 3
        Me.txtTuNgay.Value = New Date(0)
        '
        'lblTuNgay
        '
        Me.lblTuNgay.AutoSize = True
        Me.lblTuNgay.Location = New System.Drawing.Point(224, 10)
        Me.lblTuNgay.Name = "lblTuNgay"
        Me.lblTuNgay.Size = New System.Drawing.Size(60, 16)
        Me.lblTuNgay.TabIndex = 2
        Me.lblTuNgay.Text = "Từ ngày:"
        '
        'frmChiSoSinhTonChon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(707, 340)
        Me.Controls.Add(Me.pnDanhSach)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmChiSoSinhTonChon"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Lấy chỉ số sinh tồn"
        Me.pnNutBam.ResumeLayout(False)
        Me.pnNutBam.PerformLayout()
        Me.pnDanhSach.ResumeLayout(False)
        CType(Me.dgvDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnChiSo.ResumeLayout(False)
        Me.pnChiSo.PerformLayout()
        Me.pnLoc.ResumeLayout(False)
        Me.pnLoc.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents lblDuongKe As System.Windows.Forms.Label
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents pnDanhSach As System.Windows.Forms.Panel
    Friend WithEvents pnLoc As System.Windows.Forms.Panel
    Friend WithEvents btnTaiLai As System.Windows.Forms.Button
    Friend WithEvents txtDenNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblDenNgay As System.Windows.Forms.Label
    Friend WithEvents txtTuNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblTuNgay As System.Windows.Forms.Label
    Friend WithEvents pnChiSo As System.Windows.Forms.Panel
    Friend WithEvents dgvDS As LrSystemCore.LrDataGridView
    Friend WithEvents lblCanNangDV As System.Windows.Forms.Label
    Friend WithEvents lblChieuCaoDV As System.Windows.Forms.Label
    Friend WithEvents lblNhipThoDV As System.Windows.Forms.Label
    Friend WithEvents lblNhietDoDV As System.Windows.Forms.Label
    Friend WithEvents lblMachDV As System.Windows.Forms.Label
    Friend WithEvents lblHuyetApDV As System.Windows.Forms.Label
    Friend WithEvents txtHuyetAp As System.Windows.Forms.TextBox
    Friend WithEvents txtChieuCao As LrSystemCore.LrTextNumeric
    Friend WithEvents lblMach As System.Windows.Forms.Label
    Friend WithEvents lblHuyetAp As System.Windows.Forms.Label
    Friend WithEvents txtNhipTho As LrSystemCore.LrTextNumeric
    Friend WithEvents lblCanNang As System.Windows.Forms.Label
    Friend WithEvents txtNhietDo As LrSystemCore.LrTextNumeric
    Friend WithEvents lblNhipTho As System.Windows.Forms.Label
    Friend WithEvents txtCanNang As LrSystemCore.LrTextNumeric
    Friend WithEvents txtMach As LrSystemCore.LrTextNumeric
    Friend WithEvents lblNhietDo As System.Windows.Forms.Label
    Friend WithEvents lblChieuCao As System.Windows.Forms.Label
    Friend WithEvents lblKeNgang As System.Windows.Forms.Label
    Friend WithEvents cboNoiLay As System.Windows.Forms.ComboBox
    Friend WithEvents lblNoiLay As System.Windows.Forms.Label
    Friend WithEvents chkTLLayCaNgayLap As LrSystemCore.LrCheckBox
    Friend WithEvents lblMaNV As System.Windows.Forms.Label
    Friend WithEvents txtNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblNgay As System.Windows.Forms.Label
    Friend WithEvents txtMaNV As LrSystemCore.LrTextBox
    Friend WithEvents txtSPO2 As System.Windows.Forms.TextBox
    Friend WithEvents txtBMI As System.Windows.Forms.TextBox
    Friend WithEvents lblSPO2 As System.Windows.Forms.Label
    Friend WithEvents lblBMI As System.Windows.Forms.Label
    Friend WithEvents lblSPO2DV As System.Windows.Forms.Label
    Friend WithEvents lblBMIDV As System.Windows.Forms.Label
End Class
