<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPhieuKhamCK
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPhieuKhamCK))
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.panButton = New System.Windows.Forms.Panel()
        Me.btnNew = New System.Windows.Forms.Button()
        Me.btnEdit = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.btnPrint = New LrHelperCore.BtnPrint()
        Me.lblID = New System.Windows.Forms.Label()
        Me.lblCount = New System.Windows.Forms.Label()
        Me.hsbBar = New System.Windows.Forms.HScrollBar()
        Me.panphauthuat = New DesignForms.ReportParameter()
        Me.tolToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.panButton.SuspendLayout()
        Me.btnPrint.ExPanel.SuspendLayout()
        Me.btnPrint.FlowPanelCheck.SuspendLayout()
        Me.btnPrint.FlowPanelSettings.SuspendLayout()
        Me.btnPrint.PanelFooter.SuspendLayout()
        Me.btnPrint.PanelOptions.SuspendLayout()
        Me.btnPrint.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnSave
        '
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnSave.Enabled = False
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Image = Global.LrSystemCore.My.Resources.Resources.Luu
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnSave.Location = New System.Drawing.Point(365, 0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(85, 30)
        Me.btnSave.TabIndex = 1
        Me.btnSave.Text = "Lưu (F2)"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClose.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnClose.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClose.Image = Global.LrSystemCore.My.Resources.Resources.Thoat
        Me.btnClose.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnClose.Location = New System.Drawing.Point(619, 0)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(106, 30)
        Me.btnClose.TabIndex = 0
        Me.btnClose.Text = "&Thoát (Esc)"
        Me.btnClose.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'panButton
        '
        Me.panButton.Controls.Add(Me.btnNew)
        Me.panButton.Controls.Add(Me.btnEdit)
        Me.panButton.Controls.Add(Me.btnSave)
        Me.panButton.Controls.Add(Me.btnDelete)
        Me.panButton.Controls.Add(Me.btnPrint)
        Me.panButton.Controls.Add(Me.btnClose)
        Me.panButton.Controls.Add(Me.lblID)
        Me.panButton.Controls.Add(Me.lblCount)
        Me.panButton.Controls.Add(Me.hsbBar)
        Me.panButton.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.panButton.Location = New System.Drawing.Point(3, 421)
        Me.panButton.Name = "panButton"
        Me.panButton.Size = New System.Drawing.Size(725, 30)
        Me.panButton.TabIndex = 53
        '
        'btnNew
        '
        Me.btnNew.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnNew.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnNew.Image = Global.LrSystemCore.My.Resources.Resources.Them
        Me.btnNew.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnNew.Location = New System.Drawing.Point(180, 0)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(95, 30)
        Me.btnNew.TabIndex = 7
        Me.btnNew.Text = "Thêm (F3)"
        Me.btnNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnEdit.Enabled = False
        Me.btnEdit.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEdit.Image = Global.LrSystemCore.My.Resources.Resources.Sua
        Me.btnEdit.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEdit.Location = New System.Drawing.Point(275, 0)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(90, 30)
        Me.btnEdit.TabIndex = 5
        Me.btnEdit.Text = "Sửa (F4)"
        Me.btnEdit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnDelete.Enabled = False
        Me.btnDelete.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnDelete.Image = Global.LrSystemCore.My.Resources.Resources.Xoa
        Me.btnDelete.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDelete.Location = New System.Drawing.Point(450, 0)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(88, 30)
        Me.btnDelete.TabIndex = 4
        Me.btnDelete.Text = "Xoá (F8)"
        Me.btnDelete.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.CheckInLuon.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPrint.CheckInLuon.AutoSize = True
        Me.btnPrint.CheckInLuon.Location = New System.Drawing.Point(73, 6)
        Me.btnPrint.CheckInLuon.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnPrint.CheckInLuon.Name = "ChkInLuon"
        Me.btnPrint.CheckInLuon.Size = New System.Drawing.Size(64, 20)
        Me.btnPrint.CheckInLuon.TabIndex = 0
        Me.btnPrint.CheckInLuon.Text = "In &luôn"
        Me.btnPrint.CheckInLuon.UseVisualStyleBackColor = True
        Me.btnPrint.CheckMacDinh.Anchor = System.Windows.Forms.AnchorStyles.Right
        Me.btnPrint.CheckMacDinh.AutoSize = True
        Me.btnPrint.CheckMacDinh.Location = New System.Drawing.Point(137, 6)
        Me.btnPrint.CheckMacDinh.Margin = New System.Windows.Forms.Padding(0, 4, 0, 0)
        Me.btnPrint.CheckMacDinh.Name = "ChkMacDinh"
        Me.btnPrint.CheckMacDinh.Size = New System.Drawing.Size(80, 20)
        Me.btnPrint.CheckMacDinh.TabIndex = 0
        Me.btnPrint.CheckMacDinh.Text = "&Mặc định"
        Me.btnPrint.CheckMacDinh.UseVisualStyleBackColor = True
        Me.btnPrint.chkInLuon = Me.btnPrint.CheckInLuon
        Me.btnPrint.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPrint.ExPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btnPrint.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.ExPanel.ForeColor = System.Drawing.Color.Black
        Me.btnPrint.ExPanel.Location = New System.Drawing.Point(435, 175)
        Me.btnPrint.ExPanel.Name = "ExPanel"
        Me.btnPrint.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnPrint.ExPanel.Size = New System.Drawing.Size(296, 246)
        Me.btnPrint.ExPanel.TabIndex = 0
        Me.btnPrint.ExPanelSize = New System.Drawing.Size(296, 246)
        Me.btnPrint.FlowPanelCheck.AutoSize = True
        Me.btnPrint.FlowPanelCheck.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPrint.FlowPanelCheck.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.btnPrint.FlowPanelCheck.Location = New System.Drawing.Point(77, 0)
        Me.btnPrint.FlowPanelCheck.Name = "FpnCheck"
        Me.btnPrint.FlowPanelCheck.Size = New System.Drawing.Size(217, 26)
        Me.btnPrint.FlowPanelCheck.TabIndex = 0
        Me.btnPrint.FlowPanelCheck.WrapContents = False
        Me.btnPrint.FlowPanelSettings.AutoSize = True
        Me.btnPrint.FlowPanelSettings.Dock = System.Windows.Forms.DockStyle.Left
        Me.btnPrint.FlowPanelSettings.Location = New System.Drawing.Point(0, 0)
        Me.btnPrint.FlowPanelSettings.Name = "FpnSettings"
        Me.btnPrint.FlowPanelSettings.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.btnPrint.FlowPanelSettings.Size = New System.Drawing.Size(80, 26)
        Me.btnPrint.FlowPanelSettings.TabIndex = 0
        Me.btnPrint.FlowPanelSettings.WrapContents = False
        Me.btnPrint.Image = CType(resources.GetObject("btnPrint.Image"), System.Drawing.Image)
        Me.btnPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnPrint.KeyMauIn = "TrinhTuPhauThuat"
        Me.btnPrint.KeyMIni = ""
        Me.btnPrint.LinkLeGiay.AutoSize = True
        Me.btnPrint.LinkLeGiay.Location = New System.Drawing.Point(3, 6)
        Me.btnPrint.LinkLeGiay.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnPrint.LinkLeGiay.Name = "LblLeGiay"
        Me.btnPrint.LinkLeGiay.Size = New System.Drawing.Size(24, 16)
        Me.btnPrint.LinkLeGiay.TabIndex = 0
        Me.btnPrint.LinkLeGiay.TabStop = True
        Me.btnPrint.LinkLeGiay.Text = "LG"
        Me.btnPrint.LinkLichSu.AutoSize = True
        Me.btnPrint.LinkLichSu.LinkColor = System.Drawing.Color.Blue
        Me.btnPrint.LinkLichSu.Location = New System.Drawing.Point(56, 6)
        Me.btnPrint.LinkLichSu.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnPrint.LinkLichSu.Name = "LblLichSu"
        Me.btnPrint.LinkLichSu.Size = New System.Drawing.Size(23, 16)
        Me.btnPrint.LinkLichSu.TabIndex = 0
        Me.btnPrint.LinkLichSu.TabStop = True
        Me.btnPrint.LinkLichSu.Text = "LS"
        Me.btnPrint.LinkThietLap.AutoSize = True
        Me.btnPrint.LinkThietLap.LinkColor = System.Drawing.Color.Blue
        Me.btnPrint.LinkThietLap.Location = New System.Drawing.Point(30, 6)
        Me.btnPrint.LinkThietLap.Margin = New System.Windows.Forms.Padding(3, 6, 0, 0)
        Me.btnPrint.LinkThietLap.Name = "LblThietLap"
        Me.btnPrint.LinkThietLap.Size = New System.Drawing.Size(23, 16)
        Me.btnPrint.LinkThietLap.TabIndex = 0
        Me.btnPrint.LinkThietLap.TabStop = True
        Me.btnPrint.LinkThietLap.Text = "TL"
        Me.btnPrint.Location = New System.Drawing.Point(538, 0)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.PanelFooter.Location = New System.Drawing.Point(1, 217)
        Me.btnPrint.PanelFooter.Name = "PnlFooter"
        Me.btnPrint.PanelFooter.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnPrint.PanelFooter.Size = New System.Drawing.Size(294, 28)
        Me.btnPrint.PanelFooter.TabIndex = 1
        Me.btnPrint.PanelHeader.Location = New System.Drawing.Point(0, 0)
        Me.btnPrint.PanelHeader.Name = "PnlHeader"
        Me.btnPrint.PanelHeader.Padding = New System.Windows.Forms.Padding(0, 1, 0, 1)
        Me.btnPrint.PanelHeader.Size = New System.Drawing.Size(298, 28)
        Me.btnPrint.PanelHeader.TabIndex = 0
        Me.btnPrint.PanelLeft.Location = New System.Drawing.Point(0, 0)
        Me.btnPrint.PanelLeft.Name = "PnlLeft"
        Me.btnPrint.PanelLeft.Size = New System.Drawing.Size(40, 248)
        Me.btnPrint.PanelLeft.TabIndex = 0
        Me.btnPrint.PanelOptions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPrint.PanelOptions.Location = New System.Drawing.Point(0, 1)
        Me.btnPrint.PanelOptions.Name = "PnlOptions"
        Me.btnPrint.PanelOptions.Size = New System.Drawing.Size(294, 26)
        Me.btnPrint.PanelOptions.TabIndex = 0
        Me.btnPrint.PanelRight.Location = New System.Drawing.Point(258, 0)
        Me.btnPrint.PanelRight.Name = "PnlRight"
        Me.btnPrint.PanelRight.Size = New System.Drawing.Size(40, 248)
        Me.btnPrint.PanelRight.TabIndex = 1
        Me.btnPrint.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrint.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnPrint.ShowPopupDirection = CType(8, LrSystemCore.ShowPopupDirections)
        Me.btnPrint.Size = New System.Drawing.Size(81, 30)
        Me.btnPrint.SplitImage = CType(resources.GetObject("btnPrint.SplitImage"), System.Drawing.Image)
        Me.btnPrint.TabIndex = 9
        Me.btnPrint.Text = "&In (F9)"
        Me.btnPrint.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        '
        'lblID
        '
        Me.lblID.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblID.Location = New System.Drawing.Point(116, 0)
        Me.lblID.Name = "lblID"
        Me.lblID.Size = New System.Drawing.Size(143, 30)
        Me.lblID.TabIndex = 12
        Me.lblID.Text = "ID:"
        Me.lblID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblCount
        '
        Me.lblCount.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblCount.Location = New System.Drawing.Point(72, 0)
        Me.lblCount.Name = "lblCount"
        Me.lblCount.Size = New System.Drawing.Size(44, 30)
        Me.lblCount.TabIndex = 11
        Me.lblCount.Text = "0/0"
        Me.lblCount.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'hsbBar
        '
        Me.hsbBar.Dock = System.Windows.Forms.DockStyle.Left
        Me.hsbBar.LargeChange = 1
        Me.hsbBar.Location = New System.Drawing.Point(0, 0)
        Me.hsbBar.Maximum = 0
        Me.hsbBar.Name = "hsbBar"
        Me.hsbBar.Size = New System.Drawing.Size(72, 30)
        Me.hsbBar.TabIndex = 10
        '
        'panphauthuat
        '
        Me.panphauthuat.AutoScroll = True
        Me.panphauthuat.Dock = System.Windows.Forms.DockStyle.Fill
        Me.panphauthuat.Location = New System.Drawing.Point(3, 3)
        Me.panphauthuat.Name = "panphauthuat"
        Me.panphauthuat.Size = New System.Drawing.Size(725, 418)
        Me.panphauthuat.TabIndex = 54
        '
        'frmPhieuKhamCK
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(731, 454)
        Me.ControlBox = False
        Me.Controls.Add(Me.panphauthuat)
        Me.Controls.Add(Me.panButton)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmPhieuKhamCK"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Trình tự phẫu thuật mộng mắt"
        Me.panButton.ResumeLayout(False)
        Me.btnPrint.ExPanel.ResumeLayout(False)
        Me.btnPrint.FlowPanelCheck.ResumeLayout(False)
        Me.btnPrint.FlowPanelCheck.PerformLayout()
        Me.btnPrint.FlowPanelSettings.ResumeLayout(False)
        Me.btnPrint.FlowPanelSettings.PerformLayout()
        Me.btnPrint.PanelFooter.ResumeLayout(False)
        Me.btnPrint.PanelOptions.ResumeLayout(False)
        Me.btnPrint.PanelOptions.PerformLayout()
        Me.btnPrint.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents panButton As System.Windows.Forms.Panel
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents panphauthuat As DesignForms.ReportParameter
    Friend WithEvents tolToolTip As System.Windows.Forms.ToolTip

    Friend WithEvents btnPrint As LrHelperCore.BtnPrint
    Friend WithEvents lblCount As System.Windows.Forms.Label
    Friend WithEvents hsbBar As System.Windows.Forms.HScrollBar
    Friend WithEvents lblID As System.Windows.Forms.Label
End Class
