<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDV24hChuaLam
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
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.pnNutBam = New System.Windows.Forms.Panel()
        Me.lblKeNut = New System.Windows.Forms.Label()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.dtgDV = New System.Windows.Forms.DataGridView()
        Me.txtgtenhh = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgsophieu = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgtennv = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.txtgngay = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.pnNutBam.SuspendLayout()
        CType(Me.dtgDV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pnNutBam
        '
        Me.pnNutBam.Controls.Add(Me.lblKeNut)
        Me.pnNutBam.Controls.Add(Me.btnThoat)
        Me.pnNutBam.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnNutBam.Location = New System.Drawing.Point(0, 323)
        Me.pnNutBam.Name = "pnNutBam"
        Me.pnNutBam.Size = New System.Drawing.Size(734, 38)
        Me.pnNutBam.TabIndex = 4
        '
        'lblKeNut
        '
        Me.lblKeNut.BackColor = System.Drawing.Color.Silver
        Me.lblKeNut.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblKeNut.Location = New System.Drawing.Point(0, 0)
        Me.lblKeNut.Name = "lblKeNut"
        Me.lblKeNut.Size = New System.Drawing.Size(734, 1)
        Me.lblKeNut.TabIndex = 7
        '
        'btnThoat
        '
        Me.btnThoat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(622, 5)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(106, 30)
        Me.btnThoat.TabIndex = 10
        Me.btnThoat.Text = "&Thoát (Esc)"
        Me.btnThoat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'dtgDV
        '
        Me.dtgDV.AllowUserToAddRows = False
        Me.dtgDV.AllowUserToDeleteRows = False
        Me.dtgDV.AllowUserToResizeColumns = False
        Me.dtgDV.AllowUserToResizeRows = False
        Me.dtgDV.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.dtgDV.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtgDV.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.txtgtenhh, Me.txtgsophieu, Me.txtgtennv, Me.txtgngay})
        Me.dtgDV.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgDV.Location = New System.Drawing.Point(0, 0)
        Me.dtgDV.MultiSelect = False
        Me.dtgDV.Name = "dtgDV"
        Me.dtgDV.ReadOnly = True
        Me.dtgDV.RowHeadersVisible = False
        Me.dtgDV.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dtgDV.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dtgDV.Size = New System.Drawing.Size(734, 323)
        Me.dtgDV.TabIndex = 5
        '
        'txtgtenhh
        '
        Me.txtgtenhh.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.txtgtenhh.DataPropertyName = "tendichvu"
        Me.txtgtenhh.HeaderText = "Tên dịch vụ"
        Me.txtgtenhh.Name = "txtgtenhh"
        Me.txtgtenhh.ReadOnly = True
        Me.txtgtenhh.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        '
        'txtgsophieu
        '
        Me.txtgsophieu.DataPropertyName = "sophieu"
        Me.txtgsophieu.HeaderText = "Số phiếu"
        Me.txtgsophieu.Name = "txtgsophieu"
        Me.txtgsophieu.ReadOnly = True
        Me.txtgsophieu.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgsophieu.Width = 90
        '
        'txtgtennv
        '
        Me.txtgtennv.DataPropertyName = "tennv"
        Me.txtgtennv.HeaderText = "Bác sỹ chỉ định"
        Me.txtgtennv.Name = "txtgtennv"
        Me.txtgtennv.ReadOnly = True
        Me.txtgtennv.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgtennv.Width = 180
        '
        'txtgngay
        '
        Me.txtgngay.DataPropertyName = "ngay"
        DataGridViewCellStyle5.Format = "dd/MM/yyyy HH:mm"
        Me.txtgngay.DefaultCellStyle = DataGridViewCellStyle5
        Me.txtgngay.HeaderText = "Ngày chỉ định"
        Me.txtgngay.Name = "txtgngay"
        Me.txtgngay.ReadOnly = True
        Me.txtgngay.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.txtgngay.Width = 110
        '
        'frmDV24hChuaLam
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 361)
        Me.ControlBox = False
        Me.Controls.Add(Me.dtgDV)
        Me.Controls.Add(Me.pnNutBam)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmDV24hChuaLam"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Danh sách các dịch vụ quá 24 giơ chưa làm"
        Me.pnNutBam.ResumeLayout(False)
        CType(Me.dtgDV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnNutBam As System.Windows.Forms.Panel
    Friend WithEvents lblKeNut As System.Windows.Forms.Label
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents dtgDV As System.Windows.Forms.DataGridView
    Friend WithEvents txtgtenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgsophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgtennv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgngay As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
