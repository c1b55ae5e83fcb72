<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmXemChiTietTonGoiMau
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
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.dtggoimau = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GridSearch1 = New CommonComponents.GridSearch()
        Me.lblmaso = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.palloc = New System.Windows.Forms.Panel()
        Me.btnLamTuoi = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.cbotrangthai = New System.Windows.Forms.ComboBox()
        Me.clmaso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clnhommau = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clhandung = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clsophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cltrangthai = New System.Windows.Forms.DataGridViewTextBoxColumn()
        CType(Me.dtggoimau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        Me.palloc.SuspendLayout()
        Me.SuspendLayout()
        '
        'dtggoimau
        '
        Me.dtggoimau.AllowUserToAddRows = False
        Me.dtggoimau.AllowUserToDeleteRows = False
        Me.dtggoimau.AllowUserToResizeRows = False
        Me.dtggoimau.BackgroundColor = System.Drawing.Color.White
        Me.dtggoimau.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtggoimau.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtggoimau.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dtggoimau.ColumnHeadersHeight = 25
        Me.dtggoimau.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtggoimau.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmaso, Me.clnhommau, Me.clhandung, Me.clsophieu, Me.clngay, Me.cltrangthai})
        Me.dtggoimau.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtggoimau.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtggoimau.EnableHeadersVisualStyles = False
        Me.dtggoimau.Location = New System.Drawing.Point(0, 31)
        Me.dtggoimau.Name = "dtggoimau"
        Me.dtggoimau.ReadOnly = True
        Me.dtggoimau.RowHeadersVisible = False
        Me.dtggoimau.Size = New System.Drawing.Size(763, 402)
        Me.dtggoimau.TabIndex = 0
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GridSearch1)
        Me.Panel1.Controls.Add(Me.lblmaso)
        Me.Panel1.Controls.Add(Me.btnThoat)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 433)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(763, 32)
        Me.Panel1.TabIndex = 1
        '
        'GridSearch1
        '
        Me.GridSearch1.BackColor = System.Drawing.SystemColors.Window
        Me.GridSearch1.DataGridView = Me.dtggoimau
        Me.GridSearch1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridSearch1.Location = New System.Drawing.Point(69, 6)
        Me.GridSearch1.Name = "GridSearch1"
        Me.GridSearch1.Size = New System.Drawing.Size(377, 22)
        Me.GridSearch1.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.AndOperator
        Me.GridSearch1.TabIndex = 2
        '
        'lblmaso
        '
        Me.lblmaso.AutoSize = True
        Me.lblmaso.Location = New System.Drawing.Point(7, 9)
        Me.lblmaso.Name = "lblmaso"
        Me.lblmaso.Size = New System.Drawing.Size(60, 16)
        Me.lblmaso.TabIndex = 0
        Me.lblmaso.Text = "Gói máu:"
        '
        'btnThoat
        '
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(656, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(107, 32)
        Me.btnThoat.TabIndex = 7
        Me.btnThoat.TabStop = False
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'palloc
        '
        Me.palloc.Controls.Add(Me.btnLamTuoi)
        Me.palloc.Controls.Add(Me.Label2)
        Me.palloc.Controls.Add(Me.cbotrangthai)
        Me.palloc.Dock = System.Windows.Forms.DockStyle.Top
        Me.palloc.Location = New System.Drawing.Point(0, 0)
        Me.palloc.Name = "palloc"
        Me.palloc.Padding = New System.Windows.Forms.Padding(3)
        Me.palloc.Size = New System.Drawing.Size(763, 31)
        Me.palloc.TabIndex = 2
        '
        'btnLamTuoi
        '
        Me.btnLamTuoi.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLamTuoi.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLamTuoi.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLamTuoi.Image = Global.My.Resources.Resources.Refresh
        Me.btnLamTuoi.Location = New System.Drawing.Point(736, 3)
        Me.btnLamTuoi.Name = "btnLamTuoi"
        Me.btnLamTuoi.Size = New System.Drawing.Size(24, 25)
        Me.btnLamTuoi.TabIndex = 6
        Me.btnLamTuoi.TabStop = False
        Me.btnLamTuoi.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLamTuoi.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(70, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Trạng thái:"
        '
        'cbotrangthai
        '
        Me.cbotrangthai.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbotrangthai.FormattingEnabled = True
        Me.cbotrangthai.Location = New System.Drawing.Point(75, 4)
        Me.cbotrangthai.Name = "cbotrangthai"
        Me.cbotrangthai.Size = New System.Drawing.Size(167, 24)
        Me.cbotrangthai.TabIndex = 0
        '
        'clmaso
        '
        Me.clmaso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clmaso.DataPropertyName = "maso"
        Me.clmaso.HeaderText = "Mã gói máu"
        Me.clmaso.Name = "clmaso"
        Me.clmaso.ReadOnly = True
        '
        'clnhommau
        '
        Me.clnhommau.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clnhommau.DataPropertyName = "nhommaunguoicho"
        Me.clnhommau.HeaderText = "Nhóm máu"
        Me.clnhommau.Name = "clnhommau"
        Me.clnhommau.ReadOnly = True
        Me.clnhommau.Width = 150
        '
        'clhandung
        '
        Me.clhandung.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clhandung.DataPropertyName = "handung"
        Me.clhandung.HeaderText = "Hạn dùng"
        Me.clhandung.Name = "clhandung"
        Me.clhandung.ReadOnly = True
        '
        'clsophieu
        '
        Me.clsophieu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clsophieu.DataPropertyName = "sophieu"
        Me.clsophieu.HeaderText = "Phiếu nhập "
        Me.clsophieu.Name = "clsophieu"
        Me.clsophieu.ReadOnly = True
        Me.clsophieu.Width = 120
        '
        'clngay
        '
        Me.clngay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clngay.DataPropertyName = "ngay"
        Me.clngay.HeaderText = "Ngày nhập"
        Me.clngay.Name = "clngay"
        Me.clngay.ReadOnly = True
        '
        'cltrangthai
        '
        Me.cltrangthai.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.cltrangthai.DataPropertyName = "trangthai"
        Me.cltrangthai.HeaderText = "Trạng thái"
        Me.cltrangthai.Name = "cltrangthai"
        Me.cltrangthai.ReadOnly = True
        Me.cltrangthai.Width = 120
        '
        'frmXemChiTietTonGoiMau
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(763, 465)
        Me.Controls.Add(Me.dtggoimau)
        Me.Controls.Add(Me.palloc)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmXemChiTietTonGoiMau"
        Me.Text = "Chi tiêt gói máu"
        CType(Me.dtggoimau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.palloc.ResumeLayout(False)
        Me.palloc.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtggoimau As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblmaso As System.Windows.Forms.Label
    Friend WithEvents GridSearch1 As CommonComponents.GridSearch
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents palloc As System.Windows.Forms.Panel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbotrangthai As System.Windows.Forms.ComboBox
    Friend WithEvents btnLamTuoi As System.Windows.Forms.Button
    Friend WithEvents clmaso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clnhommau As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clhandung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clsophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltrangthai As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
