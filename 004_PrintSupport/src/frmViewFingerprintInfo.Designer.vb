<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmViewFingerprintInfo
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
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.btnThoat = New CommonComponents.SplitButton()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.lblMaNVKy = New System.Windows.Forms.Label()
        Me.txtMaNVKy = New System.Windows.Forms.TextBox()
        Me.lblTenNVKy = New System.Windows.Forms.Label()
        Me.txtTenNVKy = New System.Windows.Forms.TextBox()
        Me.lblNgayKy = New System.Windows.Forms.Label()
        Me.txtNgayKy = New System.Windows.Forms.TextBox()
        Me.lblAiLam = New System.Windows.Forms.LinkLabel()
        Me.rtxtAiLam = New System.Windows.Forms.RichTextBox()
        Me.lblNguoiKy = New System.Windows.Forms.Label()
        Me.txtNguoiKy = New System.Windows.Forms.TextBox()
        Me.lblNgonTay = New System.Windows.Forms.Label()
        Me.txtNgonTay = New System.Windows.Forms.TextBox()
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(3, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(90, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.TabIndex = 5
        Me.btnThoat.Text = "Đóng"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.ToolTip.SetToolTip(Me.btnThoat, "Đóng (Esc)" & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & "Đóng cửa sổ.")
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 275)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(409, 36)
        Me.pnlFooter.TabIndex = 0
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(313, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(96, 36)
        Me.fpnButons.TabIndex = 1
        Me.fpnButons.WrapContents = False
        '
        'lblMaNVKy
        '
        Me.lblMaNVKy.AutoSize = True
        Me.lblMaNVKy.Location = New System.Drawing.Point(9, 9)
        Me.lblMaNVKy.Name = "lblMaNVKy"
        Me.lblMaNVKy.Size = New System.Drawing.Size(104, 16)
        Me.lblMaNVKy.TabIndex = 0
        Me.lblMaNVKy.Text = "Mã nhân viên ký"
        '
        'txtMaNVKy
        '
        Me.txtMaNVKy.Location = New System.Drawing.Point(128, 6)
        Me.txtMaNVKy.Name = "txtMaNVKy"
        Me.txtMaNVKy.ReadOnly = True
        Me.txtMaNVKy.Size = New System.Drawing.Size(82, 22)
        Me.txtMaNVKy.TabIndex = 1
        '
        'lblTenNVKy
        '
        Me.lblTenNVKy.AutoSize = True
        Me.lblTenNVKy.Location = New System.Drawing.Point(9, 37)
        Me.lblTenNVKy.Name = "lblTenNVKy"
        Me.lblTenNVKy.Size = New System.Drawing.Size(109, 16)
        Me.lblTenNVKy.TabIndex = 2
        Me.lblTenNVKy.Text = "Tên nhân viên ký"
        Me.ToolTip.SetToolTip(Me.lblTenNVKy, "Nhân viên cho bệnh nhân kí")
        '
        'txtTenNVKy
        '
        Me.txtTenNVKy.Location = New System.Drawing.Point(128, 34)
        Me.txtTenNVKy.Name = "txtTenNVKy"
        Me.txtTenNVKy.ReadOnly = True
        Me.txtTenNVKy.Size = New System.Drawing.Size(269, 22)
        Me.txtTenNVKy.TabIndex = 3
        '
        'lblNgayKy
        '
        Me.lblNgayKy.AutoSize = True
        Me.lblNgayKy.Location = New System.Drawing.Point(9, 121)
        Me.lblNgayKy.Name = "lblNgayKy"
        Me.lblNgayKy.Size = New System.Drawing.Size(58, 16)
        Me.lblNgayKy.TabIndex = 8
        Me.lblNgayKy.Text = "Ngày ký"
        '
        'txtNgayKy
        '
        Me.txtNgayKy.Location = New System.Drawing.Point(128, 118)
        Me.txtNgayKy.Name = "txtNgayKy"
        Me.txtNgayKy.ReadOnly = True
        Me.txtNgayKy.Size = New System.Drawing.Size(123, 22)
        Me.txtNgayKy.TabIndex = 9
        '
        'lblAiLam
        '
        Me.lblAiLam.AutoSize = True
        Me.lblAiLam.Location = New System.Drawing.Point(9, 149)
        Me.lblAiLam.Name = "lblAiLam"
        Me.lblAiLam.Size = New System.Drawing.Size(52, 16)
        Me.lblAiLam.TabIndex = 10
        Me.lblAiLam.TabStop = True
        Me.lblAiLam.Text = "Ai làm?"
        '
        'rtxtAiLam
        '
        Me.rtxtAiLam.Location = New System.Drawing.Point(12, 176)
        Me.rtxtAiLam.Name = "rtxtAiLam"
        Me.rtxtAiLam.ReadOnly = True
        Me.rtxtAiLam.Size = New System.Drawing.Size(385, 93)
        Me.rtxtAiLam.TabIndex = 11
        Me.rtxtAiLam.Text = ""
        '
        'lblNguoiKy
        '
        Me.lblNguoiKy.AutoSize = True
        Me.lblNguoiKy.Location = New System.Drawing.Point(9, 65)
        Me.lblNguoiKy.Name = "lblNguoiKy"
        Me.lblNguoiKy.Size = New System.Drawing.Size(61, 16)
        Me.lblNguoiKy.TabIndex = 4
        Me.lblNguoiKy.Text = "Người ký"
        Me.ToolTip.SetToolTip(Me.lblNguoiKy, "Người thực hiện kí vân tay")
        '
        'txtNguoiKy
        '
        Me.txtNguoiKy.Location = New System.Drawing.Point(128, 62)
        Me.txtNguoiKy.Name = "txtNguoiKy"
        Me.txtNguoiKy.ReadOnly = True
        Me.txtNguoiKy.Size = New System.Drawing.Size(269, 22)
        Me.txtNguoiKy.TabIndex = 5
        '
        'lblNgonTay
        '
        Me.lblNgonTay.AutoSize = True
        Me.lblNgonTay.Location = New System.Drawing.Point(9, 93)
        Me.lblNgonTay.Name = "lblNgonTay"
        Me.lblNgonTay.Size = New System.Drawing.Size(62, 16)
        Me.lblNgonTay.TabIndex = 6
        Me.lblNgonTay.Text = "Ngón tay"
        Me.ToolTip.SetToolTip(Me.lblNgonTay, "Ngón tay kí vân tay")
        '
        'txtNgonTay
        '
        Me.txtNgonTay.Location = New System.Drawing.Point(128, 90)
        Me.txtNgonTay.Name = "txtNgonTay"
        Me.txtNgonTay.ReadOnly = True
        Me.txtNgonTay.Size = New System.Drawing.Size(123, 22)
        Me.txtNgonTay.TabIndex = 7
        '
        'frmViewFingerprintInfo
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(409, 311)
        Me.Controls.Add(Me.rtxtAiLam)
        Me.Controls.Add(Me.lblAiLam)
        Me.Controls.Add(Me.txtNgonTay)
        Me.Controls.Add(Me.lblNgonTay)
        Me.Controls.Add(Me.txtNgayKy)
        Me.Controls.Add(Me.lblNgayKy)
        Me.Controls.Add(Me.txtNguoiKy)
        Me.Controls.Add(Me.lblNguoiKy)
        Me.Controls.Add(Me.txtTenNVKy)
        Me.Controls.Add(Me.lblTenNVKy)
        Me.Controls.Add(Me.txtMaNVKy)
        Me.Controls.Add(Me.lblMaNVKy)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmViewFingerprintInfo"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Thông tin ký vân tay"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Protected Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Protected Friend WithEvents btnThoat As CommonComponents.SplitButton
    Friend WithEvents lblMaNVKy As System.Windows.Forms.Label
    Friend WithEvents txtMaNVKy As System.Windows.Forms.TextBox
    Friend WithEvents lblTenNVKy As System.Windows.Forms.Label
    Friend WithEvents txtTenNVKy As System.Windows.Forms.TextBox
    Friend WithEvents lblNgayKy As System.Windows.Forms.Label
    Friend WithEvents txtNgayKy As System.Windows.Forms.TextBox
    Friend WithEvents lblAiLam As System.Windows.Forms.LinkLabel
    Friend WithEvents rtxtAiLam As System.Windows.Forms.RichTextBox
    Friend WithEvents lblNguoiKy As System.Windows.Forms.Label
    Friend WithEvents txtNguoiKy As System.Windows.Forms.TextBox
    Friend WithEvents lblNgonTay As System.Windows.Forms.Label
    Friend WithEvents txtNgonTay As System.Windows.Forms.TextBox
End Class
