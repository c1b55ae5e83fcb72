<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMayPTTT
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
        Me.dtgmahh = New System.Windows.Forms.DataGridView()
        Me.chkgchond = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.txtgtenhh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmaview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgtenbhyt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmahh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsmahh = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuCacDichVuApChoCacMay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDichVuApChoCacMay = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtginstrumentid = New System.Windows.Forms.DataGridView()
        Me.chkgchonm = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.txtgmamay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgInsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgInstrumentID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btngKenh = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.cmsinstrumentid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuApMayChoCacMay = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXoaCaiDatMay = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtgmaphong = New System.Windows.Forms.DataGridView()
        Me.txtgsophong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgtenphong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmaphong = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgtenkhoa = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgpmakk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsmaphong = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuApPhongChoCacPhong = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXoaCaiDatPhong = New System.Windows.Forms.ToolStripMenuItem()
        Me.dtgmakk = New System.Windows.Forms.DataGridView()
        Me.txtgmahis = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgtenkk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmakk = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cmsmakk = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuApKhoaChoCacKhoa = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuXoaCaiDatKhoa = New System.Windows.Forms.ToolStripMenuItem()
        Me.panLienQuan = New System.Windows.Forms.Panel()
        Me.panmahh = New System.Windows.Forms.Panel()
        Me.chkmahh = New System.Windows.Forms.CheckBox()
        Me.txtmahh = New LrSystemCore.SearchBox()
        Me.splSplitter2 = New System.Windows.Forms.Splitter()
        Me.panButton = New System.Windows.Forms.Panel()
        Me.btnKenh = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.pandtginstrumentid = New System.Windows.Forms.Panel()
        Me.chkinstrumentid = New System.Windows.Forms.CheckBox()
        Me.txtinstrumentid = New LrSystemCore.SearchBox()
        Me.txtmaphong = New LrSystemCore.SearchBox()
        Me.txtmakk = New LrSystemCore.SearchBox()
        Me.splSplitter1 = New System.Windows.Forms.Splitter()
        Me.tabKhoaPhong = New System.Windows.Forms.TabControl()
        Me.tapKhoa = New System.Windows.Forms.TabPage()
        Me.tapPhong = New System.Windows.Forms.TabPage()
        CType(Me.dtgmahh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsmahh.SuspendLayout()
        CType(Me.dtginstrumentid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsinstrumentid.SuspendLayout()
        CType(Me.dtgmaphong, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsmaphong.SuspendLayout()
        CType(Me.dtgmakk, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsmakk.SuspendLayout()
        Me.panLienQuan.SuspendLayout()
        Me.panmahh.SuspendLayout()
        Me.panButton.SuspendLayout()
        Me.pandtginstrumentid.SuspendLayout()
        Me.tabKhoaPhong.SuspendLayout()
        Me.tapKhoa.SuspendLayout()
        Me.tapPhong.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtgmahh
        '
        Me.dtgmahh.AllowUserToAddRows = False
        Me.dtgmahh.AllowUserToDeleteRows = False
        Me.dtgmahh.AllowUserToResizeColumns = False
        Me.dtgmahh.AllowUserToResizeRows = False
        Me.dtgmahh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgmahh.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgmahh.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkgchond, Me.txtgtenhh, Me.txtgmaview, Me.txtgtenbhyt, Me.txtgmahh})
        Me.dtgmahh.ContextMenuStrip = Me.cmsmahh
        Me.dtgmahh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgmahh.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgmahh.Location = New System.Drawing.Point(0, 22)
        Me.dtgmahh.Margin = New System.Windows.Forms.Padding(4)
        Me.dtgmahh.MultiSelect = False
        Me.dtgmahh.Name = "dtgmahh"
        Me.dtgmahh.RowHeadersVisible = False
        Me.dtgmahh.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgmahh.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgmahh.Size = New System.Drawing.Size(254, 72)
        Me.dtgmahh.TabIndex = 1
        '
        'chkgchond
        '
        Me.chkgchond.DataPropertyName = "chon"
        Me.chkgchond.Frozen = True
        Me.chkgchond.HeaderText = ""
        Me.chkgchond.Name = "chkgchond"
        Me.chkgchond.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        '
        'txtgtenhh
        '
        Me.txtgtenhh.DataPropertyName = "tenhh"
        Me.txtgtenhh.HeaderText = "Tên phẫu thuật, thủ thuật"
        Me.txtgtenhh.Name = "txtgtenhh"
        Me.txtgtenhh.ReadOnly = True
        Me.txtgtenhh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgtenhh.Width = 38
        '
        'txtgmaview
        '
        Me.txtgmaview.DataPropertyName = "maview"
        Me.txtgmaview.HeaderText = "Mã view"
        Me.txtgmaview.Name = "txtgmaview"
        Me.txtgmaview.ReadOnly = True
        Me.txtgmaview.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgtenbhyt
        '
        Me.txtgtenbhyt.DataPropertyName = "tenbhyt"
        Me.txtgtenbhyt.HeaderText = "Tên bảo hiểm y tế"
        Me.txtgtenbhyt.Name = "txtgtenbhyt"
        Me.txtgtenbhyt.ReadOnly = True
        Me.txtgtenbhyt.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgtenbhyt.Width = 38
        '
        'txtgmahh
        '
        Me.txtgmahh.DataPropertyName = "mahh"
        Me.txtgmahh.HeaderText = "Mã"
        Me.txtgmahh.Name = "txtgmahh"
        Me.txtgmahh.ReadOnly = True
        Me.txtgmahh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cmsmahh
        '
        Me.cmsmahh.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCacDichVuApChoCacMay, Me.mnuDichVuApChoCacMay})
        Me.cmsmahh.Name = "ContextMenuStrip1"
        Me.cmsmahh.Size = New System.Drawing.Size(353, 48)
        '
        'mnuCacDichVuApChoCacMay
        '
        Me.mnuCacDichVuApChoCacMay.Name = "mnuCacDichVuApChoCacMay"
        Me.mnuCacDichVuApChoCacMay.Size = New System.Drawing.Size(352, 22)
        Me.mnuCacDichVuApChoCacMay.Text = "Áp các dịch vụ đang chọn cho các máy đang chọn"
        '
        'mnuDichVuApChoCacMay
        '
        Me.mnuDichVuApChoCacMay.Name = "mnuDichVuApChoCacMay"
        Me.mnuDichVuApChoCacMay.Size = New System.Drawing.Size(352, 22)
        Me.mnuDichVuApChoCacMay.Text = "Áp dịch vụ chọn đang đứng cho các máy đang chọn"
        '
        'dtginstrumentid
        '
        Me.dtginstrumentid.AllowUserToAddRows = False
        Me.dtginstrumentid.AllowUserToDeleteRows = False
        Me.dtginstrumentid.AllowUserToResizeColumns = False
        Me.dtginstrumentid.AllowUserToResizeRows = False
        Me.dtginstrumentid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtginstrumentid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtginstrumentid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.chkgchonm, Me.txtgmamay, Me.txtgInsName, Me.txtgInstrumentID, Me.btngKenh})
        Me.dtginstrumentid.ContextMenuStrip = Me.cmsinstrumentid
        Me.dtginstrumentid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtginstrumentid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtginstrumentid.Location = New System.Drawing.Point(0, 22)
        Me.dtginstrumentid.Margin = New System.Windows.Forms.Padding(4)
        Me.dtginstrumentid.MultiSelect = False
        Me.dtginstrumentid.Name = "dtginstrumentid"
        Me.dtginstrumentid.RowHeadersVisible = False
        Me.dtginstrumentid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtginstrumentid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtginstrumentid.Size = New System.Drawing.Size(254, 404)
        Me.dtginstrumentid.TabIndex = 1
        '
        'chkgchonm
        '
        Me.chkgchonm.DataPropertyName = "chon"
        Me.chkgchonm.Frozen = True
        Me.chkgchonm.HeaderText = ""
        Me.chkgchonm.Name = "chkgchonm"
        Me.chkgchonm.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.chkgchonm.ToolTipText = "Chọn/Bỏ chọn"
        Me.chkgchonm.Width = 25
        '
        'txtgmamay
        '
        Me.txtgmamay.DataPropertyName = "mamay"
        Me.txtgmamay.HeaderText = "Mã máy"
        Me.txtgmamay.Name = "txtgmamay"
        Me.txtgmamay.ReadOnly = True
        Me.txtgmamay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgmamay.Width = 150
        '
        'txtgInsName
        '
        Me.txtgInsName.DataPropertyName = "InsName"
        Me.txtgInsName.HeaderText = "Tên máy"
        Me.txtgInsName.Name = "txtgInsName"
        Me.txtgInsName.ReadOnly = True
        Me.txtgInsName.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgInsName.Width = 300
        '
        'txtgInstrumentID
        '
        Me.txtgInstrumentID.DataPropertyName = "InstrumentID"
        Me.txtgInstrumentID.HeaderText = "Mã"
        Me.txtgInstrumentID.Name = "txtgInstrumentID"
        Me.txtgInstrumentID.ReadOnly = True
        Me.txtgInstrumentID.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'btngKenh
        '
        Me.btngKenh.DataPropertyName = "sokenh"
        Me.btngKenh.HeaderText = "Kênh"
        Me.btngKenh.Name = "btngKenh"
        Me.btngKenh.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.btngKenh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        '
        'cmsinstrumentid
        '
        Me.cmsinstrumentid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuApMayChoCacMay, Me.mnuXoaCaiDatMay})
        Me.cmsinstrumentid.Name = "cmsinstrumentid"
        Me.cmsinstrumentid.Size = New System.Drawing.Size(283, 48)
        '
        'mnuApMayChoCacMay
        '
        Me.mnuApMayChoCacMay.Name = "mnuApMayChoCacMay"
        Me.mnuApMayChoCacMay.Size = New System.Drawing.Size(282, 22)
        Me.mnuApMayChoCacMay.Text = "Áp máy đang đứng cho các máy ..."
        '
        'mnuXoaCaiDatMay
        '
        Me.mnuXoaCaiDatMay.Name = "mnuXoaCaiDatMay"
        Me.mnuXoaCaiDatMay.Size = New System.Drawing.Size(282, 22)
        Me.mnuXoaCaiDatMay.Text = "Xóa hết các cài đặt của máy đang đứng"
        '
        'dtgmaphong
        '
        Me.dtgmaphong.AllowUserToAddRows = False
        Me.dtgmaphong.AllowUserToDeleteRows = False
        Me.dtgmaphong.AllowUserToResizeColumns = False
        Me.dtgmaphong.AllowUserToResizeRows = False
        Me.dtgmaphong.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgmaphong.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgmaphong.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtgsophong, Me.txtgtenphong, Me.txtgmaphong, Me.txtgtenkhoa, Me.txtgpmakk})
        Me.dtgmaphong.ContextMenuStrip = Me.cmsmaphong
        Me.dtgmaphong.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgmaphong.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgmaphong.Location = New System.Drawing.Point(0, 22)
        Me.dtgmaphong.Margin = New System.Windows.Forms.Padding(4)
        Me.dtgmaphong.MultiSelect = False
        Me.dtgmaphong.Name = "dtgmaphong"
        Me.dtgmaphong.RowHeadersVisible = False
        Me.dtgmaphong.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgmaphong.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgmaphong.Size = New System.Drawing.Size(513, 504)
        Me.dtgmaphong.TabIndex = 1
        '
        'txtgsophong
        '
        Me.txtgsophong.DataPropertyName = "sophong"
        Me.txtgsophong.HeaderText = "Mã phòng"
        Me.txtgsophong.Name = "txtgsophong"
        Me.txtgsophong.ReadOnly = True
        Me.txtgsophong.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgtenphong
        '
        Me.txtgtenphong.DataPropertyName = "tenphong"
        Me.txtgtenphong.HeaderText = "Tên phòng"
        Me.txtgtenphong.Name = "txtgtenphong"
        Me.txtgtenphong.ReadOnly = True
        Me.txtgtenphong.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgmaphong
        '
        Me.txtgmaphong.DataPropertyName = "maphong"
        Me.txtgmaphong.HeaderText = "Mã"
        Me.txtgmaphong.Name = "txtgmaphong"
        Me.txtgmaphong.ReadOnly = True
        Me.txtgmaphong.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgtenkhoa
        '
        Me.txtgtenkhoa.DataPropertyName = "tenkk"
        Me.txtgtenkhoa.HeaderText = "Tên khoa"
        Me.txtgtenkhoa.Name = "txtgtenkhoa"
        Me.txtgtenkhoa.ReadOnly = True
        Me.txtgtenkhoa.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgpmakk
        '
        Me.txtgpmakk.DataPropertyName = "makk"
        Me.txtgpmakk.HeaderText = "Mã khoa"
        Me.txtgpmakk.Name = "txtgpmakk"
        Me.txtgpmakk.ReadOnly = True
        Me.txtgpmakk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cmsmaphong
        '
        Me.cmsmaphong.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuApPhongChoCacPhong, Me.mnuXoaCaiDatPhong})
        Me.cmsmaphong.Name = "cmsmaphong"
        Me.cmsmaphong.Size = New System.Drawing.Size(295, 48)
        '
        'mnuApPhongChoCacPhong
        '
        Me.mnuApPhongChoCacPhong.Name = "mnuApPhongChoCacPhong"
        Me.mnuApPhongChoCacPhong.Size = New System.Drawing.Size(294, 22)
        Me.mnuApPhongChoCacPhong.Text = "Áp phòng đang đứng cho các phòng ..."
        '
        'mnuXoaCaiDatPhong
        '
        Me.mnuXoaCaiDatPhong.Name = "mnuXoaCaiDatPhong"
        Me.mnuXoaCaiDatPhong.Size = New System.Drawing.Size(294, 22)
        Me.mnuXoaCaiDatPhong.Text = "Xóa hết các cài đặt của phong đang đứng"
        '
        'dtgmakk
        '
        Me.dtgmakk.AllowUserToAddRows = False
        Me.dtgmakk.AllowUserToDeleteRows = False
        Me.dtgmakk.AllowUserToResizeColumns = False
        Me.dtgmakk.AllowUserToResizeRows = False
        Me.dtgmakk.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgmakk.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgmakk.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtgmahis, Me.txtgtenkk, Me.txtgmakk})
        Me.dtgmakk.ContextMenuStrip = Me.cmsmakk
        Me.dtgmakk.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgmakk.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgmakk.Location = New System.Drawing.Point(0, 22)
        Me.dtgmakk.Margin = New System.Windows.Forms.Padding(4)
        Me.dtgmakk.MultiSelect = False
        Me.dtgmakk.Name = "dtgmakk"
        Me.dtgmakk.RowHeadersVisible = False
        Me.dtgmakk.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgmakk.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgmakk.Size = New System.Drawing.Size(513, 504)
        Me.dtgmakk.TabIndex = 1
        '
        'txtgmahis
        '
        Me.txtgmahis.DataPropertyName = "mahis"
        Me.txtgmahis.HeaderText = "Mã khoa"
        Me.txtgmahis.Name = "txtgmahis"
        Me.txtgmahis.ReadOnly = True
        Me.txtgmahis.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgtenkk
        '
        Me.txtgtenkk.DataPropertyName = "tenkk"
        Me.txtgtenkk.HeaderText = "Tên khoa"
        Me.txtgtenkk.Name = "txtgtenkk"
        Me.txtgtenkk.ReadOnly = True
        Me.txtgtenkk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgmakk
        '
        Me.txtgmakk.DataPropertyName = "makk"
        Me.txtgmakk.HeaderText = "Mã"
        Me.txtgmakk.Name = "txtgmakk"
        Me.txtgmakk.ReadOnly = True
        Me.txtgmakk.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'cmsmakk
        '
        Me.cmsmakk.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuApKhoaChoCacKhoa, Me.mnuXoaCaiDatKhoa})
        Me.cmsmakk.Name = "cmsmakk"
        Me.cmsmakk.Size = New System.Drawing.Size(286, 48)
        '
        'mnuApKhoaChoCacKhoa
        '
        Me.mnuApKhoaChoCacKhoa.Name = "mnuApKhoaChoCacKhoa"
        Me.mnuApKhoaChoCacKhoa.Size = New System.Drawing.Size(285, 22)
        Me.mnuApKhoaChoCacKhoa.Text = "Áp khoa đang đứng cho các khoa ..."
        '
        'mnuXoaCaiDatKhoa
        '
        Me.mnuXoaCaiDatKhoa.Name = "mnuXoaCaiDatKhoa"
        Me.mnuXoaCaiDatKhoa.Size = New System.Drawing.Size(285, 22)
        Me.mnuXoaCaiDatKhoa.Text = "Xóa hết các cài đặt của khoa đang đứng"
        '
        'panLienQuan
        '
        Me.panLienQuan.Controls.Add(Me.panmahh)
        Me.panLienQuan.Controls.Add(Me.splSplitter2)
        Me.panLienQuan.Controls.Add(Me.panButton)
        Me.panLienQuan.Controls.Add(Me.pandtginstrumentid)
        Me.panLienQuan.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panLienQuan.Location = New System.Drawing.Point(527, 3)
        Me.panLienQuan.Margin = New System.Windows.Forms.Padding(4)
        Me.panLienQuan.Name = "panLienQuan"
        Me.panLienQuan.Size = New System.Drawing.Size(254, 555)
        Me.panLienQuan.TabIndex = 1
        '
        'panmahh
        '
        Me.panmahh.Controls.Add(Me.chkmahh)
        Me.panmahh.Controls.Add(Me.dtgmahh)
        Me.panmahh.Controls.Add(Me.txtmahh)
        Me.panmahh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panmahh.Location = New System.Drawing.Point(0, 429)
        Me.panmahh.Name = "panmahh"
        Me.panmahh.Size = New System.Drawing.Size(254, 94)
        Me.panmahh.TabIndex = 1
        '
        'chkmahh
        '
        Me.chkmahh.AutoSize = True
        Me.chkmahh.Location = New System.Drawing.Point(0, 0)
        Me.chkmahh.Name = "chkmahh"
        Me.chkmahh.Size = New System.Drawing.Size(15, 14)
        Me.chkmahh.TabIndex = 0
        Me.chkmahh.UseVisualStyleBackColor = True
        '
        'txtmahh
        '
        Me.txtmahh.BackColor = System.Drawing.SystemColors.Window
        Me.txtmahh.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtmahh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtmahh.Location = New System.Drawing.Point(0, 0)
        Me.txtmahh.Name = "txtmahh"
        Me.txtmahh.Size = New System.Drawing.Size(254, 22)
        Me.txtmahh.TabIndex = 0
        '
        'splSplitter2
        '
        Me.splSplitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.splSplitter2.Location = New System.Drawing.Point(0, 426)
        Me.splSplitter2.Name = "splSplitter2"
        Me.splSplitter2.Size = New System.Drawing.Size(254, 3)
        Me.splSplitter2.TabIndex = 7
        Me.splSplitter2.TabStop = False
        '
        'panButton
        '
        Me.panButton.Controls.Add(Me.btnKenh)
        Me.panButton.Controls.Add(Me.btnClose)
        Me.panButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panButton.Location = New System.Drawing.Point(0, 523)
        Me.panButton.Margin = New System.Windows.Forms.Padding(4)
        Me.panButton.Name = "panButton"
        Me.panButton.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.panButton.Size = New System.Drawing.Size(254, 32)
        Me.panButton.TabIndex = 2
        '
        'btnKenh
        '
        Me.btnKenh.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnKenh.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnKenh.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnKenh.Image = Global.My.Resources.Resources.pngFolderAdd
        Me.btnKenh.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnKenh.Location = New System.Drawing.Point(0, 3)
        Me.btnKenh.Name = "btnKenh"
        Me.btnKenh.Size = New System.Drawing.Size(179, 29)
        Me.btnKenh.TabIndex = 2
        Me.btnKenh.Text = "Khai báo kênh theo máy"
        Me.btnKenh.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnKenh.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = Global.My.Resources.Resources.Thoat
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(148, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 29)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "&Thoát (Esc)"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'pandtginstrumentid
        '
        Me.pandtginstrumentid.Controls.Add(Me.chkinstrumentid)
        Me.pandtginstrumentid.Controls.Add(Me.dtginstrumentid)
        Me.pandtginstrumentid.Controls.Add(Me.txtinstrumentid)
        Me.pandtginstrumentid.Dock = System.Windows.Forms.DockStyle.Top
        Me.pandtginstrumentid.Location = New System.Drawing.Point(0, 0)
        Me.pandtginstrumentid.Name = "pandtginstrumentid"
        Me.pandtginstrumentid.Size = New System.Drawing.Size(254, 426)
        Me.pandtginstrumentid.TabIndex = 0
        '
        'chkinstrumentid
        '
        Me.chkinstrumentid.AutoSize = True
        Me.chkinstrumentid.Location = New System.Drawing.Point(0, 0)
        Me.chkinstrumentid.Name = "chkinstrumentid"
        Me.chkinstrumentid.Size = New System.Drawing.Size(15, 14)
        Me.chkinstrumentid.TabIndex = 0
        Me.chkinstrumentid.UseVisualStyleBackColor = True
        '
        'txtinstrumentid
        '
        Me.txtinstrumentid.BackColor = System.Drawing.SystemColors.Window
        Me.txtinstrumentid.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtinstrumentid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtinstrumentid.Location = New System.Drawing.Point(0, 0)
        Me.txtinstrumentid.Name = "txtinstrumentid"
        Me.txtinstrumentid.Size = New System.Drawing.Size(254, 22)
        Me.txtinstrumentid.TabIndex = 0
        '
        'txtmaphong
        '
        Me.txtmaphong.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.txtmaphong.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtmaphong.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtmaphong.Location = New System.Drawing.Point(0, 0)
        Me.txtmaphong.Name = "txtmaphong"
        Me.txtmaphong.Size = New System.Drawing.Size(513, 22)
        Me.txtmaphong.TabIndex = 0
        '
        'txtmakk
        '
        Me.txtmakk.BackColor = System.Drawing.Color.FromArgb(CType(CType(252, Byte), Integer), CType(CType(250, Byte), Integer), CType(CType(173, Byte), Integer))
        Me.txtmakk.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtmakk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtmakk.Location = New System.Drawing.Point(0, 0)
        Me.txtmakk.Name = "txtmakk"
        Me.txtmakk.Size = New System.Drawing.Size(513, 22)
        Me.txtmakk.TabIndex = 0
        '
        'splSplitter1
        '
        Me.splSplitter1.Location = New System.Drawing.Point(524, 3)
        Me.splSplitter1.Name = "splSplitter1"
        Me.splSplitter1.Size = New System.Drawing.Size(3, 555)
        Me.splSplitter1.TabIndex = 2
        Me.splSplitter1.TabStop = False
        '
        'tabKhoaPhong
        '
        Me.tabKhoaPhong.Controls.Add(Me.tapKhoa)
        Me.tabKhoaPhong.Controls.Add(Me.tapPhong)
        Me.tabKhoaPhong.Dock = System.Windows.Forms.DockStyle.Left
        Me.tabKhoaPhong.Location = New System.Drawing.Point(3, 3)
        Me.tabKhoaPhong.Margin = New System.Windows.Forms.Padding(0)
        Me.tabKhoaPhong.Name = "tabKhoaPhong"
        Me.tabKhoaPhong.Padding = New System.Drawing.Point(0, 0)
        Me.tabKhoaPhong.SelectedIndex = 0
        Me.tabKhoaPhong.Size = New System.Drawing.Size(521, 555)
        Me.tabKhoaPhong.TabIndex = 0
        '
        'tapKhoa
        '
        Me.tapKhoa.Controls.Add(Me.dtgmakk)
        Me.tapKhoa.Controls.Add(Me.txtmakk)
        Me.tapKhoa.Location = New System.Drawing.Point(4, 25)
        Me.tapKhoa.Margin = New System.Windows.Forms.Padding(0)
        Me.tapKhoa.Name = "tapKhoa"
        Me.tapKhoa.Size = New System.Drawing.Size(513, 526)
        Me.tapKhoa.TabIndex = 0
        Me.tapKhoa.Text = "KHAI BÁO THEO KHOA"
        Me.tapKhoa.UseVisualStyleBackColor = True
        '
        'tapPhong
        '
        Me.tapPhong.Controls.Add(Me.dtgmaphong)
        Me.tapPhong.Controls.Add(Me.txtmaphong)
        Me.tapPhong.Location = New System.Drawing.Point(4, 25)
        Me.tapPhong.Margin = New System.Windows.Forms.Padding(0)
        Me.tapPhong.Name = "tapPhong"
        Me.tapPhong.Size = New System.Drawing.Size(513, 526)
        Me.tapPhong.TabIndex = 1
        Me.tapPhong.Text = "KHAI BÁO THEO PHÒNG"
        Me.tapPhong.UseVisualStyleBackColor = True
        '
        'frmMayPTTT
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 561)
        Me.Controls.Add(Me.panLienQuan)
        Me.Controls.Add(Me.splSplitter1)
        Me.Controls.Add(Me.tabKhoaPhong)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmMayPTTT"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Khai báo máy thực hiện dịch vụ phẫu thuật thủ thuật"
        CType(Me.dtgmahh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsmahh.ResumeLayout(False)
        CType(Me.dtginstrumentid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsinstrumentid.ResumeLayout(False)
        CType(Me.dtgmaphong, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsmaphong.ResumeLayout(False)
        CType(Me.dtgmakk, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsmakk.ResumeLayout(False)
        Me.panLienQuan.ResumeLayout(False)
        Me.panmahh.ResumeLayout(False)
        Me.panmahh.PerformLayout()
        Me.panButton.ResumeLayout(False)
        Me.pandtginstrumentid.ResumeLayout(False)
        Me.pandtginstrumentid.PerformLayout()
        Me.tabKhoaPhong.ResumeLayout(False)
        Me.tapKhoa.ResumeLayout(False)
        Me.tapKhoa.PerformLayout()
        Me.tapPhong.ResumeLayout(False)
        Me.tapPhong.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtgmahh As System.Windows.Forms.DataGridView
    Friend WithEvents dtginstrumentid As System.Windows.Forms.DataGridView
    Friend WithEvents dtgmaphong As System.Windows.Forms.DataGridView
    Friend WithEvents dtgmakk As System.Windows.Forms.DataGridView
    Friend WithEvents panLienQuan As System.Windows.Forms.Panel
    Friend WithEvents panButton As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents splSplitter1 As System.Windows.Forms.Splitter
    Friend WithEvents panmahh As System.Windows.Forms.Panel
    Friend WithEvents txtmahh As LrSystemCore.SearchBox
    Friend WithEvents txtmakk As LrSystemCore.SearchBox
    Friend WithEvents txtinstrumentid As LrSystemCore.SearchBox
    Friend WithEvents txtmaphong As LrSystemCore.SearchBox
    Friend WithEvents pandtginstrumentid As System.Windows.Forms.Panel
    Friend WithEvents chkinstrumentid As System.Windows.Forms.CheckBox
    Friend WithEvents chkmahh As System.Windows.Forms.CheckBox
    Friend WithEvents cmsmahh As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents chkgchond As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtgtenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmaview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgtenbhyt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmahh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmahis As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgtenkk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmakk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tabKhoaPhong As System.Windows.Forms.TabControl
    Friend WithEvents tapKhoa As System.Windows.Forms.TabPage
    Friend WithEvents tapPhong As System.Windows.Forms.TabPage
    Friend WithEvents splSplitter2 As System.Windows.Forms.Splitter
    Friend WithEvents mnuDichVuApChoCacMay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCacDichVuApChoCacMay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsinstrumentid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsmaphong As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents cmsmakk As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuApMayChoCacMay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuApPhongChoCacPhong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuApKhoaChoCacKhoa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXoaCaiDatKhoa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXoaCaiDatPhong As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXoaCaiDatMay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents txtgsophong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgtenphong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmaphong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgtenkhoa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgpmakk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnKenh As System.Windows.Forms.Button
    Friend WithEvents chkgchonm As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtgmamay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgInsName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgInstrumentID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btngKenh As System.Windows.Forms.DataGridViewButtonColumn
End Class
