<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThuocDieuTriVetThuongTaiPhat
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.panButton = New System.Windows.Forms.Panel
        Me.btnEdit = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.lblDemPhieu = New System.Windows.Forms.Label
        Me.lblSoPhieu = New System.Windows.Forms.Label
        Me.cboSoPhieu = New LrSystemCore.LrComboBox
        Me.dtgchitiet = New LrSystemCore.LrDataGridView
        Me.panButton.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.dtgchitiet, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'panButton
        '
        Me.panButton.Controls.Add(Me.btnEdit)
        Me.panButton.Controls.Add(Me.btnSave)
        Me.panButton.Controls.Add(Me.btnClose)
        Me.panButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panButton.Location = New System.Drawing.Point(3, 518)
        Me.panButton.Margin = New System.Windows.Forms.Padding(4)
        Me.panButton.Name = "panButton"
        Me.panButton.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.panButton.Size = New System.Drawing.Size(954, 33)
        Me.panButton.TabIndex = 1
        '
        'btnEdit
        '
        Me.btnEdit.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Image = Global.LrSystemCore.My.Resources.Resources.Sua
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(678, 3)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(85, 30)
        Me.btnEdit.TabIndex = 13
        Me.btnEdit.Text = "Sửa (F4)"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.Enabled = False
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Image = Global.LrSystemCore.My.Resources.Resources.Luu
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(763, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 30)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Lưu (F2)"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(848, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 30)
        Me.btnClose.TabIndex = 12
        Me.btnClose.Text = "&Thoát (Esc)"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.lblDemPhieu)
        Me.Panel1.Controls.Add(Me.lblSoPhieu)
        Me.Panel1.Controls.Add(Me.cboSoPhieu)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(3, 3)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(954, 27)
        Me.Panel1.TabIndex = 2
        '
        'lblDemPhieu
        '
        Me.lblDemPhieu.Location = New System.Drawing.Point(171, 5)
        Me.lblDemPhieu.Margin = New System.Windows.Forms.Padding(0)
        Me.lblDemPhieu.Name = "lblDemPhieu"
        Me.lblDemPhieu.Size = New System.Drawing.Size(54, 16)
        Me.lblDemPhieu.TabIndex = 4
        Me.lblDemPhieu.Text = "999/999"
        Me.lblDemPhieu.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSoPhieu
        '
        Me.lblSoPhieu.AutoSize = True
        Me.lblSoPhieu.Location = New System.Drawing.Point(3, 5)
        Me.lblSoPhieu.Name = "lblSoPhieu"
        Me.lblSoPhieu.Size = New System.Drawing.Size(63, 16)
        Me.lblSoPhieu.TabIndex = 3
        Me.lblSoPhieu.Text = "Số phiếu:"
        '
        'cboSoPhieu
        '
        Me.cboSoPhieu.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSoPhieu.FormattingEnabled = True
        Me.cboSoPhieu.Location = New System.Drawing.Point(66, 0)
        Me.cboSoPhieu.LrCotTimKiem = "sophieu,ngay,tenkk"
        Me.cboSoPhieu.LrDinhDangTieuDe = "sophieu|T=Số phiếu|W=85|A=32;ngay|T=Ngày lập phiếu|W=108|F=dd/MM/yyyy HH:mm|A=32" & _
            ";tenkk|T=Khoa kê|W=FILL;"
        Me.cboSoPhieu.LrKichThuocLuoi = New System.Drawing.Size(360, 331)
        Me.cboSoPhieu.LrSoDongHienThi = 15
        Me.cboSoPhieu.LrSuDungF4 = False
        Me.cboSoPhieu.LrTimKhongDau = True
        Me.cboSoPhieu.Name = "cboSoPhieu"
        Me.cboSoPhieu.SelectedItem = Nothing
        Me.cboSoPhieu.Size = New System.Drawing.Size(105, 24)
        Me.cboSoPhieu.TabIndex = 5
        '
        'dtgchitiet
        '
        Me.dtgchitiet.AllowUserToAddRows = False
        Me.dtgchitiet.AllowUserToDeleteRows = False
        Me.dtgchitiet.AllowUserToResizeColumns = False
        Me.dtgchitiet.AllowUserToResizeRows = False
        Me.dtgchitiet.BackgroundColor = System.Drawing.Color.WhiteSmoke
        Me.dtgchitiet.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgchitiet.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.Raised
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtgchitiet.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtgchitiet.ColumnHeadersHeight = 26
        Me.dtgchitiet.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgchitiet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgchitiet.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtgchitiet.EnableHeadersVisualStyles = False
        Me.dtgchitiet.GridColor = System.Drawing.Color.LightGray
        Me.dtgchitiet.Location = New System.Drawing.Point(3, 30)
        Me.dtgchitiet.LrDangVaoDong = False
        Me.dtgchitiet.LrDangVaoO = False
        Me.dtgchitiet.LrDanhSoDong = False
        Me.dtgchitiet.Margin = New System.Windows.Forms.Padding(0)
        Me.dtgchitiet.MultiSelect = False
        Me.dtgchitiet.Name = "dtgchitiet"
        Me.dtgchitiet.ReadOnly = True
        Me.dtgchitiet.RowHeadersWidth = 24
        Me.dtgchitiet.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgchitiet.RowTemplate.DefaultCellStyle.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dtgchitiet.RowTemplate.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(230, Byte), Integer))
        Me.dtgchitiet.RowTemplate.DefaultCellStyle.SelectionForeColor = System.Drawing.Color.Blue
        Me.dtgchitiet.Size = New System.Drawing.Size(954, 488)
        Me.dtgchitiet.TabIndex = 3
        '
        'frmThuocDieuTriVetThuongTaiPhat
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(960, 554)
        Me.ControlBox = False
        Me.Controls.Add(Me.dtgchitiet)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.panButton)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThuocDieuTriVetThuongTaiPhat"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Đánh dấu từng thuốc theo y lệnh sử dụng điều trị vết thương tái phát"
        Me.panButton.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.dtgchitiet, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents panButton As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblDemPhieu As System.Windows.Forms.Label
    Friend WithEvents lblSoPhieu As System.Windows.Forms.Label
    Friend WithEvents cboSoPhieu As LrSystemCore.LrComboBox
    Friend WithEvents dtgchitiet As LrSystemCore.LrDataGridView
    Friend WithEvents btnEdit As System.Windows.Forms.Button
End Class
