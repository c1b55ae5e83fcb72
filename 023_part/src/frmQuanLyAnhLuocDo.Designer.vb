<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmQuanLyAnhLuocDo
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
        Me.trvFile = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSubFolder = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditName = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.chkFolder = New System.Windows.Forms.CheckBox()
        Me.chkFile = New System.Windows.Forms.CheckBox()
        Me.SearchBox1 = New LrSystemCore.SearchBox()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.panImageEditor = New System.Windows.Forms.Panel()
        Me.panEditor = New System.Windows.Forms.Panel()
        Me.Panel1.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.panImageEditor.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.trvFile)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel1.Location = New System.Drawing.Point(598, 4)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(329, 541)
        Me.Panel1.TabIndex = 3
        '
        'trvFile
        '
        Me.trvFile.ContextMenuStrip = Me.ContextMenuStrip1
        Me.trvFile.Dock = System.Windows.Forms.DockStyle.Fill
        Me.trvFile.ImageIndex = 0
        Me.trvFile.ImageList = Me.ImageList1
        Me.trvFile.Location = New System.Drawing.Point(0, 0)
        Me.trvFile.Name = "trvFile"
        Me.trvFile.SelectedImageIndex = 0
        Me.trvFile.Size = New System.Drawing.Size(329, 508)
        Me.trvFile.TabIndex = 0
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFolder, Me.mnuSubFolder, Me.ToolStripMenuItem1, Me.mnuFile, Me.ToolStripMenuItem2, Me.mnuEditName, Me.mnuDelete})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(233, 126)
        '
        'mnuFolder
        '
        Me.mnuFolder.Image = Global.My.Resources.Resources.pngFolder
        Me.mnuFolder.Name = "mnuFolder"
        Me.mnuFolder.Size = New System.Drawing.Size(232, 22)
        Me.mnuFolder.Text = "Tạo thư mục cấp cha"
        '
        'mnuSubFolder
        '
        Me.mnuSubFolder.Image = Global.My.Resources.Resources.pngFolderAdd
        Me.mnuSubFolder.Name = "mnuSubFolder"
        Me.mnuSubFolder.Size = New System.Drawing.Size(232, 22)
        Me.mnuSubFolder.Text = "Tạo thư mục cấp con"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(229, 6)
        '
        'mnuFile
        '
        Me.mnuFile.Image = Global.My.Resources.Resources.image_16px
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(232, 22)
        Me.mnuFile.Text = "Nạp ảnh lược đồ vào thư mục"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        Me.ToolStripMenuItem2.Size = New System.Drawing.Size(229, 6)
        '
        'mnuEditName
        '
        Me.mnuEditName.Image = Global.My.Resources.Resources.Sua
        Me.mnuEditName.Name = "mnuEditName"
        Me.mnuEditName.Size = New System.Drawing.Size(232, 22)
        Me.mnuEditName.Text = "Sửa tên"
        '
        'mnuDelete
        '
        Me.mnuDelete.Image = Global.My.Resources.Resources.Xoa
        Me.mnuDelete.Name = "mnuDelete"
        Me.mnuDelete.Size = New System.Drawing.Size(232, 22)
        Me.mnuDelete.Text = "Xóa"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.btnSave)
        Me.Panel2.Controls.Add(Me.chkFolder)
        Me.Panel2.Controls.Add(Me.chkFile)
        Me.Panel2.Controls.Add(Me.SearchBox1)
        Me.Panel2.Controls.Add(Me.btnClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel2.Location = New System.Drawing.Point(0, 508)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Padding = New System.Windows.Forms.Padding(0, 3, 0, 0)
        Me.Panel2.Size = New System.Drawing.Size(329, 33)
        Me.Panel2.TabIndex = 1
        '
        'btnSave
        '
        Me.btnSave.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Image = Global.My.Resources.Resources.Luu
        Me.btnSave.Location = New System.Drawing.Point(193, 3)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(30, 30)
        Me.btnSave.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.btnSave, "Lưu ảnh đã chỉnh sửa")
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'chkFolder
        '
        Me.chkFolder.AutoSize = True
        Me.chkFolder.Location = New System.Drawing.Point(4, 9)
        Me.chkFolder.Name = "chkFolder"
        Me.chkFolder.Size = New System.Drawing.Size(15, 14)
        Me.chkFolder.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.chkFolder, "Tìm thư mục")
        Me.chkFolder.UseVisualStyleBackColor = True
        '
        'chkFile
        '
        Me.chkFile.AutoSize = True
        Me.chkFile.Checked = True
        Me.chkFile.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkFile.Location = New System.Drawing.Point(19, 9)
        Me.chkFile.Name = "chkFile"
        Me.chkFile.Size = New System.Drawing.Size(15, 14)
        Me.chkFile.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.chkFile, "Tìm ảnh")
        Me.chkFile.UseVisualStyleBackColor = True
        '
        'SearchBox1
        '
        Me.SearchBox1.BackColor = System.Drawing.SystemColors.Window
        Me.SearchBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.SearchBox1.Location = New System.Drawing.Point(35, 5)
        Me.SearchBox1.Name = "SearchBox1"
        Me.SearchBox1.Size = New System.Drawing.Size(155, 22)
        Me.SearchBox1.TabIndex = 8
        '
        'btnClose
        '
        Me.btnClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = Global.My.Resources.Resources.Thoat
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(223, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 30)
        Me.btnClose.TabIndex = 7
        Me.btnClose.Text = "&Thoát (Esc)"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'Splitter1
        '
        Me.Splitter1.Dock = System.Windows.Forms.DockStyle.Right
        Me.Splitter1.Location = New System.Drawing.Point(595, 4)
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.Size = New System.Drawing.Size(3, 541)
        Me.Splitter1.TabIndex = 5
        Me.Splitter1.TabStop = False
        '
        'panImageEditor
        '
        Me.panImageEditor.Controls.Add(Me.panEditor)
        Me.panImageEditor.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panImageEditor.Location = New System.Drawing.Point(4, 4)
        Me.panImageEditor.Name = "panImageEditor"
        Me.panImageEditor.Size = New System.Drawing.Size(591, 541)
        Me.panImageEditor.TabIndex = 6
        '
        'panEditor
        '
        Me.panEditor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.panEditor.Location = New System.Drawing.Point(0, -55)
        Me.panEditor.Name = "panEditor"
        Me.panEditor.Size = New System.Drawing.Size(591, 596)
        Me.panEditor.TabIndex = 0
        '
        'frmQuanLyAnhLuocDo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(931, 549)
        Me.Controls.Add(Me.panImageEditor)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmQuanLyAnhLuocDo"
        Me.Padding = New System.Windows.Forms.Padding(4)
        Me.Text = "Quản lý ảnh lược đồ"
        Me.Panel1.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.panImageEditor.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents trvFile As System.Windows.Forms.TreeView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuSubFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuEditName As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SearchBox1 As LrSystemCore.SearchBox
    Friend WithEvents chkFolder As System.Windows.Forms.CheckBox
    Friend WithEvents chkFile As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents panImageEditor As System.Windows.Forms.Panel
    Friend WithEvents panEditor As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
End Class
