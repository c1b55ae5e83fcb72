<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThongTinBoSung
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnLuu = New CommonComponents.SplitButton()
        Me.btnThoat = New CommonComponents.SplitButton()
        Me.grNhanBenhPham = New System.Windows.Forms.GroupBox()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.txtNgayNhan3 = New CommonComponents.DateTimePickerX(Me.components)
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.txtNgayNhan2 = New CommonComponents.DateTimePickerX(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.grNhanBenhPham.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnLuu)
        Me.Panel1.Controls.Add(Me.btnThoat)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 263)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(622, 30)
        Me.Panel1.TabIndex = 0
        '
        'btnLuu
        '
        Me.btnLuu.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnLuu.Image = Global.My.Resources.Resources.Luu
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(417, 0)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(90, 30)
        Me.btnLuu.SplitButtonVisible = False
        Me.btnLuu.TabIndex = 1
        Me.btnLuu.Text = "Lưu (F2)"
        Me.btnLuu.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnThoat
        '
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.Image = Global.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(507, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(115, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.TabIndex = 0
        Me.btnThoat.Text = "Thoát (ESC)"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'grNhanBenhPham
        '
        Me.grNhanBenhPham.Controls.Add(Me.Panel13)
        Me.grNhanBenhPham.Controls.Add(Me.Panel12)
        Me.grNhanBenhPham.Dock = System.Windows.Forms.DockStyle.Top
        Me.grNhanBenhPham.Location = New System.Drawing.Point(0, 0)
        Me.grNhanBenhPham.Name = "grNhanBenhPham"
        Me.grNhanBenhPham.Size = New System.Drawing.Size(622, 78)
        Me.grNhanBenhPham.TabIndex = 1
        Me.grNhanBenhPham.TabStop = False
        Me.grNhanBenhPham.Text = "Nhận bệnh phẩm"
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.txtNgayNhan3)
        Me.Panel13.Controls.Add(Me.Label5)
        Me.Panel13.Location = New System.Drawing.Point(278, 20)
        Me.Panel13.Name = "Panel13"
        Me.Panel13.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel13.Size = New System.Drawing.Size(254, 24)
        Me.Panel13.TabIndex = 44
        '
        'txtNgayNhan3
        '
        Me.txtNgayNhan3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNgayNhan3.Location = New System.Drawing.Point(104, 1)
        Me.txtNgayNhan3.Name = "txtNgayNhan3"
        Me.txtNgayNhan3.Size = New System.Drawing.Size(149, 22)
        Me.txtNgayNhan3.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label5.Location = New System.Drawing.Point(1, 1)
        Me.Label5.Name = "Label5"
        Me.Label5.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label5.Size = New System.Drawing.Size(103, 22)
        Me.Label5.TabIndex = 5
        Me.Label5.Text = "Ngày nhận 3:"
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.txtNgayNhan2)
        Me.Panel12.Controls.Add(Me.Label4)
        Me.Panel12.Location = New System.Drawing.Point(7, 20)
        Me.Panel12.Name = "Panel12"
        Me.Panel12.Padding = New System.Windows.Forms.Padding(1)
        Me.Panel12.Size = New System.Drawing.Size(266, 24)
        Me.Panel12.TabIndex = 43
        '
        'txtNgayNhan2
        '
        Me.txtNgayNhan2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtNgayNhan2.Location = New System.Drawing.Point(104, 1)
        Me.txtNgayNhan2.Name = "txtNgayNhan2"
        Me.txtNgayNhan2.Size = New System.Drawing.Size(161, 22)
        Me.txtNgayNhan2.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(1, 1)
        Me.Label4.Name = "Label4"
        Me.Label4.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Label4.Size = New System.Drawing.Size(103, 22)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "Ngày nhận 2:"
        '
        'frmThongTinBoSung
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.ClientSize = New System.Drawing.Size(622, 293)
        Me.Controls.Add(Me.grNhanBenhPham)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThongTinBoSung"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Thông tin bổ sung"
        Me.Panel1.ResumeLayout(False)
        Me.grNhanBenhPham.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnThoat As CommonComponents.SplitButton
    Friend WithEvents btnLuu As CommonComponents.SplitButton
    Friend WithEvents grNhanBenhPham As System.Windows.Forms.GroupBox
    Friend WithEvents Panel13 As System.Windows.Forms.Panel
    Friend WithEvents txtNgayNhan3 As CommonComponents.DateTimePickerX
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents txtNgayNhan2 As CommonComponents.DateTimePickerX
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
