<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmchongoimau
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
        Me.dtggoimau = New System.Windows.Forms.DataGridView()
        Me.clmaso = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clsophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cltonkho = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clmaview = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cltenhh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.GridSearch1 = New CommonComponents.GridSearch()
        Me.lblmaso = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        CType(Me.dtggoimau, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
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
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtggoimau.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtggoimau.ColumnHeadersHeight = 25
        Me.dtggoimau.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtggoimau.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmaso, Me.clsophieu, Me.clngay, Me.cltonkho, Me.clmaview, Me.cltenhh})
        Me.dtggoimau.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtggoimau.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtggoimau.EnableHeadersVisualStyles = False
        Me.dtggoimau.Location = New System.Drawing.Point(0, 0)
        Me.dtggoimau.Name = "dtggoimau"
        Me.dtggoimau.ReadOnly = True
        Me.dtggoimau.RowHeadersVisible = False
        Me.dtggoimau.Size = New System.Drawing.Size(795, 433)
        Me.dtggoimau.TabIndex = 0
        '
        'clmaso
        '
        Me.clmaso.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clmaso.DataPropertyName = "maso"
        Me.clmaso.HeaderText = "Mã gói máu"
        Me.clmaso.Name = "clmaso"
        Me.clmaso.ReadOnly = True
        Me.clmaso.Width = 150
        '
        'clsophieu
        '
        Me.clsophieu.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clsophieu.DataPropertyName = "sophieu"
        Me.clsophieu.HeaderText = "Phiếu nhập "
        Me.clsophieu.Name = "clsophieu"
        Me.clsophieu.ReadOnly = True
        '
        'clngay
        '
        Me.clngay.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clngay.DataPropertyName = "ngay"
        Me.clngay.HeaderText = "Ngày nhập"
        Me.clngay.Name = "clngay"
        Me.clngay.ReadOnly = True
        '
        'cltonkho
        '
        Me.cltonkho.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.cltonkho.DataPropertyName = "tonkho"
        Me.cltonkho.HeaderText = "Tồn kho"
        Me.cltonkho.Name = "cltonkho"
        Me.cltonkho.ReadOnly = True
        Me.cltonkho.Width = 80
        '
        'clmaview
        '
        Me.clmaview.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.clmaview.DataPropertyName = "maview"
        Me.clmaview.HeaderText = "Mã hàng"
        Me.clmaview.Name = "clmaview"
        Me.clmaview.ReadOnly = True
        '
        'cltenhh
        '
        Me.cltenhh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.cltenhh.DataPropertyName = "tenhh"
        Me.cltenhh.HeaderText = "Tên hàng"
        Me.cltenhh.Name = "cltenhh"
        Me.cltenhh.ReadOnly = True
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnLuu)
        Me.Panel1.Controls.Add(Me.GridSearch1)
        Me.Panel1.Controls.Add(Me.lblmaso)
        Me.Panel1.Controls.Add(Me.btnThoat)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 433)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(795, 32)
        Me.Panel1.TabIndex = 1
        '
        'btnLuu
        '
        Me.btnLuu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Gray
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(602, 0)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(86, 32)
        Me.btnLuu.TabIndex = 6
        Me.btnLuu.TabStop = False
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'GridSearch1
        '
        Me.GridSearch1.BackColor = System.Drawing.SystemColors.Window
        Me.GridSearch1.DataGridView = Me.dtggoimau
        Me.GridSearch1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GridSearch1.Location = New System.Drawing.Point(69, 6)
        Me.GridSearch1.Name = "GridSearch1"
        Me.GridSearch1.Size = New System.Drawing.Size(339, 22)
        Me.GridSearch1.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.[Auto]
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
        Me.btnThoat.Location = New System.Drawing.Point(688, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(107, 32)
        Me.btnThoat.TabIndex = 7
        Me.btnThoat.TabStop = False
        Me.btnThoat.Text = "Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'frmchongoimau
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(795, 465)
        Me.Controls.Add(Me.dtggoimau)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.Name = "frmchongoimau"
        Me.Text = "Chọn gói máu"
        CType(Me.dtggoimau, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtggoimau As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblmaso As System.Windows.Forms.Label
    Friend WithEvents clmaso As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clsophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltonkho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clmaview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GridSearch1 As CommonComponents.GridSearch
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnThoat As System.Windows.Forms.Button
End Class
