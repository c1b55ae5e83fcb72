<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmLapKQXetNghiemV2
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
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer()
        Me.pnLoc = New System.Windows.Forms.Panel()
        Me.pnSearch = New System.Windows.Forms.Panel()
        Me.pnInfo = New System.Windows.Forms.Panel()
        Me.pnActions = New System.Windows.Forms.Panel()
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.SuspendLayout()
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnSearch)
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnLoc)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnActions)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnInfo)
        Me.SplitContainer1.Size = New System.Drawing.Size(1067, 554)
        Me.SplitContainer1.SplitterDistance = 355
        Me.SplitContainer1.TabIndex = 0
        '
        'pnLoc
        '
        Me.pnLoc.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnLoc.Location = New System.Drawing.Point(0, 0)
        Me.pnLoc.Name = "pnLoc"
        Me.pnLoc.Size = New System.Drawing.Size(355, 100)
        Me.pnLoc.TabIndex = 0
        '
        'pnSearch
        '
        Me.pnSearch.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnSearch.Location = New System.Drawing.Point(0, 524)
        Me.pnSearch.Name = "pnSearch"
        Me.pnSearch.Size = New System.Drawing.Size(355, 30)
        Me.pnSearch.TabIndex = 1
        '
        'pnInfo
        '
        Me.pnInfo.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnInfo.Location = New System.Drawing.Point(0, 0)
        Me.pnInfo.Name = "pnInfo"
        Me.pnInfo.Size = New System.Drawing.Size(708, 100)
        Me.pnInfo.TabIndex = 1
        '
        'pnActions
        '
        Me.pnActions.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnActions.Location = New System.Drawing.Point(0, 524)
        Me.pnActions.Name = "pnActions"
        Me.pnActions.Size = New System.Drawing.Size(708, 30)
        Me.pnActions.TabIndex = 2
        '
        'frmLapKQXetNghiemV2
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1067, 554)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmLapKQXetNghiemV2"
        Me.Text = "Lập kết quả Xét Nghiệm V2"
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        CType(Me.SplitContainer1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnSearch As System.Windows.Forms.Panel
    Friend WithEvents pnLoc As System.Windows.Forms.Panel
    Friend WithEvents pnInfo As System.Windows.Forms.Panel
    Friend WithEvents pnActions As System.Windows.Forms.Panel
End Class
