<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDinhKemPDF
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
        Me.dtgPDF = New System.Windows.Forms.DataGridView()
        Me.clID = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clfilename = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.clupload = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.cldelete = New System.Windows.Forms.DataGridViewButtonColumn()
        CType(Me.dtgPDF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtgPDF
        '
        Me.dtgPDF.BackgroundColor = System.Drawing.Color.White
        Me.dtgPDF.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtgPDF.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dtgPDF.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clID, Me.clfilename, Me.clupload, Me.cldelete})
        Me.dtgPDF.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtgPDF.Location = New System.Drawing.Point(0, 0)
        Me.dtgPDF.Name = "dtgPDF"
        Me.dtgPDF.RowHeadersWidth = 25
        Me.dtgPDF.Size = New System.Drawing.Size(648, 314)
        Me.dtgPDF.TabIndex = 1
        '
        'clID
        '
        Me.clID.DataPropertyName = "id"
        Me.clID.HeaderText = "ID"
        Me.clID.Name = "clID"
        Me.clID.ReadOnly = True
        Me.clID.Width = 50
        '
        'clfilename
        '
        Me.clfilename.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.clfilename.DataPropertyName = "tenfile"
        Me.clfilename.HeaderText = "Tên file"
        Me.clfilename.Name = "clfilename"
        Me.clfilename.ReadOnly = True
        '
        'clupload
        '
        Me.clupload.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.clupload.HeaderText = ""
        Me.clupload.Name = "clupload"
        Me.clupload.ReadOnly = True
        Me.clupload.Width = 30
        '
        'cldelete
        '
        Me.cldelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cldelete.HeaderText = ""
        Me.cldelete.Name = "cldelete"
        Me.cldelete.ReadOnly = True
        Me.cldelete.Width = 30
        '
        'frmDinhKemPDF
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(648, 314)
        Me.Controls.Add(Me.dtgPDF)
        Me.Name = "frmDinhKemPDF"
        Me.Text = "Đính kèm PDF"
        CType(Me.dtgPDF, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents dtgPDF As DataGridView
    Friend WithEvents clID As DataGridViewTextBoxColumn
    Friend WithEvents clfilename As DataGridViewTextBoxColumn
    Friend WithEvents clupload As DataGridViewButtonColumn
    Friend WithEvents cldelete As DataGridViewButtonColumn
End Class
