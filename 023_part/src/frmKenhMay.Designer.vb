<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmKenhMay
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
        Me.pandtginstrumentid = New System.Windows.Forms.Panel()
        Me.dtginstrumentid = New System.Windows.Forms.DataGridView()
        Me.txtgmamay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgInsName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgInstrumentID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtinstrumentid = New LrSystemCore.SearchBox()
        Me.panmahh = New System.Windows.Forms.Panel()
        Me.dtgmahh = New System.Windows.Forms.DataGridView()
        Me.chkgchond = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.txtgtenhh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmaview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgtenbhyt = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmahh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.chkmahh = New System.Windows.Forms.CheckBox()
        Me.txtmahh = New LrSystemCore.SearchBox()
        Me.panGroup1 = New System.Windows.Forms.Panel()
        Me.splSplitter2 = New System.Windows.Forms.Splitter()
        Me.panButton = New System.Windows.Forms.Panel()
        Me.btnThem = New System.Windows.Forms.Button()
        Me.btnSua = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.btnXoa = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.panmakenh = New System.Windows.Forms.Panel()
        Me.dtgmakenh = New System.Windows.Forms.DataGridView()
        Me.txtgInstrumentIDK = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgmakenh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgdongthoi = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgtenkenh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtmakenh = New LrSystemCore.SearchBox()
        Me.splSplitter1 = New System.Windows.Forms.Splitter()
        Me.pandtginstrumentid.SuspendLayout()
        CType(Me.dtginstrumentid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panmahh.SuspendLayout()
        CType(Me.dtgmahh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panGroup1.SuspendLayout()
        Me.panButton.SuspendLayout()
        Me.panmakenh.SuspendLayout()
        CType(Me.dtgmakenh, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pandtginstrumentid
        '
        Me.pandtginstrumentid.Controls.Add(Me.dtginstrumentid)
        Me.pandtginstrumentid.Controls.Add(Me.txtinstrumentid)
        Me.pandtginstrumentid.Dock = System.Windows.Forms.DockStyle.Left
        Me.pandtginstrumentid.Location = New System.Drawing.Point(0, 0)
        Me.pandtginstrumentid.Margin = New System.Windows.Forms.Padding(4)
        Me.pandtginstrumentid.Name = "pandtginstrumentid"
        Me.pandtginstrumentid.Size = New System.Drawing.Size(614, 554)
        Me.pandtginstrumentid.TabIndex = 1
        '
        'dtginstrumentid
        '
        Me.dtginstrumentid.AllowUserToAddRows = False
        Me.dtginstrumentid.AllowUserToDeleteRows = False
        Me.dtginstrumentid.AllowUserToResizeColumns = False
        Me.dtginstrumentid.AllowUserToResizeRows = False
        Me.dtginstrumentid.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtginstrumentid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtginstrumentid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtgmamay, Me.txtgInsName, Me.txtgInstrumentID})
        Me.dtginstrumentid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtginstrumentid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtginstrumentid.Location = New System.Drawing.Point(0, 22)
        Me.dtginstrumentid.Margin = New System.Windows.Forms.Padding(5)
        Me.dtginstrumentid.MultiSelect = False
        Me.dtginstrumentid.Name = "dtginstrumentid"
        Me.dtginstrumentid.RowHeadersVisible = False
        Me.dtginstrumentid.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtginstrumentid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtginstrumentid.Size = New System.Drawing.Size(614, 532)
        Me.dtginstrumentid.TabIndex = 1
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
        'txtinstrumentid
        '
        Me.txtinstrumentid.BackColor = System.Drawing.SystemColors.Window
        Me.txtinstrumentid.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtinstrumentid.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtinstrumentid.Location = New System.Drawing.Point(0, 0)
        Me.txtinstrumentid.Margin = New System.Windows.Forms.Padding(4)
        Me.txtinstrumentid.Name = "txtinstrumentid"
        Me.txtinstrumentid.Size = New System.Drawing.Size(614, 22)
        Me.txtinstrumentid.TabIndex = 0
        '
        'panmahh
        '
        Me.panmahh.Controls.Add(Me.dtgmahh)
        Me.panmahh.Controls.Add(Me.chkmahh)
        Me.panmahh.Controls.Add(Me.txtmahh)
        Me.panmahh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panmahh.Location = New System.Drawing.Point(0, 187)
        Me.panmahh.Margin = New System.Windows.Forms.Padding(4)
        Me.panmahh.Name = "panmahh"
        Me.panmahh.Size = New System.Drawing.Size(449, 335)
        Me.panmahh.TabIndex = 2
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
        Me.dtgmahh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgmahh.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgmahh.Location = New System.Drawing.Point(0, 22)
        Me.dtgmahh.Margin = New System.Windows.Forms.Padding(5)
        Me.dtgmahh.MultiSelect = False
        Me.dtgmahh.Name = "dtgmahh"
        Me.dtgmahh.RowHeadersVisible = False
        Me.dtgmahh.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgmahh.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgmahh.Size = New System.Drawing.Size(449, 313)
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
        'chkmahh
        '
        Me.chkmahh.AutoSize = True
        Me.chkmahh.Location = New System.Drawing.Point(0, 0)
        Me.chkmahh.Margin = New System.Windows.Forms.Padding(4)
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
        Me.txtmahh.Margin = New System.Windows.Forms.Padding(4)
        Me.txtmahh.Name = "txtmahh"
        Me.txtmahh.Size = New System.Drawing.Size(449, 22)
        Me.txtmahh.TabIndex = 0
        '
        'panGroup1
        '
        Me.panGroup1.Controls.Add(Me.panmahh)
        Me.panGroup1.Controls.Add(Me.splSplitter2)
        Me.panGroup1.Controls.Add(Me.panButton)
        Me.panGroup1.Controls.Add(Me.panmakenh)
        Me.panGroup1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panGroup1.Location = New System.Drawing.Point(618, 0)
        Me.panGroup1.Margin = New System.Windows.Forms.Padding(4)
        Me.panGroup1.Name = "panGroup1"
        Me.panGroup1.Size = New System.Drawing.Size(449, 554)
        Me.panGroup1.TabIndex = 3
        '
        'splSplitter2
        '
        Me.splSplitter2.Dock = System.Windows.Forms.DockStyle.Top
        Me.splSplitter2.Location = New System.Drawing.Point(0, 183)
        Me.splSplitter2.Margin = New System.Windows.Forms.Padding(4)
        Me.splSplitter2.Name = "splSplitter2"
        Me.splSplitter2.Size = New System.Drawing.Size(449, 4)
        Me.splSplitter2.TabIndex = 8
        Me.splSplitter2.TabStop = False
        '
        'panButton
        '
        Me.panButton.Controls.Add(Me.btnThem)
        Me.panButton.Controls.Add(Me.btnSua)
        Me.panButton.Controls.Add(Me.btnLuu)
        Me.panButton.Controls.Add(Me.btnXoa)
        Me.panButton.Controls.Add(Me.btnClose)
        Me.panButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panButton.Location = New System.Drawing.Point(0, 522)
        Me.panButton.Margin = New System.Windows.Forms.Padding(5)
        Me.panButton.Name = "panButton"
        Me.panButton.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.panButton.Size = New System.Drawing.Size(449, 32)
        Me.panButton.TabIndex = 3
        '
        'btnThem
        '
        Me.btnThem.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThem.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThem.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThem.Image = Global.My.Resources.Resources.Them
        Me.btnThem.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThem.Location = New System.Drawing.Point(-15, 3)
        Me.btnThem.Name = "btnThem"
        Me.btnThem.Size = New System.Drawing.Size(95, 29)
        Me.btnThem.TabIndex = 9
        Me.btnThem.Text = "Thêm (F3)"
        Me.btnThem.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThem.UseVisualStyleBackColor = True
        '
        'btnSua
        '
        Me.btnSua.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSua.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSua.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSua.Image = Global.My.Resources.Resources.Sua
        Me.btnSua.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSua.Location = New System.Drawing.Point(80, 3)
        Me.btnSua.Name = "btnSua"
        Me.btnSua.Size = New System.Drawing.Size(90, 29)
        Me.btnSua.TabIndex = 10
        Me.btnSua.Text = "Sửa (F4)"
        Me.btnSua.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSua.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(170, 3)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(85, 29)
        Me.btnLuu.TabIndex = 11
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'btnXoa
        '
        Me.btnXoa.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnXoa.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnXoa.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnXoa.Image = Global.My.Resources.Resources.Xoa
        Me.btnXoa.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnXoa.Location = New System.Drawing.Point(255, 3)
        Me.btnXoa.Name = "btnXoa"
        Me.btnXoa.Size = New System.Drawing.Size(88, 29)
        Me.btnXoa.TabIndex = 12
        Me.btnXoa.Text = "Xoá (F8)"
        Me.btnXoa.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnXoa.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = Global.My.Resources.Resources.Thoat
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(343, 3)
        Me.btnClose.Margin = New System.Windows.Forms.Padding(4)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 29)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "&Thoát (Esc)"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'panmakenh
        '
        Me.panmakenh.Controls.Add(Me.dtgmakenh)
        Me.panmakenh.Controls.Add(Me.txtmakenh)
        Me.panmakenh.Dock = System.Windows.Forms.DockStyle.Top
        Me.panmakenh.Location = New System.Drawing.Point(0, 0)
        Me.panmakenh.Margin = New System.Windows.Forms.Padding(4)
        Me.panmakenh.Name = "panmakenh"
        Me.panmakenh.Size = New System.Drawing.Size(449, 183)
        Me.panmakenh.TabIndex = 4
        '
        'dtgmakenh
        '
        Me.dtgmakenh.AllowUserToAddRows = False
        Me.dtgmakenh.AllowUserToDeleteRows = False
        Me.dtgmakenh.AllowUserToResizeColumns = False
        Me.dtgmakenh.AllowUserToResizeRows = False
        Me.dtgmakenh.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgmakenh.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgmakenh.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtgInstrumentIDK, Me.txtgmakenh, Me.txtgdongthoi, Me.txtgtenkenh})
        Me.dtgmakenh.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgmakenh.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgmakenh.Location = New System.Drawing.Point(0, 22)
        Me.dtgmakenh.Margin = New System.Windows.Forms.Padding(5)
        Me.dtgmakenh.MultiSelect = False
        Me.dtgmakenh.Name = "dtgmakenh"
        Me.dtgmakenh.ReadOnly = True
        Me.dtgmakenh.RowHeadersVisible = False
        Me.dtgmakenh.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgmakenh.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgmakenh.Size = New System.Drawing.Size(449, 161)
        Me.dtgmakenh.TabIndex = 1
        '
        'txtgInstrumentIDK
        '
        Me.txtgInstrumentIDK.DataPropertyName = "InstrumentID"
        Me.txtgInstrumentIDK.HeaderText = "Máy"
        Me.txtgInstrumentIDK.Name = "txtgInstrumentIDK"
        Me.txtgInstrumentIDK.ReadOnly = True
        Me.txtgInstrumentIDK.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgInstrumentIDK.Visible = False
        '
        'txtgmakenh
        '
        Me.txtgmakenh.DataPropertyName = "makenh"
        Me.txtgmakenh.HeaderText = "Mã kênh"
        Me.txtgmakenh.Name = "txtgmakenh"
        Me.txtgmakenh.ReadOnly = True
        Me.txtgmakenh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgmakenh.Width = 150
        '
        'txtgdongthoi
        '
        Me.txtgdongthoi.DataPropertyName = "dongthoi"
        Me.txtgdongthoi.HeaderText = "Đồng thời"
        Me.txtgdongthoi.Name = "txtgdongthoi"
        Me.txtgdongthoi.ReadOnly = True
        Me.txtgdongthoi.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgtenkenh
        '
        Me.txtgtenkenh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.txtgtenkenh.DataPropertyName = "tenkenh"
        Me.txtgtenkenh.HeaderText = "Tên kênh"
        Me.txtgtenkenh.Name = "txtgtenkenh"
        Me.txtgtenkenh.ReadOnly = True
        Me.txtgtenkenh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtmakenh
        '
        Me.txtmakenh.BackColor = System.Drawing.SystemColors.Window
        Me.txtmakenh.Dock = System.Windows.Forms.DockStyle.Top
        Me.txtmakenh.ForeColor = System.Drawing.SystemColors.ControlText
        Me.txtmakenh.Location = New System.Drawing.Point(0, 0)
        Me.txtmakenh.Margin = New System.Windows.Forms.Padding(4)
        Me.txtmakenh.Name = "txtmakenh"
        Me.txtmakenh.Size = New System.Drawing.Size(449, 22)
        Me.txtmakenh.TabIndex = 0
        '
        'splSplitter1
        '
        Me.splSplitter1.Location = New System.Drawing.Point(614, 0)
        Me.splSplitter1.Margin = New System.Windows.Forms.Padding(4)
        Me.splSplitter1.Name = "splSplitter1"
        Me.splSplitter1.Size = New System.Drawing.Size(4, 554)
        Me.splSplitter1.TabIndex = 4
        Me.splSplitter1.TabStop = False
        '
        'frmKenhMay
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1067, 554)
        Me.Controls.Add(Me.panGroup1)
        Me.Controls.Add(Me.splSplitter1)
        Me.Controls.Add(Me.pandtginstrumentid)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!)
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmKenhMay"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "Khai báo kênh theo máy, và dịch vụ sử dụng cho kênh"
        Me.pandtginstrumentid.ResumeLayout(False)
        Me.pandtginstrumentid.PerformLayout()
        CType(Me.dtginstrumentid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panmahh.ResumeLayout(False)
        Me.panmahh.PerformLayout()
        CType(Me.dtgmahh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panGroup1.ResumeLayout(False)
        Me.panButton.ResumeLayout(False)
        Me.panmakenh.ResumeLayout(False)
        Me.panmakenh.PerformLayout()
        CType(Me.dtgmakenh, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pandtginstrumentid As System.Windows.Forms.Panel
    Friend WithEvents dtginstrumentid As System.Windows.Forms.DataGridView
    Friend WithEvents txtinstrumentid As LrSystemCore.SearchBox
    Friend WithEvents panmahh As System.Windows.Forms.Panel
    Friend WithEvents chkmahh As System.Windows.Forms.CheckBox
    Friend WithEvents dtgmahh As System.Windows.Forms.DataGridView
    Friend WithEvents chkgchond As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents txtgtenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmaview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgtenbhyt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmahh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtmahh As LrSystemCore.SearchBox
    Friend WithEvents panGroup1 As System.Windows.Forms.Panel
    Friend WithEvents txtgmamay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgInsName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgInstrumentID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents panButton As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents panmakenh As System.Windows.Forms.Panel
    Friend WithEvents dtgmakenh As System.Windows.Forms.DataGridView
    Friend WithEvents txtmakenh As LrSystemCore.SearchBox
    Friend WithEvents splSplitter1 As System.Windows.Forms.Splitter
    Friend WithEvents splSplitter2 As System.Windows.Forms.Splitter
    Friend WithEvents txtgInstrumentIDK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmakenh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgdongthoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgtenkenh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnXoa As System.Windows.Forms.Button
End Class
