<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXuLyAmTon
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
        Dim oDataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim oDataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim oDataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim oDataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnThongTin = New System.Windows.Forms.Panel()
        Me.btnDuyet = New System.Windows.Forms.Button()
        Me.btnTinhToan = New System.Windows.Forms.Button()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnTaiLai = New System.Windows.Forms.Button()
        Me.pnAm = New System.Windows.Forms.Panel()
        Me.dgvAm = New LrSystemCore.LrDataGridView()
        Me.pnTonDon = New System.Windows.Forms.Panel()
        Me.dgvDon = New LrSystemCore.LrDataGridView()
        Me.oSplitter = New System.Windows.Forms.Splitter()
        Me.dgvTon = New LrSystemCore.LrDataGridView()
        Me.pnChuyen = New System.Windows.Forms.Panel()
        Me.dgvChuyen = New LrSystemCore.LrDataGridView()
        Me.oToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.pnThongTin.SuspendLayout()
        Me.pnAm.SuspendLayout()
        CType(Me.dgvAm, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnTonDon.SuspendLayout()
        CType(Me.dgvDon, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvTon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnChuyen.SuspendLayout()
        CType(Me.dgvChuyen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnThongTin
        '
        Me.pnThongTin.Controls.Add(Me.btnDuyet)
        Me.pnThongTin.Controls.Add(Me.btnTinhToan)
        Me.pnThongTin.Controls.Add(Me.btnThoat)
        Me.pnThongTin.Controls.Add(Me.btnTaiLai)
        Me.pnThongTin.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnThongTin.Location = New System.Drawing.Point(0, 0)
        Me.pnThongTin.Margin = New System.Windows.Forms.Padding(0)
        Me.pnThongTin.Name = "pnThongTin"
        Me.pnThongTin.Size = New System.Drawing.Size(804, 34)
        Me.pnThongTin.TabIndex = 0
        '
        'btnDuyet
        '
        Me.btnDuyet.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnDuyet.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDuyet.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDuyet.Image = Global.My.Resources.Resources.Execute
        Me.btnDuyet.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDuyet.Location = New System.Drawing.Point(602, 2)
        Me.btnDuyet.Name = "btnDuyet"
        Me.btnDuyet.Size = New System.Drawing.Size(95, 30)
        Me.btnDuyet.TabIndex = 2
        Me.btnDuyet.TabStop = False
        Me.btnDuyet.Text = "Duyệt (F2)"
        Me.btnDuyet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDuyet.UseVisualStyleBackColor = True
        '
        'btnTinhToan
        '
        Me.btnTinhToan.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTinhToan.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTinhToan.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTinhToan.Image = Global.My.Resources.Resources.magic
        Me.btnTinhToan.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTinhToan.Location = New System.Drawing.Point(487, 2)
        Me.btnTinhToan.Name = "btnTinhToan"
        Me.btnTinhToan.Size = New System.Drawing.Size(115, 30)
        Me.btnTinhToan.TabIndex = 1
        Me.btnTinhToan.TabStop = False
        Me.btnTinhToan.Text = "Tính toán (F3)"
        Me.btnTinhToan.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTinhToan.UseVisualStyleBackColor = True
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(697, 2)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 3
        Me.btnThoat.TabStop = False
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnTaiLai
        '
        Me.btnTaiLai.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnTaiLai.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnTaiLai.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnTaiLai.Image = Global.My.Resources.Resources.Refresh
        Me.btnTaiLai.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnTaiLai.Location = New System.Drawing.Point(392, 2)
        Me.btnTaiLai.Name = "btnTaiLai"
        Me.btnTaiLai.Size = New System.Drawing.Size(95, 30)
        Me.btnTaiLai.TabIndex = 0
        Me.btnTaiLai.TabStop = False
        Me.btnTaiLai.Text = "Tải lại (F5)"
        Me.btnTaiLai.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.oToolTip.SetToolTip(Me.btnTaiLai, "Click: Nạp lại danh sách hàng hóa bị âm" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Ctrl+Click: Bỏ qua hàng hóa hiện tại và nạp l" & _
                "ại")
        Me.btnTaiLai.UseVisualStyleBackColor = True
        '
        'pnAm
        '
        Me.pnAm.Controls.Add(Me.dgvAm)
        Me.pnAm.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnAm.Location = New System.Drawing.Point(0, 34)
        Me.pnAm.Margin = New System.Windows.Forms.Padding(0)
        Me.pnAm.Name = "pnAm"
        Me.pnAm.Size = New System.Drawing.Size(804, 161)
        Me.pnAm.TabIndex = 1
        '
        'dgvAm
        '
        Me.dgvAm.AllowUserToAddRows = False
        Me.dgvAm.AllowUserToDeleteRows = False
        Me.dgvAm.AllowUserToResizeColumns = False
        Me.dgvAm.AllowUserToResizeRows = False
        Me.dgvAm.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvAm.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvAm.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        oDataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        oDataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        oDataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        oDataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        oDataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        oDataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        oDataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvAm.ColumnHeadersDefaultCellStyle = oDataGridViewCellStyle1
        Me.dgvAm.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvAm.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvAm.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvAm.GridColor = System.Drawing.Color.LightGray
        Me.dgvAm.Location = New System.Drawing.Point(0, 0)
        Me.dgvAm.LrDangVaoDong = False
        Me.dgvAm.LrDangVaoO = False
        Me.dgvAm.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvAm.MultiSelect = False
        Me.dgvAm.Name = "dgvAm"
        Me.dgvAm.ReadOnly = True
        Me.dgvAm.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvAm.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvAm.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvAm.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvAm.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvAm.Size = New System.Drawing.Size(804, 161)
        Me.dgvAm.TabIndex = 0
        '
        'pnTonDon
        '
        Me.pnTonDon.Controls.Add(Me.dgvDon)
        Me.pnTonDon.Controls.Add(Me.oSplitter)
        Me.pnTonDon.Controls.Add(Me.dgvTon)
        Me.pnTonDon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnTonDon.Location = New System.Drawing.Point(0, 195)
        Me.pnTonDon.Margin = New System.Windows.Forms.Padding(0)
        Me.pnTonDon.Name = "pnTonDon"
        Me.pnTonDon.Size = New System.Drawing.Size(804, 123)
        Me.pnTonDon.TabIndex = 2
        '
        'dgvDon
        '
        Me.dgvDon.AllowUserToAddRows = False
        Me.dgvDon.AllowUserToDeleteRows = False
        Me.dgvDon.AllowUserToResizeColumns = False
        Me.dgvDon.AllowUserToResizeRows = False
        Me.dgvDon.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvDon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvDon.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        oDataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        oDataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        oDataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        oDataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        oDataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        oDataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        oDataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvDon.ColumnHeadersDefaultCellStyle = oDataGridViewCellStyle2
        Me.dgvDon.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDon.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvDon.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvDon.GridColor = System.Drawing.Color.LightGray
        Me.dgvDon.Location = New System.Drawing.Point(330, 0)
        Me.dgvDon.LrDangVaoDong = False
        Me.dgvDon.LrDangVaoO = False
        Me.dgvDon.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvDon.MultiSelect = False
        Me.dgvDon.Name = "dgvDon"
        Me.dgvDon.ReadOnly = True
        Me.dgvDon.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvDon.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvDon.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvDon.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvDon.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvDon.Size = New System.Drawing.Size(474, 123)
        Me.dgvDon.TabIndex = 0
        '
        'oSplitter
        '
        Me.oSplitter.Location = New System.Drawing.Point(327, 0)
        Me.oSplitter.Name = "oSplitter"
        Me.oSplitter.Size = New System.Drawing.Size(3, 123)
        Me.oSplitter.TabIndex = 0
        Me.oSplitter.TabStop = False
        '
        'dgvTon
        '
        Me.dgvTon.AllowUserToAddRows = False
        Me.dgvTon.AllowUserToDeleteRows = False
        Me.dgvTon.AllowUserToResizeColumns = False
        Me.dgvTon.AllowUserToResizeRows = False
        Me.dgvTon.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvTon.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvTon.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        oDataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        oDataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        oDataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        oDataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        oDataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        oDataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        oDataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvTon.ColumnHeadersDefaultCellStyle = oDataGridViewCellStyle3
        Me.dgvTon.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvTon.Dock = System.Windows.Forms.DockStyle.Left
        Me.dgvTon.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvTon.GridColor = System.Drawing.Color.LightGray
        Me.dgvTon.Location = New System.Drawing.Point(0, 0)
        Me.dgvTon.LrDangVaoDong = False
        Me.dgvTon.LrDangVaoO = False
        Me.dgvTon.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvTon.MultiSelect = False
        Me.dgvTon.Name = "dgvTon"
        Me.dgvTon.ReadOnly = True
        Me.dgvTon.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTon.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvTon.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvTon.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvTon.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvTon.Size = New System.Drawing.Size(327, 123)
        Me.dgvTon.TabIndex = 0
        '
        'pnChuyen
        '
        Me.pnChuyen.Controls.Add(Me.dgvChuyen)
        Me.pnChuyen.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnChuyen.Location = New System.Drawing.Point(0, 318)
        Me.pnChuyen.Margin = New System.Windows.Forms.Padding(0)
        Me.pnChuyen.Name = "pnChuyen"
        Me.pnChuyen.Size = New System.Drawing.Size(804, 161)
        Me.pnChuyen.TabIndex = 3
        '
        'dgvChuyen
        '
        Me.dgvChuyen.AllowUserToAddRows = False
        Me.dgvChuyen.AllowUserToDeleteRows = False
        Me.dgvChuyen.AllowUserToResizeColumns = False
        Me.dgvChuyen.AllowUserToResizeRows = False
        Me.dgvChuyen.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dgvChuyen.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dgvChuyen.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        oDataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        oDataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        oDataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        oDataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        oDataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        oDataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        oDataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dgvChuyen.ColumnHeadersDefaultCellStyle = oDataGridViewCellStyle4
        Me.dgvChuyen.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvChuyen.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgvChuyen.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dgvChuyen.GridColor = System.Drawing.Color.LightGray
        Me.dgvChuyen.Location = New System.Drawing.Point(0, 0)
        Me.dgvChuyen.LrDangVaoDong = False
        Me.dgvChuyen.LrDangVaoO = False
        Me.dgvChuyen.Margin = New System.Windows.Forms.Padding(0)
        Me.dgvChuyen.MultiSelect = False
        Me.dgvChuyen.Name = "dgvChuyen"
        Me.dgvChuyen.ReadOnly = True
        Me.dgvChuyen.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvChuyen.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dgvChuyen.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dgvChuyen.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dgvChuyen.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgvChuyen.Size = New System.Drawing.Size(804, 161)
        Me.dgvChuyen.TabIndex = 1
        '
        'frmXuLyAmTon
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(804, 479)
        Me.Controls.Add(Me.pnTonDon)
        Me.Controls.Add(Me.pnChuyen)
        Me.Controls.Add(Me.pnAm)
        Me.Controls.Add(Me.pnThongTin)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmXuLyAmTon"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Xử lý âm tồn"
        Me.pnThongTin.ResumeLayout(False)
        Me.pnAm.ResumeLayout(False)
        CType(Me.dgvAm, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnTonDon.ResumeLayout(False)
        CType(Me.dgvDon, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvTon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnChuyen.ResumeLayout(False)
        CType(Me.dgvChuyen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnThongTin As System.Windows.Forms.Panel
    Friend WithEvents pnAm As System.Windows.Forms.Panel
    Friend WithEvents pnTonDon As System.Windows.Forms.Panel
    Friend WithEvents dgvAm As LrSystemCore.LrDataGridView
    Friend WithEvents btnTinhToan As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents btnTaiLai As System.Windows.Forms.Button
    Friend WithEvents dgvDon As LrSystemCore.LrDataGridView
    Friend WithEvents oSplitter As System.Windows.Forms.Splitter
    Friend WithEvents dgvTon As LrSystemCore.LrDataGridView
    Friend WithEvents pnChuyen As System.Windows.Forms.Panel
    Friend WithEvents dgvChuyen As LrSystemCore.LrDataGridView
    Friend WithEvents btnDuyet As System.Windows.Forms.Button
    Friend WithEvents oToolTip As System.Windows.Forms.ToolTip
End Class
