<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDoicode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDoicode))
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.btnDoiBarcode = New LrSystemCore.SplitButton()
        Me.btnThoat = New LrSystemCore.SplitButton()
        Me.msSID = New LrSystemCore.MultiSelect()
        Me.Panel1.SuspendLayout()
        Me.msSID.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.btnDoiBarcode)
        Me.Panel1.Controls.Add(Me.btnThoat)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 278)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(567, 30)
        Me.Panel1.TabIndex = 1
        '
        'btnDoiBarcode
        '
        Me.btnDoiBarcode.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDoiBarcode.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDoiBarcode.Location = New System.Drawing.Point(377, 0)
        Me.btnDoiBarcode.Name = "btnDoiBarcode"
        Me.btnDoiBarcode.Size = New System.Drawing.Size(95, 30)
        Me.btnDoiBarcode.SplitButtonVisible = False
        Me.btnDoiBarcode.SplitImage = CType(resources.GetObject("btnDoiBarcode.SplitImage"), System.Drawing.Image)
        Me.btnDoiBarcode.TabIndex = 1
        Me.btnDoiBarcode.Text = "Đổi barcode"
        Me.btnDoiBarcode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'btnThoat
        '
        Me.btnThoat.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(472, 0)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(95, 30)
        Me.btnThoat.SplitButtonVisible = False
        Me.btnThoat.SplitImage = CType(resources.GetObject("btnThoat.SplitImage"), System.Drawing.Image)
        Me.btnThoat.TabIndex = 0
        Me.btnThoat.Text = "Thoát"
        Me.btnThoat.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'msSID
        '
        Me.msSID.DisplayColumnHeaderText = "Barcode"
        Me.msSID.DisplayMember = "barcode"
        Me.msSID.DisplayStyle = LrSystemCore.MultiSelectStyles.CheckBox
        Me.msSID.Dock = System.Windows.Forms.DockStyle.Fill
        Me.msSID.GridSearchTargetColums = ""
        Me.msSID.Location = New System.Drawing.Point(0, 0)
        Me.msSID.MultiSelect = False
        Me.msSID.Name = "msSID"
        Me.msSID.Size = New System.Drawing.Size(567, 278)
        Me.msSID.TabIndex = 2
        Me.msSID.Text = "Không chọn"
        Me.msSID.ValueMember = "barcode"
        '
        'frmDoicode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(567, 308)
        Me.Controls.Add(Me.msSID)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "frmDoicode"
        Me.ShowIcon = False
        Me.Text = "Đổi barcode"
        Me.Panel1.ResumeLayout(False)
        Me.msSID.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnThoat As LrSystemCore.SplitButton
    Friend WithEvents btnDoiBarcode As LrSystemCore.SplitButton
    Friend WithEvents msSID As LrSystemCore.MultiSelect
End Class
