<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNhapDuLieu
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNhapDuLieu))
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnHuy = New System.Windows.Forms.Button()
        Me.btnDongY = New System.Windows.Forms.Button()
        Me.txtSoTien = New LrSystemCore.ExTextComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 60)
        Me.pnlFooter.Margin = New System.Windows.Forms.Padding(4)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(279, 40)
        Me.pnlFooter.TabIndex = 0
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnHuy)
        Me.fpnButons.Controls.Add(Me.btnDongY)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(100, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(5)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(179, 40)
        Me.fpnButons.TabIndex = 1
        Me.fpnButons.WrapContents = False
        '
        'btnHuy
        '
        Me.btnHuy.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnHuy.Location = New System.Drawing.Point(91, 3)
        Me.btnHuy.Name = "btnHuy"
        Me.btnHuy.Size = New System.Drawing.Size(85, 28)
        Me.btnHuy.TabIndex = 1
        Me.btnHuy.Text = "Hủy bỏ"
        Me.btnHuy.UseVisualStyleBackColor = True
        '
        'btnDongY
        '
        Me.btnDongY.Location = New System.Drawing.Point(3, 3)
        Me.btnDongY.Margin = New System.Windows.Forms.Padding(3, 3, 0, 3)
        Me.btnDongY.Name = "btnDongY"
        Me.btnDongY.Size = New System.Drawing.Size(85, 28)
        Me.btnDongY.TabIndex = 0
        Me.btnDongY.Text = "Đồng ý"
        Me.btnDongY.UseVisualStyleBackColor = True
        '
        'txtSoTien
        '
        Me.txtSoTien.AutoFitDropDownWidth = False
        Me.txtSoTien.DescriptionColumnWidth = 175
        Me.txtSoTien.DescriptionMember = "hienthi"
        Me.txtSoTien.DisplayMember = "sotien"
        Me.txtSoTien.DropDownStyle = LrSystemCore.ExTextComboBox.DropDownStyles.List
        Me.txtSoTien.DropDownWidth = 275
        Me.txtSoTien.Image = CType(resources.GetObject("txtSoTien.Image"), System.Drawing.Image)
        Me.txtSoTien.Location = New System.Drawing.Point(101, 23)
        Me.txtSoTien.Name = "txtSoTien"
        Me.txtSoTien.Size = New System.Drawing.Size(175, 22)
        Me.txtSoTien.TabIndex = 0
        Me.txtSoTien.ValueMember = "sotien"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(83, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Nhập số tiền"
        '
        'frmNhapDuLieu
        '
        Me.AcceptButton = Me.btnDongY
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btnHuy
        Me.ClientSize = New System.Drawing.Size(279, 100)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtSoTien)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNhapDuLieu"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnHuy As System.Windows.Forms.Button
    Friend WithEvents btnDongY As System.Windows.Forms.Button
    Friend WithEvents txtSoTien As LrSystemCore.ExTextComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
