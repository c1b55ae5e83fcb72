<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLocChayLai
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmLocChayLai))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnLamMoi = New LrSystemCore.SplitButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cboDichVu = New LrSystemCore.MultiSelect()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtNgay = New CommonComponents.DateTimePickerX(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cboTrangThai = New LrSystemCore.MultiSelect()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.txttimkiem = New LrSystemCore.GridSearch()
        Me.btnCapNhat = New LrSystemCore.SplitButton()
        Me.btnThoat = New LrSystemCore.SplitButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.dtgTest = New System.Windows.Forms.DataGridView()
        Me.clChon = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.clSID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clNgayNhan = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cltenchiso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmakcb = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clHoTen = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.MultiSelect1_DataGridView = New System.Windows.Forms.DataGridView()
        Me.object_ffe88964_5133_4dd9_b8b1_2ec9b751f264 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_dece696f_b818_4f39_a532_9c0a7cd90b89 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_716dae06_f7b1_44c7_8481_d59f0d00d79c = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_426db4dd_340a_4226_8405_91d4d93eb058 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_c57e95b7_232c_4d75_b7ee_ed8054044ac9 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_58e0a3f5_fe5c_403d_be5c_2219a249a776 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_4f8f5393_39df_4427_bc9a_cf021b6f42e9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_946a7b4b_d576_49a9_89a6_7712a0303b89 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_4d753fd5_5f4e_4d74_858b_f85aaa09757a = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_776c0845_99f2_4f9a_ad50_acddbbc7d834 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_8cc87368_04a1_4483_97a1_40766f50635b = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_5ce58b07_6779_43c6_86da_acf5c9368e3d = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_1d729381_14d1_40b3_9bb0_0a378c1c20ff = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_52804b56_6342_418c_9ca4_e5d3030bc97f = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_3c796f51_e99b_49e5_bfda_68f165e03c67 = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.object_76f4a7f0_007e_41e7_9c65_f557771f8387 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_3011628f_fe7b_4221_84ae_617792e607dd = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_2a7e6292_b5ab_488e_8e3f_586b68be5300 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_5b16d8f4_718e_489a_90de_d46e90df57bc = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_96e7303a_7d4c_443c_9435_ea3db0ba85e3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.object_90f92233_17d4_42a1_95d8_be9b6edcf7df = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.dtgTest, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.MultiSelect1_DataGridView, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnLamMoi)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.cboDichVu)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.txtNgay)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.cboTrangThai)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1228, 36)
        Me.Panel1.TabIndex = 0
        '
        'btnLamMoi
        '
        Me.btnLamMoi.Image = Global.My.Resources.Resources.Refresh
        Me.btnLamMoi.Location = New System.Drawing.Point(967, 2)
        Me.btnLamMoi.Name = "btnLamMoi"
        Me.btnLamMoi.Size = New System.Drawing.Size(38, 30)
        Me.btnLamMoi.SplitButtonVisible = False
        Me.btnLamMoi.SplitImage = CType(resources.GetObject("btnLamMoi.SplitImage"), System.Drawing.Image)
        Me.btnLamMoi.TabIndex = 6
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(507, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(54, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Dịch vụ:"
        '
        'cboDichVu
        '
        Me.cboDichVu.GridSearchTargetColums = ""
        Me.cboDichVu.Location = New System.Drawing.Point(569, 4)
        Me.cboDichVu.Name = "cboDichVu"
        Me.cboDichVu.Size = New System.Drawing.Size(392, 26)
        Me.cboDichVu.TabIndex = 4
        Me.cboDichVu.Text = "Không chọn"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(196, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Trạng thái:"
        '
        'txtNgay
        '
        Me.txtNgay.Location = New System.Drawing.Point(58, 6)
        Me.txtNgay.Name = "txtNgay"
        Me.txtNgay.Size = New System.Drawing.Size(130, 22)
        Me.txtNgay.TabIndex = 2
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(7, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Ngày:"
        '
        'cboTrangThai
        '
        Me.cboTrangThai.GridSearchTargetColums = ""
        Me.cboTrangThai.Location = New System.Drawing.Point(274, 6)
        Me.cboTrangThai.Name = "cboTrangThai"
        Me.cboTrangThai.Size = New System.Drawing.Size(225, 22)
        Me.cboTrangThai.TabIndex = 0
        Me.cboTrangThai.Text = "Không chọn"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.txttimkiem)
        Me.Panel2.Controls.Add(Me.btnCapNhat)
        Me.Panel2.Controls.Add(Me.btnThoat)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 725)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(1228, 30)
        Me.Panel2.TabIndex = 1
        '
        'txttimkiem
        '
        Me.txttimkiem.BackColor = System.Drawing.SystemColors.Window
        Me.txttimkiem.DataGridView = Me.dtgTest
        Me.txttimkiem.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txttimkiem.Location = New System.Drawing.Point(5, 4)
        Me.txttimkiem.Name = "txttimkiem"
        Me.txttimkiem.Size = New System.Drawing.Size(612, 22)
        Me.txttimkiem.TabIndex = 2
        '
        'btnCapNhat
        '
        Me.btnCapNhat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnCapNhat.Image = Global.My.Resources.Resources.Done
        Me.btnCapNhat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnCapNhat.Location = New System.Drawing.Point(1017, 0)
        Me.btnCapNhat.Name = "btnCapNhat"
        Me.btnCapNhat.Size = New System.Drawing.Size(101, 30)
        Me.btnCapNhat.SplitButtonVisible = False
        Me.btnCapNhat.SplitImage = CType(resources.GetObject("btnCapNhat.SplitImage"), System.Drawing.Image)
        Me.btnCapNhat.TabIndex = 1
        Me.btnCapNhat.Text = "Cập nhật"
        Me.btnCapNhat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnThoat
        '
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(1118, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(110, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 0
        Me.btnThoat.Text = "Thoát (ESC)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.dtgTest)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(0, 36)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(1228, 689)
        Me.Panel3.TabIndex = 2
        '
        'dtgTest
        '
        Me.dtgTest.AllowUserToAddRows = False
        Me.dtgTest.AllowUserToDeleteRows = False
        Me.dtgTest.BackgroundColor = System.Drawing.Color.White
        Me.dtgTest.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgTest.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clChon, Me.clSID, Me.clNgayNhan, Me.cltenchiso, Me.clmakcb, Me.clHoTen})
        Me.dtgTest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgTest.Location = New System.Drawing.Point(0, 0)
        Me.dtgTest.Name = "dtgTest"
        Me.dtgTest.ReadOnly = True
        Me.dtgTest.RowHeadersVisible = False
        Me.dtgTest.Size = New System.Drawing.Size(1228, 689)
        Me.dtgTest.TabIndex = 0
        '
        'clChon
        '
        Me.clChon.HeaderText = ""
        Me.clChon.Name = "clChon"
        Me.clChon.ReadOnly = True
        Me.clChon.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clChon.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.clChon.Width = 30
        '
        'clSID
        '
        Me.clSID.HeaderText = "Mã bệnh phẩm"
        Me.clSID.Name = "clSID"
        Me.clSID.ReadOnly = True
        Me.clSID.Width = 150
        '
        'clNgayNhan
        '
        Me.clNgayNhan.HeaderText = "Ngày nhận BP"
        Me.clNgayNhan.Name = "clNgayNhan"
        Me.clNgayNhan.ReadOnly = True
        Me.clNgayNhan.Width = 130
        '
        'cltenchiso
        '
        Me.cltenchiso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cltenchiso.HeaderText = "Tên chỉ số"
        Me.cltenchiso.Name = "cltenchiso"
        Me.cltenchiso.ReadOnly = True
        '
        'clmakcb
        '
        Me.clmakcb.HeaderText = "Mã KCB"
        Me.clmakcb.Name = "clmakcb"
        Me.clmakcb.ReadOnly = True
        Me.clmakcb.Width = 120
        '
        'clHoTen
        '
        Me.clHoTen.HeaderText = "Họ tên"
        Me.clHoTen.Name = "clHoTen"
        Me.clHoTen.ReadOnly = True
        Me.clHoTen.Width = 200
        '
        'MultiSelect1_DataGridView
        '
        Me.MultiSelect1_DataGridView.AllowUserToAddRows = False
        Me.MultiSelect1_DataGridView.AllowUserToResizeColumns = False
        Me.MultiSelect1_DataGridView.AllowUserToResizeRows = False
        Me.MultiSelect1_DataGridView.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.MultiSelect1_DataGridView.BorderStyle = System.Windows.Forms.BorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(3)
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MultiSelect1_DataGridView.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.MultiSelect1_DataGridView.ColumnHeadersHeight = 27
        Me.MultiSelect1_DataGridView.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.MultiSelect1_DataGridView.DefaultCellStyle = DataGridViewCellStyle2
        Me.MultiSelect1_DataGridView.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MultiSelect1_DataGridView.EnableHeadersVisualStyles = False
        Me.MultiSelect1_DataGridView.Location = New System.Drawing.Point(0, 0)
        Me.MultiSelect1_DataGridView.Name = "MultiSelect1_DataGridView"
        Me.MultiSelect1_DataGridView.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.MultiSelect1_DataGridView.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.MultiSelect1_DataGridView.RowHeadersVisible = False
        Me.MultiSelect1_DataGridView.RowTemplate.DefaultCellStyle.ForeColor = System.Drawing.Color.Black
        Me.MultiSelect1_DataGridView.RowTemplate.Height = 25
        Me.MultiSelect1_DataGridView.Size = New System.Drawing.Size(250, 88)
        Me.MultiSelect1_DataGridView.TabIndex = 0
        '
        'object_ffe88964_5133_4dd9_b8b1_2ec9b751f264
        '
        Me.object_ffe88964_5133_4dd9_b8b1_2ec9b751f264.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_ffe88964_5133_4dd9_b8b1_2ec9b751f264.HeaderText = "Mở rộng"
        Me.object_ffe88964_5133_4dd9_b8b1_2ec9b751f264.Name = "object_ffe88964_5133_4dd9_b8b1_2ec9b751f264"
        Me.object_ffe88964_5133_4dd9_b8b1_2ec9b751f264.ReadOnly = True
        Me.object_ffe88964_5133_4dd9_b8b1_2ec9b751f264.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_ffe88964_5133_4dd9_b8b1_2ec9b751f264.Visible = False
        Me.object_ffe88964_5133_4dd9_b8b1_2ec9b751f264.Width = 150
        '
        'object_dece696f_b818_4f39_a532_9c0a7cd90b89
        '
        Me.object_dece696f_b818_4f39_a532_9c0a7cd90b89.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_dece696f_b818_4f39_a532_9c0a7cd90b89.HeaderText = "Diễn giải"
        Me.object_dece696f_b818_4f39_a532_9c0a7cd90b89.Name = "object_dece696f_b818_4f39_a532_9c0a7cd90b89"
        Me.object_dece696f_b818_4f39_a532_9c0a7cd90b89.ReadOnly = True
        Me.object_dece696f_b818_4f39_a532_9c0a7cd90b89.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_dece696f_b818_4f39_a532_9c0a7cd90b89.Visible = False
        Me.object_dece696f_b818_4f39_a532_9c0a7cd90b89.Width = 150
        '
        'object_716dae06_f7b1_44c7_8481_d59f0d00d79c
        '
        Me.object_716dae06_f7b1_44c7_8481_d59f0d00d79c.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_716dae06_f7b1_44c7_8481_d59f0d00d79c.HeaderText = "Hiển thị"
        Me.object_716dae06_f7b1_44c7_8481_d59f0d00d79c.Name = "object_716dae06_f7b1_44c7_8481_d59f0d00d79c"
        Me.object_716dae06_f7b1_44c7_8481_d59f0d00d79c.ReadOnly = True
        Me.object_716dae06_f7b1_44c7_8481_d59f0d00d79c.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_426db4dd_340a_4226_8405_91d4d93eb058
        '
        Me.object_426db4dd_340a_4226_8405_91d4d93eb058.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_426db4dd_340a_4226_8405_91d4d93eb058.HeaderText = "Mã"
        Me.object_426db4dd_340a_4226_8405_91d4d93eb058.Name = "object_426db4dd_340a_4226_8405_91d4d93eb058"
        Me.object_426db4dd_340a_4226_8405_91d4d93eb058.ReadOnly = True
        Me.object_426db4dd_340a_4226_8405_91d4d93eb058.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_426db4dd_340a_4226_8405_91d4d93eb058.Visible = False
        Me.object_426db4dd_340a_4226_8405_91d4d93eb058.Width = 40
        '
        'object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac
        '
        Me.object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac.HeaderText = "Mã Ex"
        Me.object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac.Name = "object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac"
        Me.object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac.ReadOnly = True
        Me.object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac.Visible = False
        Me.object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac.Width = 40
        '
        'object_c57e95b7_232c_4d75_b7ee_ed8054044ac9
        '
        Me.object_c57e95b7_232c_4d75_b7ee_ed8054044ac9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_c57e95b7_232c_4d75_b7ee_ed8054044ac9.DataPropertyName = "chon"
        Me.object_c57e95b7_232c_4d75_b7ee_ed8054044ac9.HeaderText = "Chọn"
        Me.object_c57e95b7_232c_4d75_b7ee_ed8054044ac9.Name = "object_c57e95b7_232c_4d75_b7ee_ed8054044ac9"
        Me.object_c57e95b7_232c_4d75_b7ee_ed8054044ac9.ReadOnly = True
        Me.object_c57e95b7_232c_4d75_b7ee_ed8054044ac9.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_c57e95b7_232c_4d75_b7ee_ed8054044ac9.Width = 31
        '
        'object_58e0a3f5_fe5c_403d_be5c_2219a249a776
        '
        Me.object_58e0a3f5_fe5c_403d_be5c_2219a249a776.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_58e0a3f5_fe5c_403d_be5c_2219a249a776.HeaderText = "Mở rộng"
        Me.object_58e0a3f5_fe5c_403d_be5c_2219a249a776.Name = "object_58e0a3f5_fe5c_403d_be5c_2219a249a776"
        Me.object_58e0a3f5_fe5c_403d_be5c_2219a249a776.ReadOnly = True
        Me.object_58e0a3f5_fe5c_403d_be5c_2219a249a776.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_58e0a3f5_fe5c_403d_be5c_2219a249a776.Visible = False
        Me.object_58e0a3f5_fe5c_403d_be5c_2219a249a776.Width = 150
        '
        'object_4f8f5393_39df_4427_bc9a_cf021b6f42e9
        '
        Me.object_4f8f5393_39df_4427_bc9a_cf021b6f42e9.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_4f8f5393_39df_4427_bc9a_cf021b6f42e9.HeaderText = "Diễn giải"
        Me.object_4f8f5393_39df_4427_bc9a_cf021b6f42e9.Name = "object_4f8f5393_39df_4427_bc9a_cf021b6f42e9"
        Me.object_4f8f5393_39df_4427_bc9a_cf021b6f42e9.ReadOnly = True
        Me.object_4f8f5393_39df_4427_bc9a_cf021b6f42e9.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_4f8f5393_39df_4427_bc9a_cf021b6f42e9.Visible = False
        Me.object_4f8f5393_39df_4427_bc9a_cf021b6f42e9.Width = 150
        '
        'object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52
        '
        Me.object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52.HeaderText = "Hiển thị"
        Me.object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52.Name = "object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52"
        Me.object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52.ReadOnly = True
        Me.object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_946a7b4b_d576_49a9_89a6_7712a0303b89
        '
        Me.object_946a7b4b_d576_49a9_89a6_7712a0303b89.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_946a7b4b_d576_49a9_89a6_7712a0303b89.HeaderText = "Mã"
        Me.object_946a7b4b_d576_49a9_89a6_7712a0303b89.Name = "object_946a7b4b_d576_49a9_89a6_7712a0303b89"
        Me.object_946a7b4b_d576_49a9_89a6_7712a0303b89.ReadOnly = True
        Me.object_946a7b4b_d576_49a9_89a6_7712a0303b89.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_946a7b4b_d576_49a9_89a6_7712a0303b89.Visible = False
        Me.object_946a7b4b_d576_49a9_89a6_7712a0303b89.Width = 40
        '
        'object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7
        '
        Me.object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7.HeaderText = "Mã Ex"
        Me.object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7.Name = "object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7"
        Me.object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7.ReadOnly = True
        Me.object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7.Visible = False
        Me.object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7.Width = 40
        '
        'object_4d753fd5_5f4e_4d74_858b_f85aaa09757a
        '
        Me.object_4d753fd5_5f4e_4d74_858b_f85aaa09757a.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_4d753fd5_5f4e_4d74_858b_f85aaa09757a.DataPropertyName = "chon"
        Me.object_4d753fd5_5f4e_4d74_858b_f85aaa09757a.HeaderText = "Chọn"
        Me.object_4d753fd5_5f4e_4d74_858b_f85aaa09757a.Name = "object_4d753fd5_5f4e_4d74_858b_f85aaa09757a"
        Me.object_4d753fd5_5f4e_4d74_858b_f85aaa09757a.ReadOnly = True
        Me.object_4d753fd5_5f4e_4d74_858b_f85aaa09757a.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_4d753fd5_5f4e_4d74_858b_f85aaa09757a.Width = 31
        '
        'object_776c0845_99f2_4f9a_ad50_acddbbc7d834
        '
        Me.object_776c0845_99f2_4f9a_ad50_acddbbc7d834.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_776c0845_99f2_4f9a_ad50_acddbbc7d834.HeaderText = "Mở rộng"
        Me.object_776c0845_99f2_4f9a_ad50_acddbbc7d834.Name = "object_776c0845_99f2_4f9a_ad50_acddbbc7d834"
        Me.object_776c0845_99f2_4f9a_ad50_acddbbc7d834.ReadOnly = True
        Me.object_776c0845_99f2_4f9a_ad50_acddbbc7d834.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_776c0845_99f2_4f9a_ad50_acddbbc7d834.Visible = False
        Me.object_776c0845_99f2_4f9a_ad50_acddbbc7d834.Width = 150
        '
        'object_8cc87368_04a1_4483_97a1_40766f50635b
        '
        Me.object_8cc87368_04a1_4483_97a1_40766f50635b.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_8cc87368_04a1_4483_97a1_40766f50635b.HeaderText = "Diễn giải"
        Me.object_8cc87368_04a1_4483_97a1_40766f50635b.Name = "object_8cc87368_04a1_4483_97a1_40766f50635b"
        Me.object_8cc87368_04a1_4483_97a1_40766f50635b.ReadOnly = True
        Me.object_8cc87368_04a1_4483_97a1_40766f50635b.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_8cc87368_04a1_4483_97a1_40766f50635b.Visible = False
        Me.object_8cc87368_04a1_4483_97a1_40766f50635b.Width = 150
        '
        'object_5ce58b07_6779_43c6_86da_acf5c9368e3d
        '
        Me.object_5ce58b07_6779_43c6_86da_acf5c9368e3d.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_5ce58b07_6779_43c6_86da_acf5c9368e3d.HeaderText = "Hiển thị"
        Me.object_5ce58b07_6779_43c6_86da_acf5c9368e3d.Name = "object_5ce58b07_6779_43c6_86da_acf5c9368e3d"
        Me.object_5ce58b07_6779_43c6_86da_acf5c9368e3d.ReadOnly = True
        Me.object_5ce58b07_6779_43c6_86da_acf5c9368e3d.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_1d729381_14d1_40b3_9bb0_0a378c1c20ff
        '
        Me.object_1d729381_14d1_40b3_9bb0_0a378c1c20ff.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_1d729381_14d1_40b3_9bb0_0a378c1c20ff.HeaderText = "Mã"
        Me.object_1d729381_14d1_40b3_9bb0_0a378c1c20ff.Name = "object_1d729381_14d1_40b3_9bb0_0a378c1c20ff"
        Me.object_1d729381_14d1_40b3_9bb0_0a378c1c20ff.ReadOnly = True
        Me.object_1d729381_14d1_40b3_9bb0_0a378c1c20ff.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_1d729381_14d1_40b3_9bb0_0a378c1c20ff.Visible = False
        Me.object_1d729381_14d1_40b3_9bb0_0a378c1c20ff.Width = 40
        '
        'object_52804b56_6342_418c_9ca4_e5d3030bc97f
        '
        Me.object_52804b56_6342_418c_9ca4_e5d3030bc97f.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_52804b56_6342_418c_9ca4_e5d3030bc97f.HeaderText = "Mã Ex"
        Me.object_52804b56_6342_418c_9ca4_e5d3030bc97f.Name = "object_52804b56_6342_418c_9ca4_e5d3030bc97f"
        Me.object_52804b56_6342_418c_9ca4_e5d3030bc97f.ReadOnly = True
        Me.object_52804b56_6342_418c_9ca4_e5d3030bc97f.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_52804b56_6342_418c_9ca4_e5d3030bc97f.Visible = False
        Me.object_52804b56_6342_418c_9ca4_e5d3030bc97f.Width = 40
        '
        'object_3c796f51_e99b_49e5_bfda_68f165e03c67
        '
        Me.object_3c796f51_e99b_49e5_bfda_68f165e03c67.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_3c796f51_e99b_49e5_bfda_68f165e03c67.DataPropertyName = "chon"
        Me.object_3c796f51_e99b_49e5_bfda_68f165e03c67.HeaderText = "Chọn"
        Me.object_3c796f51_e99b_49e5_bfda_68f165e03c67.Name = "object_3c796f51_e99b_49e5_bfda_68f165e03c67"
        Me.object_3c796f51_e99b_49e5_bfda_68f165e03c67.ReadOnly = True
        Me.object_3c796f51_e99b_49e5_bfda_68f165e03c67.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_3c796f51_e99b_49e5_bfda_68f165e03c67.Width = 31
        '
        'object_76f4a7f0_007e_41e7_9c65_f557771f8387
        '
        Me.object_76f4a7f0_007e_41e7_9c65_f557771f8387.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_76f4a7f0_007e_41e7_9c65_f557771f8387.HeaderText = "Mở rộng"
        Me.object_76f4a7f0_007e_41e7_9c65_f557771f8387.Name = "object_76f4a7f0_007e_41e7_9c65_f557771f8387"
        Me.object_76f4a7f0_007e_41e7_9c65_f557771f8387.ReadOnly = True
        Me.object_76f4a7f0_007e_41e7_9c65_f557771f8387.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_76f4a7f0_007e_41e7_9c65_f557771f8387.Visible = False
        Me.object_76f4a7f0_007e_41e7_9c65_f557771f8387.Width = 150
        '
        'object_3011628f_fe7b_4221_84ae_617792e607dd
        '
        Me.object_3011628f_fe7b_4221_84ae_617792e607dd.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_3011628f_fe7b_4221_84ae_617792e607dd.HeaderText = "Diễn giải"
        Me.object_3011628f_fe7b_4221_84ae_617792e607dd.Name = "object_3011628f_fe7b_4221_84ae_617792e607dd"
        Me.object_3011628f_fe7b_4221_84ae_617792e607dd.ReadOnly = True
        Me.object_3011628f_fe7b_4221_84ae_617792e607dd.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_3011628f_fe7b_4221_84ae_617792e607dd.Visible = False
        Me.object_3011628f_fe7b_4221_84ae_617792e607dd.Width = 150
        '
        'object_2a7e6292_b5ab_488e_8e3f_586b68be5300
        '
        Me.object_2a7e6292_b5ab_488e_8e3f_586b68be5300.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.object_2a7e6292_b5ab_488e_8e3f_586b68be5300.HeaderText = "Hiển thị"
        Me.object_2a7e6292_b5ab_488e_8e3f_586b68be5300.Name = "object_2a7e6292_b5ab_488e_8e3f_586b68be5300"
        Me.object_2a7e6292_b5ab_488e_8e3f_586b68be5300.ReadOnly = True
        Me.object_2a7e6292_b5ab_488e_8e3f_586b68be5300.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'object_5b16d8f4_718e_489a_90de_d46e90df57bc
        '
        Me.object_5b16d8f4_718e_489a_90de_d46e90df57bc.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_5b16d8f4_718e_489a_90de_d46e90df57bc.HeaderText = "Mã"
        Me.object_5b16d8f4_718e_489a_90de_d46e90df57bc.Name = "object_5b16d8f4_718e_489a_90de_d46e90df57bc"
        Me.object_5b16d8f4_718e_489a_90de_d46e90df57bc.ReadOnly = True
        Me.object_5b16d8f4_718e_489a_90de_d46e90df57bc.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_5b16d8f4_718e_489a_90de_d46e90df57bc.Visible = False
        Me.object_5b16d8f4_718e_489a_90de_d46e90df57bc.Width = 40
        '
        'object_96e7303a_7d4c_443c_9435_ea3db0ba85e3
        '
        Me.object_96e7303a_7d4c_443c_9435_ea3db0ba85e3.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_96e7303a_7d4c_443c_9435_ea3db0ba85e3.HeaderText = "Mã Ex"
        Me.object_96e7303a_7d4c_443c_9435_ea3db0ba85e3.Name = "object_96e7303a_7d4c_443c_9435_ea3db0ba85e3"
        Me.object_96e7303a_7d4c_443c_9435_ea3db0ba85e3.ReadOnly = True
        Me.object_96e7303a_7d4c_443c_9435_ea3db0ba85e3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.object_96e7303a_7d4c_443c_9435_ea3db0ba85e3.Visible = False
        Me.object_96e7303a_7d4c_443c_9435_ea3db0ba85e3.Width = 40
        '
        'object_90f92233_17d4_42a1_95d8_be9b6edcf7df
        '
        Me.object_90f92233_17d4_42a1_95d8_be9b6edcf7df.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.object_90f92233_17d4_42a1_95d8_be9b6edcf7df.DataPropertyName = "chon"
        Me.object_90f92233_17d4_42a1_95d8_be9b6edcf7df.HeaderText = "Chọn"
        Me.object_90f92233_17d4_42a1_95d8_be9b6edcf7df.Name = "object_90f92233_17d4_42a1_95d8_be9b6edcf7df"
        Me.object_90f92233_17d4_42a1_95d8_be9b6edcf7df.ReadOnly = True
        Me.object_90f92233_17d4_42a1_95d8_be9b6edcf7df.ToolTipText = "Chọn / Bỏ chọn tất cả"
        Me.object_90f92233_17d4_42a1_95d8_be9b6edcf7df.Width = 31
        '
        'frmLocChayLai
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1228, 755)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmLocChayLai"
        Me.Text = "Lọc xét nghiệm chạy lại"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        CType(Me.dtgTest, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.MultiSelect1_DataGridView, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents btnThoat As LrSystemCore.SplitButton
    Friend WithEvents btnCapNhat As LrSystemCore.SplitButton
    Friend WithEvents txtNgay As CommonComponents.DateTimePickerX
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTrangThai As LrSystemCore.MultiSelect
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents object_ffe88964_5133_4dd9_b8b1_2ec9b751f264 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_dece696f_b818_4f39_a532_9c0a7cd90b89 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_716dae06_f7b1_44c7_8481_d59f0d00d79c As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_426db4dd_340a_4226_8405_91d4d93eb058 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_3230342f_cf06_4ca8_b6a2_9b2cf642fbac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_c57e95b7_232c_4d75_b7ee_ed8054044ac9 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_58e0a3f5_fe5c_403d_be5c_2219a249a776 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_4f8f5393_39df_4427_bc9a_cf021b6f42e9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_a6d9e972_7760_41b3_9d73_5d1aa4b34a52 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_946a7b4b_d576_49a9_89a6_7712a0303b89 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_56bc6cf4_1529_4eaf_ae5b_84d737168cd7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_4d753fd5_5f4e_4d74_858b_f85aaa09757a As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_776c0845_99f2_4f9a_ad50_acddbbc7d834 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_8cc87368_04a1_4483_97a1_40766f50635b As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_5ce58b07_6779_43c6_86da_acf5c9368e3d As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_1d729381_14d1_40b3_9bb0_0a378c1c20ff As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_52804b56_6342_418c_9ca4_e5d3030bc97f As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_3c796f51_e99b_49e5_bfda_68f165e03c67 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents MultiSelect1_DataGridView As System.Windows.Forms.DataGridView
    Friend WithEvents object_76f4a7f0_007e_41e7_9c65_f557771f8387 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_3011628f_fe7b_4221_84ae_617792e607dd As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_2a7e6292_b5ab_488e_8e3f_586b68be5300 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_5b16d8f4_718e_489a_90de_d46e90df57bc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_96e7303a_7d4c_443c_9435_ea3db0ba85e3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_90f92233_17d4_42a1_95d8_be9b6edcf7df As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cboDichVu As LrSystemCore.MultiSelect
    Friend WithEvents btnLamMoi As LrSystemCore.SplitButton
    Friend WithEvents dtgTest As System.Windows.Forms.DataGridView
    Friend WithEvents clChon As DataGridViewCheckBoxColumn
    Friend WithEvents clSID As DataGridViewTextBoxColumn
    Friend WithEvents clNgayNhan As DataGridViewTextBoxColumn
    Friend WithEvents cltenchiso As DataGridViewTextBoxColumn
    Friend WithEvents clmakcb As DataGridViewTextBoxColumn
    Friend WithEvents clHoTen As DataGridViewTextBoxColumn
    Friend WithEvents txttimkiem As LrSystemCore.GridSearch
End Class
