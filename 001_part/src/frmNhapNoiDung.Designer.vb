<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNhapNoiDung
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
        Me.btnChen = New System.Windows.Forms.Button
        Me.btnGhiDe = New System.Windows.Forms.Button
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtChamSoc = New CommonComponents.MultiSelect
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnChen
        '
        Me.btnChen.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnChen.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnChen.Image = Global.My.Resources.Resources.Sua
        Me.btnChen.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnChen.Location = New System.Drawing.Point(12, 39)
        Me.btnChen.Name = "btnChen"
        Me.btnChen.Size = New System.Drawing.Size(68, 25)
        Me.btnChen.TabIndex = 22
        Me.btnChen.Text = "Chèn"
        Me.btnChen.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnChen.UseVisualStyleBackColor = True
        '
        'btnGhiDe
        '
        Me.btnGhiDe.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnGhiDe.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGhiDe.Image = Global.My.Resources.Resources.Sua
        Me.btnGhiDe.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGhiDe.Location = New System.Drawing.Point(12, 66)
        Me.btnGhiDe.Name = "btnGhiDe"
        Me.btnGhiDe.Size = New System.Drawing.Size(68, 23)
        Me.btnGhiDe.TabIndex = 21
        Me.btnGhiDe.Text = "Đè"
        Me.btnGhiDe.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGhiDe.UseVisualStyleBackColor = True
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnGhiDe)
        Me.Panel2.Controls.Add(Me.btnChen)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Controls.Add(Me.txtChamSoc)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Margin = New System.Windows.Forms.Padding(4)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(580, 93)
        Me.Panel2.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 15)
        Me.Label2.Margin = New System.Windows.Forms.Padding(4, 0, 4, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(67, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Chăm sóc"
        '
        'txtChamSoc
        '
        Me.txtChamSoc.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtChamSoc.AutoFitDropDownWidth = False
        Me.txtChamSoc.ColumnHeadersVisible = True
        Me.txtChamSoc.DisplayMember = "tenchamsoc"
        Me.txtChamSoc.DropDownWidth = 400
        Me.txtChamSoc.ExCodeColumnWidth = 60
        Me.txtChamSoc.ExCodeMember = "machamsoc"
        Me.txtChamSoc.GridSearchTargetColums = ""
        Me.txtChamSoc.Location = New System.Drawing.Point(84, 8)
        Me.txtChamSoc.Margin = New System.Windows.Forms.Padding(4)
        Me.txtChamSoc.MaxDropDownItems = 10
        Me.txtChamSoc.Name = "txtChamSoc"
        Me.txtChamSoc.Size = New System.Drawing.Size(492, 27)
        Me.txtChamSoc.TabIndex = 0
        Me.txtChamSoc.Text = "Không chọn"
        Me.txtChamSoc.ValueMember = "idmachamsoc"
        '
        'frmNhapNoiDung
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(580, 93)
        Me.Controls.Add(Me.Panel2)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNhapNoiDung"
        Me.ShowInTaskbar = False
        Me.Text = "Nhập nội dung chăm sóc"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents txtChamSoc As CommonComponents.MultiSelect
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnChen As System.Windows.Forms.Button
    Friend WithEvents btnGhiDe As System.Windows.Forms.Button
End Class
