Partial Class frmTraVoPhieuDuTru
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmTraVoPhieuDuTru))
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.ttInfo = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnDuyet = New System.Windows.Forms.Button()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.picInfo = New System.Windows.Forms.PictureBox()
        Me.picChitietInfo = New System.Windows.Forms.PictureBox()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.panbtn = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ucdatengayduyet = New LrSystemCore.uc_NgayGio()
        Me.labngayduyet = New System.Windows.Forms.Label()
        Me.panbtnchucnangsua = New System.Windows.Forms.Panel()
        Me.panbtnAll = New System.Windows.Forms.Panel()
        Me.panDortalorPhieu = New System.Windows.Forms.Panel()
        Me.txtnguoinhan = New LrSystemCore.LrTextBox()
        Me.txtkhonhan = New LrSystemCore.LrTextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.txtnguoitra = New LrSystemCore.LrTextBox()
        Me.txtkhoatra = New LrSystemCore.LrTextBox()
        Me.ucdatengaylap = New LrSystemCore.uc_NgayGio()
        Me.labStatus = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.labSoPhieu = New System.Windows.Forms.Label()
        Me.labGhiChu = New System.Windows.Forms.Label()
        Me.labNgay = New System.Windows.Forms.Label()
        Me.txtGhiChu = New System.Windows.Forms.TextBox()
        Me.txtSoPhieu = New System.Windows.Forms.TextBox()
        Me.lanNguoiLap = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.gsrChiTiet = New LrSystemCore.GridSearch()
        Me.dgvChiTietTheoDuTru = New LrSystemCore.LrDataGridView()
        Me.dgvDSPhieu = New System.Windows.Forms.DataGridView()
        Me.labDSvachngan = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.panDS1 = New System.Windows.Forms.Panel()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkDaDuyet = New LrSystemCore.LrCheckBox()
        Me.chkChuaDuyet = New LrSystemCore.LrCheckBox()
        Me.multichonkho = New LrSystemCore.MultiSelect()
        Me.ucdatetungay = New LrSystemCore.uc_NgayGio()
        Me.ucdatedenngay = New LrSystemCore.uc_NgayGio()
        Me.picShowDS = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.panMain = New System.Windows.Forms.Panel()
        Me.panDS2 = New System.Windows.Forms.Panel()
        Me.panDSPhieu = New System.Windows.Forms.Panel()
        Me.grsDSPhieu = New LrSystemCore.GridSearch()
        Me.grgChiTiet = New LrSystemCore.GridGrouper(Me.components)
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picChitietInfo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.panbtn.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panbtnchucnangsua.SuspendLayout()
        Me.panbtnAll.SuspendLayout()
        Me.panDortalorPhieu.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dgvChiTietTheoDuTru, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDSPhieu, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panDS1.SuspendLayout()
        CType(Me.picShowDS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Label4.SuspendLayout()
        Me.panMain.SuspendLayout()
        Me.panDS2.SuspendLayout()
        Me.panDSPhieu.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnThoat
        '
        Me.btnThoat.BackColor = System.Drawing.SystemColors.Control
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(886, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(107, 30)
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.TabStop = False
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnThoat, "Hủy thao tác/ Thoát cửa sổ" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: Esc")
        Me.btnThoat.UseVisualStyleBackColor = False
        '
        'btnDuyet
        '
        Me.btnDuyet.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnDuyet.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnDuyet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyet.Image = Global.My.Resources.Resources.Duyet
        Me.btnDuyet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyet.Location = New System.Drawing.Point(0, 0)
        Me.btnDuyet.Name = "btnDuyet"
        Me.btnDuyet.Size = New System.Drawing.Size(133, 30)
        Me.btnDuyet.TabIndex = 183
        Me.btnDuyet.TabStop = False
        Me.btnDuyet.Text = "Duyệt phiếu (F2)"
        Me.btnDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnDuyet, "Gửi duyệt")
        Me.btnDuyet.UseVisualStyleBackColor = True
        '
        'btnThem
        '
        Me.btnThem.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Add
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(7, 0)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(100, 30)
        Me.btnThem.TabIndex = 0
        Me.btnThem.TabStop = False
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnThem, "Thêm phiếu mới" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F3")
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(107, 0)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(88, 30)
        Me.btnSua.TabIndex = 1
        Me.btnSua.TabStop = False
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnSua, "Sửa phiếu đang chọn" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F4")
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(281, 0)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(89, 30)
        Me.btnXoa.TabIndex = 3
        Me.btnXoa.TabStop = False
        Me.btnXoa.Text = "Xóa (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnXoa, "Xóa phiếu đang chọn" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F8")
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLuu.Enabled = False
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(195, 0)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(86, 30)
        Me.btnLuu.TabIndex = 2
        Me.btnLuu.TabStop = False
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ttInfo.SetToolTip(Me.btnLuu, "Lưu chỉnh sửa" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F2")
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'picInfo
        '
        Me.picInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picInfo.BackColor = System.Drawing.Color.LightGray
        Me.picInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picInfo.Image = Global.My.Resources.Resources.KiemTra
        Me.picInfo.Location = New System.Drawing.Point(231, 2)
        Me.picInfo.Name = "picInfo"
        Me.picInfo.Size = New System.Drawing.Size(19, 19)
        Me.picInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picInfo.TabIndex = 131
        Me.picInfo.TabStop = False
        Me.ttInfo.SetToolTip(Me.picInfo, "Xem ai làm?")
        '
        'picChitietInfo
        '
        Me.picChitietInfo.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picChitietInfo.BackColor = System.Drawing.Color.LightGray
        Me.picChitietInfo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.picChitietInfo.Image = Global.My.Resources.Resources.KiemTra
        Me.picChitietInfo.Location = New System.Drawing.Point(972, 99)
        Me.picChitietInfo.Name = "picChitietInfo"
        Me.picChitietInfo.Size = New System.Drawing.Size(19, 19)
        Me.picChitietInfo.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.picChitietInfo.TabIndex = 175
        Me.picChitietInfo.TabStop = False
        Me.ttInfo.SetToolTip(Me.picChitietInfo, "Xem ai làm?")
        '
        'btnInPhieu
        '
        Me.btnInPhieu.AnMauKhongCoNoiDung = True
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(3, 4)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieu.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieu.CheckInLuon.Size = New System.Drawing.Size(65, 20)
        Me.btnInPhieu.CheckInLuon.TabIndex = 0
        Me.btnInPhieu.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieu.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnInPhieu.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckMacDinh.AutoSize = True
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(71, 4)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(3, 4, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(81, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(375, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 0
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        '
        'FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(223, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(152, 26)
        Me.btnInPhieu.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieu.FlowPanelCheck.WrapContents = False
        '
        'FlowPanelSettings
        '
        Me.btnInPhieu.FlowPanelSettings.AutoSize = True
        Me.btnInPhieu.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieu.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieu.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(83, 26)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = False
        Me.btnInPhieu.Image = Global.My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "DuocInTraVo"
        Me.btnInPhieu.KeyMIni = "btnDuocInTraVo"
        '
        'LblLeGiay
        '
        Me.btnInPhieu.LinkLeGiay.AutoSize = True
        Me.btnInPhieu.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieu.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieu.LinkLeGiay.Size = New System.Drawing.Size(25, 16)
        Me.btnInPhieu.LinkLeGiay.TabIndex = 0
        Me.btnInPhieu.LinkLeGiay.TabStop = True
        Me.btnInPhieu.LinkLeGiay.Text = "LG"
        '
        'LblLichSu
        '
        Me.btnInPhieu.LinkLichSu.AutoSize = True
        Me.btnInPhieu.LinkLichSu.Location = New System.Drawing.Point(58, 6)
        Me.btnInPhieu.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieu.LinkLichSu.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkLichSu.TabIndex = 0
        Me.btnInPhieu.LinkLichSu.TabStop = True
        Me.btnInPhieu.LinkLichSu.Text = "LS"
        '
        'LblThietLap
        '
        Me.btnInPhieu.LinkThietLap.AutoSize = True
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(31, 6)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = True
        Me.btnInPhieu.LinkThietLap.Text = "TL"
        Me.btnInPhieu.Location = New System.Drawing.Point(773, 0)
        Me.btnInPhieu.LuuLanInGiay = True
        Me.btnInPhieu.MacDinhInTatCaMau = True
        Me.btnInPhieu.Name = "btnInPhieu"
        Me.btnInPhieu.Padding = New System.Windows.Forms.Padding(3, 2, 0, 2)
        '
        'PnlFooter
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(0, 222)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(375, 28)
        Me.btnInPhieu.PanelFooter.TabIndex = 0
        '
        'PnlHeader
        '
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(40, 0)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(295, 28)
        Me.btnInPhieu.PanelHeader.TabIndex = 0
        '
        'PnlLeft
        '
        Me.btnInPhieu.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieu.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelLeft.TabIndex = 0
        '
        'PnlOptions
        '
        Me.btnInPhieu.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieu.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieu.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(375, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'PnlRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupAutoHide = LrSystemCore.PopupAutoHides.MouseLeave
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.btnInPhieu.Size = New System.Drawing.Size(113, 30)
        Me.btnInPhieu.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnInPhieu.TabIndex = 182
        Me.btnInPhieu.TabStop = False
        Me.btnInPhieu.Text = "&In phiếu (F9)"
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ttInfo.SetToolTip(Me.btnInPhieu, "In phiếu" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Phím tắt: F9")
        '
        'panbtn
        '
        Me.panbtn.Controls.Add(Me.Panel2)
        Me.panbtn.Controls.Add(Me.panbtnchucnangsua)
        Me.panbtn.Controls.Add(Me.btnDuyet)
        Me.panbtn.Controls.Add(Me.btnInPhieu)
        Me.panbtn.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panbtn.Location = New System.Drawing.Point(0, 0)
        Me.panbtn.Name = "panbtn"
        Me.panbtn.Size = New System.Drawing.Size(886, 30)
        Me.panbtn.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ucdatengayduyet)
        Me.Panel2.Controls.Add(Me.labngayduyet)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(133, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(210, 30)
        Me.Panel2.TabIndex = 183
        '
        'ucdatengayduyet
        '
        Me.ucdatengayduyet.BackColor = System.Drawing.SystemColors.Window
        Me.ucdatengayduyet.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ucdatengayduyet.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdatengayduyet.Location = New System.Drawing.Point(84, 4)
        Me.ucdatengayduyet.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdatengayduyet.Name = "ucdatengayduyet"
        Me.ucdatengayduyet.ReadOnly = True
        Me.ucdatengayduyet.Size = New System.Drawing.Size(124, 22)
        Me.ucdatengayduyet.TabIndex = 176
        Me.ucdatengayduyet.TabStop = False
        Me.ucdatengayduyet.Value = New Date(CType(0, Long))
        '
        'labngayduyet
        '
        Me.labngayduyet.AutoSize = True
        Me.labngayduyet.Location = New System.Drawing.Point(3, 7)
        Me.labngayduyet.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.labngayduyet.Name = "labngayduyet"
        Me.labngayduyet.Size = New System.Drawing.Size(80, 16)
        Me.labngayduyet.TabIndex = 177
        Me.labngayduyet.Text = "Ngày duyệt:"
        '
        'panbtnchucnangsua
        '
        Me.panbtnchucnangsua.Controls.Add(Me.btnThem)
        Me.panbtnchucnangsua.Controls.Add(Me.btnSua)
        Me.panbtnchucnangsua.Controls.Add(Me.btnLuu)
        Me.panbtnchucnangsua.Controls.Add(Me.btnXoa)
        Me.panbtnchucnangsua.Dock = System.Windows.Forms.DockStyle.Right
        Me.panbtnchucnangsua.Location = New System.Drawing.Point(403, 0)
        Me.panbtnchucnangsua.Name = "panbtnchucnangsua"
        Me.panbtnchucnangsua.Size = New System.Drawing.Size(370, 30)
        Me.panbtnchucnangsua.TabIndex = 183
        '
        'panbtnAll
        '
        Me.panbtnAll.Controls.Add(Me.panbtn)
        Me.panbtnAll.Controls.Add(Me.btnThoat)
        Me.panbtnAll.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panbtnAll.Location = New System.Drawing.Point(0, 431)
        Me.panbtnAll.Name = "panbtnAll"
        Me.panbtnAll.Size = New System.Drawing.Size(993, 30)
        Me.panbtnAll.TabIndex = 3
        '
        'panDortalorPhieu
        '
        Me.panDortalorPhieu.Controls.Add(Me.picChitietInfo)
        Me.panDortalorPhieu.Controls.Add(Me.txtnguoinhan)
        Me.panDortalorPhieu.Controls.Add(Me.txtkhonhan)
        Me.panDortalorPhieu.Controls.Add(Me.Label6)
        Me.panDortalorPhieu.Controls.Add(Me.Label7)
        Me.panDortalorPhieu.Controls.Add(Me.txtnguoitra)
        Me.panDortalorPhieu.Controls.Add(Me.txtkhoatra)
        Me.panDortalorPhieu.Controls.Add(Me.ucdatengaylap)
        Me.panDortalorPhieu.Controls.Add(Me.labStatus)
        Me.panDortalorPhieu.Controls.Add(Me.Label2)
        Me.panDortalorPhieu.Controls.Add(Me.labSoPhieu)
        Me.panDortalorPhieu.Controls.Add(Me.labGhiChu)
        Me.panDortalorPhieu.Controls.Add(Me.labNgay)
        Me.panDortalorPhieu.Controls.Add(Me.txtGhiChu)
        Me.panDortalorPhieu.Controls.Add(Me.txtSoPhieu)
        Me.panDortalorPhieu.Controls.Add(Me.lanNguoiLap)
        Me.panDortalorPhieu.Controls.Add(Me.Label1)
        Me.panDortalorPhieu.Dock = System.Windows.Forms.DockStyle.Top
        Me.panDortalorPhieu.Location = New System.Drawing.Point(0, 0)
        Me.panDortalorPhieu.Name = "panDortalorPhieu"
        Me.panDortalorPhieu.Size = New System.Drawing.Size(993, 119)
        Me.panDortalorPhieu.TabIndex = 1
        '
        'txtnguoinhan
        '
        Me.txtnguoinhan.BackColor = System.Drawing.Color.White
        Me.txtnguoinhan.Location = New System.Drawing.Point(469, 50)
        Me.txtnguoinhan.LrBatBuoc = False
        Me.txtnguoinhan.LrKichThuocLuoi = New System.Drawing.Size(309, 133)
        Me.txtnguoinhan.LrNhapTuDo = True
        Me.txtnguoinhan.LrTuDongLaynguon = False
        Me.txtnguoinhan.LrXoDeChon = False
        Me.txtnguoinhan.Name = "txtnguoinhan"
        Me.txtnguoinhan.ReadOnly = True
        Me.txtnguoinhan.Size = New System.Drawing.Size(263, 22)
        Me.txtnguoinhan.TabIndex = 5
        Me.txtnguoinhan.TabStop = False
        Me.txtnguoinhan.Tag = resources.GetObject("txtnguoinhan.Tag")
        '
        'txtkhonhan
        '
        Me.txtkhonhan.BackColor = System.Drawing.Color.White
        Me.txtkhonhan.Location = New System.Drawing.Point(79, 50)
        Me.txtkhonhan.LrCauLenhNguon = "exec spgetdmkk @maloaikk = N'1,2,3'"
        Me.txtkhonhan.LrCotGiaTri = "makk"
        Me.txtkhonhan.LrCotHienThi = "tenkk"
        Me.txtkhonhan.LrCotTimKiem = "makk,tenkk,sapxep"
        Me.txtkhonhan.LrCotTimKiemEn = "tenkk"
        Me.txtkhonhan.LrDieuKienLoc = "khongsudung = 0"
        Me.txtkhonhan.LrDinhDangTieuDe = "makk|H=Mã|W=40;tenkk|H=Tên|W=FILL"
        Me.txtkhonhan.LrKichThuocLuoi = New System.Drawing.Size(309, 133)
        Me.txtkhonhan.LrTimDungTruoc = True
        Me.txtkhonhan.Name = "txtkhonhan"
        Me.txtkhonhan.ReadOnly = True
        Me.txtkhonhan.Size = New System.Drawing.Size(306, 22)
        Me.txtkhonhan.TabIndex = 4
        Me.txtkhonhan.Tag = resources.GetObject("txtkhonhan.Tag")
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(387, 53)
        Me.Label6.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(79, 16)
        Me.Label6.TabIndex = 21
        Me.Label6.Text = "Người nhận:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(2, 53)
        Me.Label7.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(66, 16)
        Me.Label7.TabIndex = 22
        Me.Label7.Text = "Kho nhận:"
        '
        'txtnguoitra
        '
        Me.txtnguoitra.BackColor = System.Drawing.Color.White
        Me.txtnguoitra.Location = New System.Drawing.Point(469, 26)
        Me.txtnguoitra.LrBatBuoc = False
        Me.txtnguoitra.LrKichThuocLuoi = New System.Drawing.Size(309, 133)
        Me.txtnguoitra.LrNhapTuDo = True
        Me.txtnguoitra.LrTuDongLaynguon = False
        Me.txtnguoitra.LrXoDeChon = False
        Me.txtnguoitra.Name = "txtnguoitra"
        Me.txtnguoitra.ReadOnly = True
        Me.txtnguoitra.Size = New System.Drawing.Size(263, 22)
        Me.txtnguoitra.TabIndex = 3
        Me.txtnguoitra.Tag = resources.GetObject("txtnguoitra.Tag")
        '
        'txtkhoatra
        '
        Me.txtkhoatra.BackColor = System.Drawing.Color.White
        Me.txtkhoatra.Location = New System.Drawing.Point(79, 26)
        Me.txtkhoatra.LrCauLenhNguon = "exec spgetdmkk @maloaikk = N'1,2,3,4,5'"
        Me.txtkhoatra.LrCotGiaTri = "makk"
        Me.txtkhoatra.LrCotHienThi = "tenkk"
        Me.txtkhoatra.LrCotTimKiem = "makk,tenkk,sapxep"
        Me.txtkhoatra.LrCotTimKiemEn = "tenkk"
        Me.txtkhoatra.LrDieuKienLoc = "khongsudung = 0"
        Me.txtkhoatra.LrDinhDangTieuDe = "makk|H=Mã|W=40;tenkk|H=Tên|W=FILL"
        Me.txtkhoatra.LrKichThuocLuoi = New System.Drawing.Size(309, 133)
        Me.txtkhoatra.LrTimDungTruoc = True
        Me.txtkhoatra.Name = "txtkhoatra"
        Me.txtkhoatra.ReadOnly = True
        Me.txtkhoatra.Size = New System.Drawing.Size(306, 22)
        Me.txtkhoatra.TabIndex = 2
        Me.txtkhoatra.Tag = resources.GetObject("txtkhoatra.Tag")
        '
        'ucdatengaylap
        '
        Me.ucdatengaylap.BackColor = System.Drawing.SystemColors.Window
        Me.ucdatengaylap.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ucdatengaylap.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdatengaylap.Location = New System.Drawing.Point(261, 2)
        Me.ucdatengaylap.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdatengaylap.Name = "ucdatengaylap"
        Me.ucdatengaylap.ReadOnly = True
        Me.ucdatengaylap.Size = New System.Drawing.Size(124, 22)
        Me.ucdatengaylap.TabIndex = 1
        Me.ucdatengaylap.Value = New Date(CType(0, Long))
        '
        'labStatus
        '
        Me.labStatus.AutoSize = True
        Me.labStatus.BackColor = System.Drawing.Color.LightGray
        Me.labStatus.ForeColor = System.Drawing.Color.Red
        Me.labStatus.Location = New System.Drawing.Point(100, 99)
        Me.labStatus.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.labStatus.Name = "labStatus"
        Me.labStatus.Size = New System.Drawing.Size(26, 16)
        Me.labStatus.TabIndex = 17
        Me.labStatus.Text = "TT"
        Me.labStatus.Visible = False
        '
        'Label2
        '
        Me.Label2.BackColor = System.Drawing.Color.LightGray
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label2.Font = New System.Drawing.Font("Arial", 10.0!)
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(0, 97)
        Me.Label2.Name = "Label2"
        Me.Label2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label2.Size = New System.Drawing.Size(993, 22)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Chi tiết phiếu"
        '
        'labSoPhieu
        '
        Me.labSoPhieu.AutoSize = True
        Me.labSoPhieu.Location = New System.Drawing.Point(2, 5)
        Me.labSoPhieu.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.labSoPhieu.Name = "labSoPhieu"
        Me.labSoPhieu.Size = New System.Drawing.Size(64, 16)
        Me.labSoPhieu.TabIndex = 0
        Me.labSoPhieu.Text = "Số phiếu:"
        '
        'labGhiChu
        '
        Me.labGhiChu.AutoSize = True
        Me.labGhiChu.Location = New System.Drawing.Point(2, 78)
        Me.labGhiChu.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.labGhiChu.Name = "labGhiChu"
        Me.labGhiChu.Size = New System.Drawing.Size(55, 16)
        Me.labGhiChu.TabIndex = 15
        Me.labGhiChu.Text = "Ghi chú:"
        '
        'labNgay
        '
        Me.labNgay.AutoSize = True
        Me.labNgay.Location = New System.Drawing.Point(193, 5)
        Me.labNgay.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.labNgay.Name = "labNgay"
        Me.labNgay.Size = New System.Drawing.Size(66, 16)
        Me.labNgay.TabIndex = 3
        Me.labNgay.Text = "Ngày lập:"
        '
        'txtGhiChu
        '
        Me.txtGhiChu.BackColor = System.Drawing.Color.White
        Me.txtGhiChu.Location = New System.Drawing.Point(79, 74)
        Me.txtGhiChu.Margin = New System.Windows.Forms.Padding(5)
        Me.txtGhiChu.Name = "txtGhiChu"
        Me.txtGhiChu.ReadOnly = True
        Me.txtGhiChu.Size = New System.Drawing.Size(653, 22)
        Me.txtGhiChu.TabIndex = 6
        '
        'txtSoPhieu
        '
        Me.txtSoPhieu.BackColor = System.Drawing.Color.White
        Me.txtSoPhieu.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSoPhieu.Location = New System.Drawing.Point(79, 2)
        Me.txtSoPhieu.Margin = New System.Windows.Forms.Padding(5)
        Me.txtSoPhieu.Name = "txtSoPhieu"
        Me.txtSoPhieu.Size = New System.Drawing.Size(112, 22)
        Me.txtSoPhieu.TabIndex = 0
        Me.txtSoPhieu.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lanNguoiLap
        '
        Me.lanNguoiLap.AutoSize = True
        Me.lanNguoiLap.Location = New System.Drawing.Point(387, 28)
        Me.lanNguoiLap.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.lanNguoiLap.Name = "lanNguoiLap"
        Me.lanNguoiLap.Size = New System.Drawing.Size(65, 16)
        Me.lanNguoiLap.TabIndex = 7
        Me.lanNguoiLap.Text = "Người trả:"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(2, 28)
        Me.Label1.Margin = New System.Windows.Forms.Padding(5, 0, 5, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 16)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Khoa trả:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Panel1.Controls.Add(Me.gsrChiTiet)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 404)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(993, 27)
        Me.Panel1.TabIndex = 147
        '
        'gsrChiTiet
        '
        Me.gsrChiTiet.BackColor = System.Drawing.SystemColors.Window
        Me.gsrChiTiet.DataGridView = Me.dgvChiTietTheoDuTru
        Me.gsrChiTiet.ForeColor = System.Drawing.SystemColors.ControlText
        Me.gsrChiTiet.Image = Global.My.Resources.Resources.Search
        Me.gsrChiTiet.Location = New System.Drawing.Point(2, 3)
        Me.gsrChiTiet.Name = "gsrChiTiet"
        Me.gsrChiTiet.Size = New System.Drawing.Size(271, 22)
        Me.gsrChiTiet.TabIndex = 1
        Me.gsrChiTiet.TargetColumns = "maview, tenhh, sophieu"
        Me.gsrChiTiet.WatermarkText = "Lọc thuốc/vật tư..."
        '
        'dgvChiTietTheoDuTru
        '
        Me.dgvChiTietTheoDuTru.AllowUserToAddRows = False
        Me.dgvChiTietTheoDuTru.AllowUserToDeleteRows = False
        Me.dgvChiTietTheoDuTru.AllowUserToResizeColumns = False
        Me.dgvChiTietTheoDuTru.AllowUserToResizeRows = False
        Me.dgvChiTietTheoDuTru.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvChiTietTheoDuTru.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvChiTietTheoDuTru.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChiTietTheoDuTru.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dgvChiTietTheoDuTru.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChiTietTheoDuTru.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChiTietTheoDuTru.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvChiTietTheoDuTru.GridColor = System.Drawing.Color.LightGray
        Me.dgvChiTietTheoDuTru.Location = New System.Drawing.Point(0, 119)
        Me.dgvChiTietTheoDuTru.LrDangVaoDong = False
        Me.dgvChiTietTheoDuTru.LrDangVaoO = False
        Me.dgvChiTietTheoDuTru.LrDanhSoDong = False
        Me.dgvChiTietTheoDuTru.LrHienSoDong = False
        Me.dgvChiTietTheoDuTru.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvChiTietTheoDuTru.MultiSelect = False
        Me.dgvChiTietTheoDuTru.Name = "dgvChiTietTheoDuTru"
        Me.dgvChiTietTheoDuTru.ReadOnly = True
        Me.dgvChiTietTheoDuTru.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvChiTietTheoDuTru.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvChiTietTheoDuTru.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvChiTietTheoDuTru.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvChiTietTheoDuTru.Size = New System.Drawing.Size(993, 285)
        Me.dgvChiTietTheoDuTru.TabIndex = 182
        '
        'dgvDSPhieu
        '
        Me.dgvDSPhieu.AllowUserToAddRows = False
        Me.dgvDSPhieu.AllowUserToDeleteRows = False
        Me.dgvDSPhieu.AllowUserToResizeRows = False
        Me.dgvDSPhieu.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDSPhieu.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDSPhieu.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.LightGray
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDSPhieu.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.dgvDSPhieu.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDSPhieu.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDSPhieu.EnableHeadersVisualStyles = False
        Me.dgvDSPhieu.Location = New System.Drawing.Point(0, 24)
        Me.dgvDSPhieu.MultiSelect = False
        Me.dgvDSPhieu.Name = "dgvDSPhieu"
        Me.dgvDSPhieu.ReadOnly = True
        Me.dgvDSPhieu.RowHeadersVisible = False
        Me.dgvDSPhieu.Size = New System.Drawing.Size(271, 341)
        Me.dgvDSPhieu.TabIndex = 0
        '
        'labDSvachngan
        '
        Me.labDSvachngan.BackColor = System.Drawing.Color.Gray
        Me.labDSvachngan.Dock = System.Windows.Forms.DockStyle.Right
        Me.labDSvachngan.Location = New System.Drawing.Point(270, 24)
        Me.labDSvachngan.Name = "labDSvachngan"
        Me.labDSvachngan.Size = New System.Drawing.Size(1, 341)
        Me.labDSvachngan.TabIndex = 132
        '
        'btnLoad
        '
        Me.btnLoad.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLoad.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLoad.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLoad.Image = Global.My.Resources.Resources.Refresh
        Me.btnLoad.Location = New System.Drawing.Point(247, 2)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(22, 22)
        Me.btnLoad.TabIndex = 170
        Me.btnLoad.TabStop = False
        Me.btnLoad.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Arial", 10.75!, System.Drawing.FontStyle.Bold)
        Me.Label3.Location = New System.Drawing.Point(121, 4)
        Me.Label3.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(13, 18)
        Me.Label3.TabIndex = 165
        Me.Label3.Text = "-"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(3, 5)
        Me.Label5.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 16)
        Me.Label5.TabIndex = 164
        Me.Label5.Text = "Từ:"
        '
        'panDS1
        '
        Me.panDS1.Controls.Add(Me.Label9)
        Me.panDS1.Controls.Add(Me.chkDaDuyet)
        Me.panDS1.Controls.Add(Me.chkChuaDuyet)
        Me.panDS1.Controls.Add(Me.multichonkho)
        Me.panDS1.Controls.Add(Me.btnLoad)
        Me.panDS1.Controls.Add(Me.ucdatetungay)
        Me.panDS1.Controls.Add(Me.Label3)
        Me.panDS1.Controls.Add(Me.Label5)
        Me.panDS1.Controls.Add(Me.ucdatedenngay)
        Me.panDS1.Dock = System.Windows.Forms.DockStyle.Top
        Me.panDS1.Location = New System.Drawing.Point(0, 0)
        Me.panDS1.Name = "panDS1"
        Me.panDS1.Size = New System.Drawing.Size(271, 74)
        Me.panDS1.TabIndex = 1
        '
        'Label9
        '
        Me.Label9.BackColor = System.Drawing.Color.Gray
        Me.Label9.Dock = System.Windows.Forms.DockStyle.Right
        Me.Label9.Location = New System.Drawing.Point(270, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(1, 74)
        Me.Label9.TabIndex = 175
        '
        'chkDaDuyet
        '
        Me.chkDaDuyet.AutoSize = True
        Me.chkDaDuyet.Checked = True
        Me.chkDaDuyet.CheckedNumber = 1
        Me.chkDaDuyet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkDaDuyet.Location = New System.Drawing.Point(186, 27)
        Me.chkDaDuyet.Name = "chkDaDuyet"
        Me.chkDaDuyet.Size = New System.Drawing.Size(80, 20)
        Me.chkDaDuyet.TabIndex = 173
        Me.chkDaDuyet.Text = "Đã duyệt"
        Me.chkDaDuyet.UseVisualStyleBackColor = True
        '
        'chkChuaDuyet
        '
        Me.chkChuaDuyet.AutoSize = True
        Me.chkChuaDuyet.Checked = True
        Me.chkChuaDuyet.CheckedNumber = 1
        Me.chkChuaDuyet.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkChuaDuyet.Location = New System.Drawing.Point(2, 27)
        Me.chkChuaDuyet.Name = "chkChuaDuyet"
        Me.chkChuaDuyet.Size = New System.Drawing.Size(94, 20)
        Me.chkChuaDuyet.TabIndex = 174
        Me.chkChuaDuyet.Text = "Chưa duyệt"
        Me.chkChuaDuyet.UseVisualStyleBackColor = True
        '
        'multichonkho
        '
        Me.multichonkho.ExtendedColumnHeaderText = "Mã"
        Me.multichonkho.GridSearchTargetColums = ""
        Me.multichonkho.Location = New System.Drawing.Point(1, 51)
        Me.multichonkho.Name = "multichonkho"
        Me.multichonkho.RowFilter = "NOT maloaikk = 6"
        Me.multichonkho.Size = New System.Drawing.Size(268, 22)
        Me.multichonkho.TabIndex = 172
        Me.multichonkho.Text = "Không chọn"
        '
        'ucdatetungay
        '
        Me.ucdatetungay.BackColor = System.Drawing.SystemColors.Window
        Me.ucdatetungay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ucdatetungay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdatetungay.Location = New System.Drawing.Point(32, 2)
        Me.ucdatetungay.LrKieuNhap = LrSystemCore.KieuNhapNgay.NgayGio
        Me.ucdatetungay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdatetungay.Name = "ucdatetungay"
        Me.ucdatetungay.Size = New System.Drawing.Size(87, 22)
        Me.ucdatetungay.TabIndex = 166
        Me.ucdatetungay.Value = New Date(CType(0, Long))
        '
        'ucdatedenngay
        '
        Me.ucdatedenngay.BackColor = System.Drawing.SystemColors.Window
        Me.ucdatedenngay.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.ucdatedenngay.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucdatedenngay.Location = New System.Drawing.Point(137, 2)
        Me.ucdatedenngay.LrKieuNhap = LrSystemCore.KieuNhapNgay.NgayGio
        Me.ucdatedenngay.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucdatedenngay.Name = "ucdatedenngay"
        Me.ucdatedenngay.Size = New System.Drawing.Size(87, 22)
        Me.ucdatedenngay.TabIndex = 167
        Me.ucdatedenngay.Value = New Date(CType(0, Long))
        '
        'picShowDS
        '
        Me.picShowDS.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.picShowDS.BackColor = System.Drawing.Color.LightGray
        Me.picShowDS.Image = Global.My.Resources.Resources.r5
        Me.picShowDS.Location = New System.Drawing.Point(252, 2)
        Me.picShowDS.Name = "picShowDS"
        Me.picShowDS.Size = New System.Drawing.Size(20, 20)
        Me.picShowDS.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.picShowDS.TabIndex = 178
        Me.picShowDS.TabStop = False
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.LightGray
        Me.Label4.Controls.Add(Me.picShowDS)
        Me.Label4.Controls.Add(Me.Label8)
        Me.Label4.Controls.Add(Me.picInfo)
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(271, 24)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "DANH SÁCH PHIẾU"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(0, 3)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(153, 18)
        Me.Label8.TabIndex = 179
        Me.Label8.Text = "DANH SÁCH PHIẾU"
        '
        'panMain
        '
        Me.panMain.Controls.Add(Me.dgvChiTietTheoDuTru)
        Me.panMain.Controls.Add(Me.Panel1)
        Me.panMain.Controls.Add(Me.panDortalorPhieu)
        Me.panMain.Controls.Add(Me.panbtnAll)
        Me.panMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panMain.Location = New System.Drawing.Point(271, 0)
        Me.panMain.Name = "panMain"
        Me.panMain.Size = New System.Drawing.Size(993, 461)
        Me.panMain.TabIndex = 4
        '
        'panDS2
        '
        Me.panDS2.Controls.Add(Me.labDSvachngan)
        Me.panDS2.Controls.Add(Me.dgvDSPhieu)
        Me.panDS2.Controls.Add(Me.Label4)
        Me.panDS2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panDS2.Location = New System.Drawing.Point(0, 74)
        Me.panDS2.Name = "panDS2"
        Me.panDS2.Size = New System.Drawing.Size(271, 365)
        Me.panDS2.TabIndex = 2
        '
        'panDSPhieu
        '
        Me.panDSPhieu.Controls.Add(Me.panDS2)
        Me.panDSPhieu.Controls.Add(Me.panDS1)
        Me.panDSPhieu.Controls.Add(Me.grsDSPhieu)
        Me.panDSPhieu.Dock = System.Windows.Forms.DockStyle.Left
        Me.panDSPhieu.Location = New System.Drawing.Point(0, 0)
        Me.panDSPhieu.Name = "panDSPhieu"
        Me.panDSPhieu.Size = New System.Drawing.Size(271, 461)
        Me.panDSPhieu.TabIndex = 3
        '
        'grsDSPhieu
        '
        Me.grsDSPhieu.BackColor = System.Drawing.SystemColors.Window
        Me.grsDSPhieu.DataGridView = Me.dgvDSPhieu
        Me.grsDSPhieu.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.grsDSPhieu.ForeColor = System.Drawing.SystemColors.ControlText
        Me.grsDSPhieu.Image = Global.My.Resources.Resources.Search
        Me.grsDSPhieu.Location = New System.Drawing.Point(0, 439)
        Me.grsDSPhieu.Name = "grsDSPhieu"
        Me.grsDSPhieu.Size = New System.Drawing.Size(271, 22)
        Me.grsDSPhieu.TabIndex = 3
        Me.grsDSPhieu.TargetColumns = "sophieu, tenkhonhap"
        Me.grsDSPhieu.WatermarkText = "Lọc phiếu..."
        '
        'grgChiTiet
        '
        Me.grgChiTiet.CopyDataSource = False
        Me.grgChiTiet.DataGridView = Me.dgvChiTietTheoDuTru
        Me.grgChiTiet.GroupCoverLinesColor = System.Drawing.Color.FromArgb(CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer), CType(CType(169, Byte), Integer))
        Me.grgChiTiet.GroupHeaderRowSelectable = False
        Me.grgChiTiet.GroupHeaderTextForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grgChiTiet.GroupOn = "sophieunhom"
        Me.grgChiTiet.GroupSummaryForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        '
        'frmTraVoPhieuDuTru
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1264, 461)
        Me.Controls.Add(Me.panMain)
        Me.Controls.Add(Me.panDSPhieu)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmTraVoPhieuDuTru"
        Me.Text = "Trả vỏ thuốc phiếu dự trù"
        CType(Me.picInfo, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picChitietInfo, System.ComponentModel.ISupportInitialize).EndInit()
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.panbtn.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.panbtnchucnangsua.ResumeLayout(False)
        Me.panbtnAll.ResumeLayout(False)
        Me.panDortalorPhieu.ResumeLayout(False)
        Me.panDortalorPhieu.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dgvChiTietTheoDuTru, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDSPhieu, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panDS1.ResumeLayout(False)
        Me.panDS1.PerformLayout()
        CType(Me.picShowDS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Label4.ResumeLayout(False)
        Me.Label4.PerformLayout()
        Me.panMain.ResumeLayout(False)
        Me.panDS2.ResumeLayout(False)
        Me.panDSPhieu.ResumeLayout(False)
        Me.panDSPhieu.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
End Class
