<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhieuTheoDoiTM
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
        Me.components = New System.ComponentModel.Container()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.btnPhanUngHH = New System.Windows.Forms.Button()
        Me.btnSaoChep = New System.Windows.Forms.Button()
        Me.btnKetThugalbeMex = New System.Windows.Forms.Button()
        Me.btnInPhieu = New LrHelperCore.BtnPrint()
        Me.chkIPInDienGiaiBenh = New LrSystemCore.LrCheckBox()
        Me.chkIPInMaBenh = New LrSystemCore.LrCheckBox()
        Me.chkInChiDinh = New LrSystemCore.LrCheckBox()
        Me.btnTaiLai = New System.Windows.Forms.Button()
        Me.lblNutBam = New System.Windows.Forms.Label()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.pnTruyenMau = New System.Windows.Forms.Panel()
        Me.pnQuariMexTruyenMau = New System.Windows.Forms.Panel()
        Me.dgvQuariMex = New LrSystemCore.LrDataGridView()
        Me.pnTieuDe1 = New System.Windows.Forms.Panel()
        Me.ptbKySo2 = New System.Windows.Forms.PictureBox()
        Me.chkTatCa = New LrSystemCore.LrCheckBox()
        Me.lblAiLam = New LrSystemCore.LrLinkLabel()
        Me.lblTrangThai = New LrSystemCore.uc_DenLed()
        Me.lblTieuDe1 = New System.Windows.Forms.Label()
        Me.pnThongTinDuTru = New System.Windows.Forms.Panel()
        Me.dgvDuTru = New LrSystemCore.LrDataGridView()
        Me.pnTieuDe = New System.Windows.Forms.Panel()
        Me.cboMau = New LrSystemCore.LrComboBox()
        Me.ptbKySo1 = New System.Windows.Forms.PictureBox()
        Me.lblTieuDe = New System.Windows.Forms.Label()
        Me.oToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.ucHC = New LrHelperCore.uc_HanhChinh()
        Me.pnNutBam.SuspendLayout()
        Me.btnInPhieu.ExPanel.SuspendLayout()
        Me.btnInPhieu.FlowPanelCheck.SuspendLayout()
        Me.btnInPhieu.FlowPanelSettings.SuspendLayout()
        Me.btnInPhieu.PanelFooter.SuspendLayout()
        Me.btnInPhieu.PanelHeader.SuspendLayout()
        Me.btnInPhieu.PanelOptions.SuspendLayout()
        Me.btnInPhieu.SuspendLayout()
        Me.pnTruyenMau.SuspendLayout()
        Me.pnQuariMexTruyenMau.SuspendLayout()
        CType(Me.dgvQuariMex, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTieuDe1.SuspendLayout()
        CType(Me.ptbKySo2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnThongTinDuTru.SuspendLayout()
        CType(Me.dgvDuTru, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTieuDe.SuspendLayout()
        CType(Me.ptbKySo1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.btnPhanUngHH)
        Me.pnNutBam.Controls.Add(Me.btnSaoChep)
        Me.pnNutBam.Controls.Add(Me.btnKetThugalbeMex)
        Me.pnNutBam.Controls.Add(Me.btnInPhieu)
        Me.pnNutBam.Controls.Add(Me.btnTaiLai)
        Me.pnNutBam.Controls.Add(Me.lblNutBam)
        Me.pnNutBam.Controls.Add(Me.btnLuu)
        Me.pnNutBam.Controls.Add(Me.btnXoa)
        Me.pnNutBam.Controls.Add(Me.btnSua)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 573)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(1104, 38)
        Me.pnNutBam.TabIndex = 3
        '
        'btnPhanUngHH
        '
        Me.btnPhanUngHH.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPhanUngHH.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnPhanUngHH.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPhanUngHH.Image = Global.My.Resources.Resources.XetNghiem
        Me.btnPhanUngHH.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPhanUngHH.Location = New System.Drawing.Point(2, 4)
        Me.btnPhanUngHH.Name = "btnPhanUngHH"
        Me.btnPhanUngHH.Size = New System.Drawing.Size(142, 30)
        Me.btnPhanUngHH.TabIndex = 8
        Me.btnPhanUngHH.Text = "Phản ứng hòa hợp"
        Me.btnPhanUngHH.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnPhanUngHH.UseVisualStyleBackColor = True
        '
        'btnSaoChep
        '
        Me.btnSaoChep.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSaoChep.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSaoChep.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSaoChep.Image = Global.My.Resources.Resources.Copy
        Me.btnSaoChep.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSaoChep.Location = New System.Drawing.Point(244, 4)
        Me.btnSaoChep.Name = "btnSaoChep"
        Me.btnSaoChep.Size = New System.Drawing.Size(90, 30)
        Me.btnSaoChep.TabIndex = 7
        Me.btnSaoChep.Text = "Sao chép"
        Me.btnSaoChep.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSaoChep.UseVisualStyleBackColor = True
        '
        'btnKetThugalbeMex
        '
        Me.btnKetThugalbeMex.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnKetThugalbeMex.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKetThugalbeMex.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKetThugalbeMex.Image = Global.My.Resources.Resources.Sua
        Me.btnKetThugalbeMex.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKetThugalbeMex.Location = New System.Drawing.Point(723, 4)
        Me.btnKetThugalbeMex.Name = "btnKetThugalbeMex"
        Me.btnKetThugalbeMex.Size = New System.Drawing.Size(145, 30)
        Me.btnKetThugalbeMex.TabIndex = 4
        Me.btnKetThugalbeMex.Text = "Kết thúc truyền (F6)"
        Me.btnKetThugalbeMex.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnKetThugalbeMex.UseVisualStyleBackColor = True
        '
        'btnInPhieu
        '
        Me.btnInPhieu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        '
        '
        '
        Me.btnInPhieu.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckInLuon.AutoSize = True
        Me.btnInPhieu.CheckInLuon.Location = New System.Drawing.Point(170, 5)
        Me.btnInPhieu.CheckInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInPhieu.CheckInLuon.Name = "ChkInLuon"
        Me.btnInPhieu.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnInPhieu.CheckInLuon.TabIndex = 0
        Me.btnInPhieu.CheckInLuon.Text = "In &luôn"
        Me.btnInPhieu.CheckInLuon.UseVisualStyleBackColor = True
        '
        '
        '
        Me.btnInPhieu.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnInPhieu.CheckMacDinh.AutoSize = True
        Me.btnInPhieu.CheckMacDinh.Location = New System.Drawing.Point(234, 5)
        Me.btnInPhieu.CheckMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 3)
        Me.btnInPhieu.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnInPhieu.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnInPhieu.CheckMacDinh.TabIndex = 0
        Me.btnInPhieu.CheckMacDinh.Text = "&Mặc định"
        Me.btnInPhieu.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnInPhieu.chkInLuon = Me.btnInPhieu.CheckInLuon
        Me.btnInPhieu.ChoPhepInMauCung = True
        '
        'btnInPhieu.ExPanel
        '
        Me.btnInPhieu.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnInPhieu.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInPhieu.ExPanel.Location = New System.Drawing.Point(704, 327)
        Me.btnInPhieu.ExPanel.Name = "ExPanel"
        Me.btnInPhieu.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnInPhieu.ExPanel.Size = New System.Drawing.Size(400, 250)
        Me.btnInPhieu.ExPanel.TabIndex = 4
        Me.btnInPhieu.ExPanelSize = New System.Drawing.Size(400, 250)
        Me.btnInPhieu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        '
        'btnInPhieu.FlowPanelCheck
        '
        Me.btnInPhieu.FlowPanelCheck.AutoSize = True
        Me.btnInPhieu.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnInPhieu.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnInPhieu.FlowPanelCheck.Location = New System.Drawing.Point(84, 0)
        Me.btnInPhieu.FlowPanelCheck.Name = "FpnCheck"
        Me.btnInPhieu.FlowPanelCheck.Size = New System.Drawing.Size(314, 26)
        Me.btnInPhieu.FlowPanelCheck.TabIndex = 0
        Me.btnInPhieu.FlowPanelCheck.WrapContents = False
        '
        'btnInPhieu.FlowPanelSettings
        '
        Me.btnInPhieu.FlowPanelSettings.AutoSize = True
        Me.btnInPhieu.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnInPhieu.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.FlowPanelSettings.Name = "FpnSettings"
        Me.btnInPhieu.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnInPhieu.FlowPanelSettings.Size = New System.Drawing.Size(54, 26)
        Me.btnInPhieu.FlowPanelSettings.TabIndex = 0
        Me.btnInPhieu.FlowPanelSettings.WrapContents = False
        Me.btnInPhieu.Image = Global.My.Resources.Resources.Print
        Me.btnInPhieu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnInPhieu.KeyMauIn = "TheoDoiTruyenMau"
        Me.btnInPhieu.KeyMIni = ""
        '
        'btnInPhieu.LinkLeGiay
        '
        Me.btnInPhieu.LinkLeGiay.AutoSize = True
        Me.btnInPhieu.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnInPhieu.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLeGiay.Name = "LblLeGiay"
        Me.btnInPhieu.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnInPhieu.LinkLeGiay.TabIndex = 0
        Me.btnInPhieu.LinkLeGiay.TabStop = True
        Me.btnInPhieu.LinkLeGiay.Text = "LG"
        '
        'btnInPhieu.LinkLichSu
        '
        Me.btnInPhieu.LinkLichSu.AutoSize = True
        Me.btnInPhieu.LinkLichSu.Location = New System.Drawing.Point(50, 8)
        Me.btnInPhieu.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkLichSu.Name = "LblLichSu"
        Me.btnInPhieu.LinkLichSu.Size = New System.Drawing.Size(20, 13)
        Me.btnInPhieu.LinkLichSu.TabIndex = 0
        Me.btnInPhieu.LinkLichSu.TabStop = True
        Me.btnInPhieu.LinkLichSu.Text = "LS"
        '
        'btnInPhieu.LinkThietLap
        '
        Me.btnInPhieu.LinkThietLap.AutoSize = True
        Me.btnInPhieu.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnInPhieu.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnInPhieu.LinkThietLap.Name = "LblThietLap"
        Me.btnInPhieu.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnInPhieu.LinkThietLap.TabIndex = 0
        Me.btnInPhieu.LinkThietLap.TabStop = True
        Me.btnInPhieu.LinkThietLap.Text = "TL"
        Me.btnInPhieu.Location = New System.Drawing.Point(868, 4)
        Me.btnInPhieu.Name = "btnInPhieu"
        '
        'btnInPhieu.PanelFooter
        '
        Me.btnInPhieu.PanelFooter.Location = New System.Drawing.Point(1, 221)
        Me.btnInPhieu.PanelFooter.Name = "PnlFooter"
        Me.btnInPhieu.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelFooter.Size = New System.Drawing.Size(398, 28)
        Me.btnInPhieu.PanelFooter.TabIndex = 0
        '
        'btnInPhieu.PanelHeader
        '
        Me.btnInPhieu.PanelHeader.Controls.Add(Me.chkIPInDienGiaiBenh)
        Me.btnInPhieu.PanelHeader.Controls.Add(Me.chkIPInMaBenh)
        Me.btnInPhieu.PanelHeader.Controls.Add(Me.chkInChiDinh)
        Me.btnInPhieu.PanelHeader.Location = New System.Drawing.Point(1, 1)
        Me.btnInPhieu.PanelHeader.Name = "PnlHeader"
        Me.btnInPhieu.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnInPhieu.PanelHeader.Size = New System.Drawing.Size(398, 55)
        Me.btnInPhieu.PanelHeader.TabIndex = 0
        Me.btnInPhieu.PanelHeaderVisible = True
        '
        'btnInPhieu.PanelLeft
        '
        Me.btnInPhieu.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnInPhieu.PanelLeft.Name = "PnlLeft"
        Me.btnInPhieu.PanelLeft.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelLeft.TabIndex = 0
        '
        'btnInPhieu.PanelOptions
        '
        Me.btnInPhieu.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnInPhieu.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnInPhieu.PanelOptions.Name = "PnlOptions"
        Me.btnInPhieu.PanelOptions.Size = New System.Drawing.Size(398, 26)
        Me.btnInPhieu.PanelOptions.TabIndex = 0
        '
        'btnInPhieu.PanelRight
        '
        Me.btnInPhieu.PanelRight.Location = New System.Drawing.Point(335, 0)
        Me.btnInPhieu.PanelRight.Name = "PnlRight"
        Me.btnInPhieu.PanelRight.Size = New System.Drawing.Size(40, 222)
        Me.btnInPhieu.PanelRight.TabIndex = 1
        Me.btnInPhieu.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.PopupAutoHide = LrSystemCore.PopupAutoHides.Always
        Me.btnInPhieu.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnInPhieu.ShowPopupDirection = LrSystemCore.ShowPopupDirections.[Default]
        Me.btnInPhieu.Size = New System.Drawing.Size(125, 30)
        Me.btnInPhieu.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnInPhieu.TabIndex = 5
        Me.btnInPhieu.Text = "In phiếu (F9)"
        Me.btnInPhieu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnInPhieu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnInPhieu.UseVisualStyleBackColor = True
        '
        'chkIPInDienGiaiBenh
        '
        Me.chkIPInDienGiaiBenh.AutoSize = True
        Me.chkIPInDienGiaiBenh.CheckedNumber = 0
        Me.chkIPInDienGiaiBenh.Location = New System.Drawing.Point(142, 30)
        Me.chkIPInDienGiaiBenh.Name = "chkIPInDienGiaiBenh"
        Me.chkIPInDienGiaiBenh.Size = New System.Drawing.Size(123, 20)
        Me.chkIPInDienGiaiBenh.TabIndex = 3
        Me.chkIPInDienGiaiBenh.Text = "In diễn giải bệnh"
        Me.chkIPInDienGiaiBenh.UseVisualStyleBackColor = True
        '
        'chkIPInMaBenh
        '
        Me.chkIPInMaBenh.AutoSize = True
        Me.chkIPInMaBenh.CheckedNumber = 0
        Me.chkIPInMaBenh.Location = New System.Drawing.Point(10, 30)
        Me.chkIPInMaBenh.Name = "chkIPInMaBenh"
        Me.chkIPInMaBenh.Size = New System.Drawing.Size(91, 20)
        Me.chkIPInMaBenh.TabIndex = 2
        Me.chkIPInMaBenh.Text = "In mã bệnh"
        Me.chkIPInMaBenh.UseVisualStyleBackColor = True
        '
        'chkInChiDinh
        '
        Me.chkInChiDinh.AutoSize = True
        Me.chkInChiDinh.CheckedNumber = 0
        Me.chkInChiDinh.Location = New System.Drawing.Point(10, 5)
        Me.chkInChiDinh.Name = "chkInChiDinh"
        Me.chkInChiDinh.Size = New System.Drawing.Size(197, 20)
        Me.chkInChiDinh.TabIndex = 0
        Me.chkInChiDinh.Text = "In thông tin chỉ định tryền máu"
        Me.chkInChiDinh.UseVisualStyleBackColor = True
        '
        'btnTaiLai
        '
        Me.btnTaiLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
        Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTaiLai.Location = New System.Drawing.Point(335, 4)
        Me.btnTaiLai.Name = "btnTaiLai"
        Me.btnTaiLai.Size = New System.Drawing.Size(70, 30)
        Me.btnTaiLai.TabIndex = 0
        Me.btnTaiLai.Text = "Tải lại"
        Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTaiLai.UseVisualStyleBackColor = True
        '
        'lblNutBam
        '
        Me.lblNutBam.BackColor = System.Drawing.Color.Silver
        Me.lblNutBam.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblNutBam.Location = New System.Drawing.Point(0, 0)
        Me.lblNutBam.Name = "lblNutBam"
        Me.lblNutBam.Size = New System.Drawing.Size(1104, 1)
        Me.lblNutBam.TabIndex = 0
        '
        'btnLuu
        '
        Me.btnLuu.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(525, 4)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(110, 30)
        Me.btnLuu.TabIndex = 2
        Me.btnLuu.Text = "Hoàn tất (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(635, 4)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(88, 30)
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
        Me.btnSua.Location = New System.Drawing.Point(405, 4)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(120, 30)
        Me.btnSua.TabIndex = 1
        Me.btnSua.Text = "Chỉnh sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(993, 4)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 6
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'pnTruyenMau
        '
        Me.pnTruyenMau.Controls.Add(Me.pnQuariMexTruyenMau)
        Me.pnTruyenMau.Controls.Add(Me.pnThongTinDuTru)
        Me.pnTruyenMau.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTruyenMau.Location = New System.Drawing.Point(0, 82)
        Me.pnTruyenMau.Name = "pnTruyenMau"
        Me.pnTruyenMau.Size = New System.Drawing.Size(1104, 491)
        Me.pnTruyenMau.TabIndex = 4
        '
        'pnQuariMexTruyenMau
        '
        Me.pnQuariMexTruyenMau.Controls.Add(Me.dgvQuariMex)
        Me.pnQuariMexTruyenMau.Controls.Add(Me.pnTieuDe1)
        Me.pnQuariMexTruyenMau.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnQuariMexTruyenMau.Location = New System.Drawing.Point(0, 225)
        Me.pnQuariMexTruyenMau.Name = "pnQuariMexTruyenMau"
        Me.pnQuariMexTruyenMau.Size = New System.Drawing.Size(1104, 266)
        Me.pnQuariMexTruyenMau.TabIndex = 3
        '
        'dgvQuariMex
        '
        Me.dgvQuariMex.AllowUserToAddRows = False
        Me.dgvQuariMex.AllowUserToDeleteRows = False
        Me.dgvQuariMex.AllowUserToResizeColumns = False
        Me.dgvQuariMex.AllowUserToResizeRows = False
        Me.dgvQuariMex.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvQuariMex.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvQuariMex.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle17.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle17.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle17.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle17.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvQuariMex.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle17
        Me.dgvQuariMex.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvQuariMex.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvQuariMex.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvQuariMex.GridColor = System.Drawing.Color.LightGray
        Me.dgvQuariMex.Location = New System.Drawing.Point(0, 28)
        Me.dgvQuariMex.LrDangVaoDong = False
        Me.dgvQuariMex.LrDangVaoO = False
        Me.dgvQuariMex.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvQuariMex.MultiSelect = False
        Me.dgvQuariMex.Name = "dgvQuariMex"
        Me.dgvQuariMex.ReadOnly = True
        Me.dgvQuariMex.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvQuariMex.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvQuariMex.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvQuariMex.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvQuariMex.Size = New System.Drawing.Size(1104, 238)
        Me.dgvQuariMex.TabIndex = 3
        '
        'pnTieuDe1
        '
        Me.pnTieuDe1.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe1.Controls.Add(Me.ptbKySo2)
        Me.pnTieuDe1.Controls.Add(Me.chkTatCa)
        Me.pnTieuDe1.Controls.Add(Me.lblAiLam)
        Me.pnTieuDe1.Controls.Add(Me.lblTrangThai)
        Me.pnTieuDe1.Controls.Add(Me.lblTieuDe1)
        Me.pnTieuDe1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe1.ForeColor = System.Drawing.Color.White
        Me.pnTieuDe1.Location = New System.Drawing.Point(0, 0)
        Me.pnTieuDe1.Name = "pnTieuDe1"
        Me.pnTieuDe1.Size = New System.Drawing.Size(1104, 28)
        Me.pnTieuDe1.TabIndex = 1
        '
        'ptbKySo2
        '
        Me.ptbKySo2.BackgroundImage = Global.My.Resources.Resources.KhoaSo
        Me.ptbKySo2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbKySo2.Location = New System.Drawing.Point(636, 5)
        Me.ptbKySo2.Name = "ptbKySo2"
        Me.ptbKySo2.Size = New System.Drawing.Size(20, 20)
        Me.ptbKySo2.TabIndex = 30
        Me.ptbKySo2.TabStop = False
        Me.ptbKySo2.Tag = ""
        Me.oToolTip.SetToolTip(Me.ptbKySo2, "Click: Ký/Huỷ ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+Click: Xem thông tin ký")
        '
        'chkTatCa
        '
        Me.chkTatCa.AutoSize = True
        Me.chkTatCa.BackColor = System.Drawing.Color.Transparent
        Me.chkTatCa.CheckedNumber = 0
        Me.chkTatCa.Location = New System.Drawing.Point(224, 4)
        Me.chkTatCa.Name = "chkTatCa"
        Me.chkTatCa.Size = New System.Drawing.Size(96, 20)
        Me.chkTatCa.TabIndex = 7
        Me.chkTatCa.Text = "Hiện tất cả?"
        Me.chkTatCa.UseVisualStyleBackColor = False
        '
        'lblAiLam
        '
        Me.lblAiLam.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblAiLam.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.lblAiLam.LinkColor = System.Drawing.Color.Blue
        Me.lblAiLam.Location = New System.Drawing.Point(999, 4)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Size = New System.Drawing.Size(100, 20)
        Me.lblAiLam.TabIndex = 6
        Me.lblAiLam.Tag = ""
        Me.lblAiLam.Text = "Ai làm?"
        Me.lblAiLam.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblAiLam.VisitedLinkColor = System.Drawing.Color.Blue
        '
        'lblTrangThai
        '
        Me.lblTrangThai.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.lblTrangThai.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTrangThai.Location = New System.Drawing.Point(673, 5)
        Me.lblTrangThai.Margin = New System.Windows.Forms.Padding(0)
        Me.lblTrangThai.Name = "lblTrangThai"
        Me.lblTrangThai.Size = New System.Drawing.Size(100, 20)
        Me.lblTrangThai.TabIndex = 5
        Me.lblTrangThai.Visible = False
        '
        'lblTieuDe1
        '
        Me.lblTieuDe1.AutoSize = True
        Me.lblTieuDe1.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe1.Location = New System.Drawing.Point(5, 5)
        Me.lblTieuDe1.Name = "lblTieuDe1"
        Me.lblTieuDe1.Size = New System.Drawing.Size(203, 18)
        Me.lblTieuDe1.TabIndex = 0
        Me.lblTieuDe1.Text = "DIỄN BIẾN TRUYỀN MÁU"
        '
        'pnThongTinDuTru
        '
        Me.pnThongTinDuTru.Controls.Add(Me.dgvDuTru)
        Me.pnThongTinDuTru.Controls.Add(Me.pnTieuDe)
        Me.pnThongTinDuTru.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnThongTinDuTru.Location = New System.Drawing.Point(0, 0)
        Me.pnThongTinDuTru.Name = "pnThongTinDuTru"
        Me.pnThongTinDuTru.Size = New System.Drawing.Size(1104, 225)
        Me.pnThongTinDuTru.TabIndex = 2
        '
        'dgvDuTru
        '
        Me.dgvDuTru.AllowUserToAddRows = False
        Me.dgvDuTru.AllowUserToDeleteRows = False
        Me.dgvDuTru.AllowUserToResizeColumns = False
        Me.dgvDuTru.AllowUserToResizeRows = False
        Me.dgvDuTru.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDuTru.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dgvDuTru.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle18.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle18.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDuTru.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle18
        Me.dgvDuTru.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDuTru.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDuTru.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDuTru.GridColor = System.Drawing.Color.LightGray
        Me.dgvDuTru.Location = New System.Drawing.Point(0, 28)
        Me.dgvDuTru.LrDangVaoDong = False
        Me.dgvDuTru.LrDangVaoO = False
        Me.dgvDuTru.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDuTru.MultiSelect = False
        Me.dgvDuTru.Name = "dgvDuTru"
        Me.dgvDuTru.ReadOnly = True
        Me.dgvDuTru.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDuTru.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDuTru.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDuTru.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDuTru.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDuTru.Size = New System.Drawing.Size(1104, 197)
        Me.dgvDuTru.TabIndex = 0
        '
        'pnTieuDe
        '
        Me.pnTieuDe.BackColor = System.Drawing.Color.FromArgb(CType(CType(43, Byte), Integer), CType(CType(87, Byte), Integer), CType(CType(154, Byte), Integer))
        Me.pnTieuDe.Controls.Add(Me.cboMau)
        Me.pnTieuDe.Controls.Add(Me.ptbKySo1)
        Me.pnTieuDe.Controls.Add(Me.lblTieuDe)
        Me.pnTieuDe.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnTieuDe.ForeColor = System.Drawing.Color.White
        Me.pnTieuDe.Location = New System.Drawing.Point(0, 0)
        Me.pnTieuDe.Name = "pnTieuDe"
        Me.pnTieuDe.Size = New System.Drawing.Size(1104, 28)
        Me.pnTieuDe.TabIndex = 1
        '
        'cboMau
        '
        Me.cboMau.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMau.FormattingEnabled = True
        Me.cboMau.Location = New System.Drawing.Point(228, 2)
        Me.cboMau.LrDinhDangTieuDe = "tenmauinorg|W=FILL;"
        Me.cboMau.LrHienTimKiem = False
        Me.cboMau.LrKichThuocLuoi = New System.Drawing.Size(437, 133)
        Me.cboMau.Name = "cboMau"
        Me.cboMau.SelectedItem = Nothing
        Me.cboMau.Size = New System.Drawing.Size(402, 24)
        Me.cboMau.TabIndex = 32
        Me.cboMau.TabStop = False
        '
        'ptbKySo1
        '
        Me.ptbKySo1.BackgroundImage = Global.My.Resources.Resources.KhoaSo
        Me.ptbKySo1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.ptbKySo1.Location = New System.Drawing.Point(636, 5)
        Me.ptbKySo1.Name = "ptbKySo1"
        Me.ptbKySo1.Size = New System.Drawing.Size(20, 20)
        Me.ptbKySo1.TabIndex = 31
        Me.ptbKySo1.TabStop = False
        Me.ptbKySo1.Tag = ""
        Me.oToolTip.SetToolTip(Me.ptbKySo1, "Click: Ký/Huỷ ký" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+Click: Xem thông tin ký")
        '
        'lblTieuDe
        '
        Me.lblTieuDe.AutoSize = True
        Me.lblTieuDe.Font = New System.Drawing.Font("Microsoft Sans Serif", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTieuDe.Location = New System.Drawing.Point(5, 5)
        Me.lblTieuDe.Name = "lblTieuDe"
        Me.lblTieuDe.Size = New System.Drawing.Size(208, 18)
        Me.lblTieuDe.TabIndex = 0
        Me.lblTieuDe.Text = "THÔNG TIN DỰ TRÙ MÁU"
        '
        'ucHC
        '
        Me.ucHC.Dock = System.Windows.Forms.DockStyle.Top
        Me.ucHC.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ucHC.Location = New System.Drawing.Point(0, 0)
        Me.ucHC.LrHienChanBenh = False
        Me.ucHC.LrHienKhoa = False
        Me.ucHC.LrHienTheDiaChi = False
        Me.ucHC.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.ucHC.Name = "ucHC"
        Me.ucHC.Size = New System.Drawing.Size(1104, 82)
        Me.ucHC.TabIndex = 1
        '
        'frmPhieuTheoDoiTM
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1104, 611)
        Me.Controls.Add(Me.pnTruyenMau)
        Me.Controls.Add(Me.pnNutBam)
        Me.Controls.Add(Me.ucHC)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPhieuTheoDoiTM"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Phiếu theo dõi truyền máu"
        Me.pnNutBam.ResumeLayout(False)
        Me.btnInPhieu.ExPanel.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelCheck.PerformLayout()
        Me.btnInPhieu.FlowPanelSettings.ResumeLayout(False)
        Me.btnInPhieu.FlowPanelSettings.PerformLayout()
        Me.btnInPhieu.PanelFooter.ResumeLayout(False)
        Me.btnInPhieu.PanelHeader.ResumeLayout(False)
        Me.btnInPhieu.PanelHeader.PerformLayout()
        Me.btnInPhieu.PanelOptions.ResumeLayout(False)
        Me.btnInPhieu.PanelOptions.PerformLayout()
        Me.btnInPhieu.ResumeLayout(False)
        Me.pnTruyenMau.ResumeLayout(False)
        Me.pnQuariMexTruyenMau.ResumeLayout(False)
        CType(Me.dgvQuariMex, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTieuDe1.ResumeLayout(False)
        Me.pnTieuDe1.PerformLayout()
        CType(Me.ptbKySo2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnThongTinDuTru.ResumeLayout(False)
        CType(Me.dgvDuTru, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTieuDe.ResumeLayout(False)
        Me.pnTieuDe.PerformLayout()
        CType(Me.ptbKySo1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ucHC As LrHelperCore.uc_HanhChinh
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents btnTaiLai As System.Windows.Forms.Button
    Friend WithEvents lblNutBam As System.Windows.Forms.Label
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents pnTruyenMau As System.Windows.Forms.Panel
    Friend WithEvents pnQuariMexTruyenMau As System.Windows.Forms.Panel
    Friend WithEvents pnTieuDe1 As System.Windows.Forms.Panel
    Friend WithEvents lblTieuDe1 As System.Windows.Forms.Label
    Friend WithEvents pnThongTinDuTru As System.Windows.Forms.Panel
    Friend WithEvents pnTieuDe As System.Windows.Forms.Panel
    Friend WithEvents lblTrangThai As LrSystemCore.uc_DenLed
    Friend WithEvents lblAiLam As LrSystemCore.LrLinkLabel
    Friend WithEvents lblTieuDe As System.Windows.Forms.Label
    Friend WithEvents dgvQuariMex As LrSystemCore.LrDataGridView
    Friend WithEvents dgvDuTru As LrSystemCore.LrDataGridView
    Friend WithEvents chkTatCa As LrSystemCore.LrCheckBox
    Friend WithEvents chkInChiDinh As LrSystemCore.LrCheckBox
    Friend WithEvents oToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents btnKetThugalbeMex As System.Windows.Forms.Button
    Friend WithEvents chkIPInDienGiaiBenh As LrSystemCore.LrCheckBox
    Friend WithEvents chkIPInMaBenh As LrSystemCore.LrCheckBox
    Private WithEvents ptbKySo2 As System.Windows.Forms.PictureBox
    Private WithEvents ptbKySo1 As System.Windows.Forms.PictureBox
    Friend WithEvents cboMau As LrSystemCore.LrComboBox
    Friend WithEvents btnSaoChep As System.Windows.Forms.Button
    Friend WithEvents btnPhanUngHH As System.Windows.Forms.Button
End Class
