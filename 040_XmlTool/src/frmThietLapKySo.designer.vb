<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThietLapKySo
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
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.fpnButons = New System.Windows.Forms.FlowLayoutPanel()
        Me.btnThoat = New System.Windows.Forms.Button()
        Me.btnLuu = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlHeader = New System.Windows.Forms.Panel()
        Me.chkSuDungKySo = New System.Windows.Forms.CheckBox()
        Me.cboNhaCungCap = New CommonComponents.ExTextComboBox()
        Me.FlatTabControl1 = New CommonComponents.FlatTabControl()
        Me.pageTlChung = New System.Windows.Forms.TabPage()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtSerialToken = New System.Windows.Forms.TextBox()
        Me.pageEFY = New System.Windows.Forms.TabPage()
        Me.txtUUIDEFY = New System.Windows.Forms.TextBox()
        Me.lblEFYUUID = New System.Windows.Forms.Label()
        Me.txtPINEFY = New System.Windows.Forms.TextBox()
        Me.lblEFYPIN = New System.Windows.Forms.Label()
        Me.pageVNPT = New System.Windows.Forms.TabPage()
        Me.txtVNPTUserSecret = New System.Windows.Forms.TextBox()
        Me.lblVNPTUserSecret = New System.Windows.Forms.Label()
        Me.txtVNPTPassword = New System.Windows.Forms.TextBox()
        Me.lblVNPTPassword = New System.Windows.Forms.Label()
        Me.txtVNPTUID = New System.Windows.Forms.TextBox()
        Me.lblVNPTUID = New System.Windows.Forms.Label()
        Me.txtVNPTClientSecret = New System.Windows.Forms.TextBox()
        Me.lblClientSecret = New System.Windows.Forms.Label()
        Me.txtVNPTUrl = New System.Windows.Forms.TextBox()
        Me.lblVNPTUrl = New System.Windows.Forms.Label()
        Me.txtVNPTClientID = New System.Windows.Forms.TextBox()
        Me.lblVNPTClientID = New System.Windows.Forms.Label()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.cboNorrodorNvKy = New CommonComponents.ExTextComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ToolTip = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtNorrodorUrl = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.pnlFooter.SuspendLayout()
        Me.fpnButons.SuspendLayout()
        Me.pnlHeader.SuspendLayout()
        Me.FlatTabControl1.SuspendLayout()
        Me.pageTlChung.SuspendLayout()
        Me.pageEFY.SuspendLayout()
        Me.pageVNPT.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlFooter
        '
        Me.pnlFooter.Controls.Add(Me.fpnButons)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(0, 463)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(753, 36)
        Me.pnlFooter.TabIndex = 4
        '
        'fpnButons
        '
        Me.fpnButons.AutoSize = True
        Me.fpnButons.Controls.Add(Me.btnThoat)
        Me.fpnButons.Controls.Add(Me.btnLuu)
        Me.fpnButons.Dock = System.Windows.Forms.DockStyle.Right
        Me.fpnButons.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.fpnButons.Location = New System.Drawing.Point(534, 0)
        Me.fpnButons.Margin = New System.Windows.Forms.Padding(4)
        Me.fpnButons.Name = "fpnButons"
        Me.fpnButons.Size = New System.Drawing.Size(219, 36)
        Me.fpnButons.TabIndex = 0
        Me.fpnButons.WrapContents = False
        '
        'btnThoat
        '
        Me.btnThoat.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThoat.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnThoat.Image = Global.XmlTool.My.Resources.Resources.Thoat
        Me.btnThoat.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThoat.Location = New System.Drawing.Point(111, 3)
        Me.btnThoat.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.btnThoat.Name = "btnThoat"
        Me.btnThoat.Size = New System.Drawing.Size(105, 30)
        Me.btnThoat.TabIndex = 4
        Me.btnThoat.Text = "      Thoát (&Esc)"
        Me.btnThoat.UseVisualStyleBackColor = True
        '
        'btnLuu
        '
        Me.btnLuu.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnLuu.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLuu.Image = Global.XmlTool.My.Resources.Resources.Done
        Me.btnLuu.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLuu.Location = New System.Drawing.Point(3, 3)
        Me.btnLuu.Name = "btnLuu"
        Me.btnLuu.Size = New System.Drawing.Size(105, 30)
        Me.btnLuu.TabIndex = 0
        Me.btnLuu.Text = "      &Lưu (F2)"
        Me.btnLuu.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 36)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(91, 16)
        Me.Label4.TabIndex = 0
        Me.Label4.Text = "Nhà cung cấp"
        '
        'pnlHeader
        '
        Me.pnlHeader.Controls.Add(Me.chkSuDungKySo)
        Me.pnlHeader.Controls.Add(Me.cboNhaCungCap)
        Me.pnlHeader.Controls.Add(Me.Label4)
        Me.pnlHeader.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlHeader.Location = New System.Drawing.Point(0, 0)
        Me.pnlHeader.Name = "pnlHeader"
        Me.pnlHeader.Size = New System.Drawing.Size(753, 61)
        Me.pnlHeader.TabIndex = 9
        '
        'chkSuDungKySo
        '
        Me.chkSuDungKySo.AutoSize = True
        Me.chkSuDungKySo.Checked = True
        Me.chkSuDungKySo.CheckState = System.Windows.Forms.CheckState.Indeterminate
        Me.chkSuDungKySo.Location = New System.Drawing.Point(12, 7)
        Me.chkSuDungKySo.Name = "chkSuDungKySo"
        Me.chkSuDungKySo.Size = New System.Drawing.Size(279, 20)
        Me.chkSuDungKySo.TabIndex = 2
        Me.chkSuDungKySo.Text = "Sử dụng kí số XML [Theo thết lập hệ thống]"
        Me.chkSuDungKySo.ThreeState = True
        Me.ToolTip.SetToolTip(Me.chkSuDungKySo, "Thiết lập sử dụng kí số cho XML")
        Me.chkSuDungKySo.UseVisualStyleBackColor = True
        '
        'cboNhaCungCap
        '
        Me.cboNhaCungCap.BackColor = System.Drawing.SystemColors.Control
        Me.cboNhaCungCap.CodeMember = "intval"
        Me.cboNhaCungCap.DisplayMember = "description"
        Me.cboNhaCungCap.DropDownStyle = CommonComponents.ExTextComboBox.DropDownStyles.Simple
        Me.cboNhaCungCap.Location = New System.Drawing.Point(115, 33)
        Me.cboNhaCungCap.Name = "cboNhaCungCap"
        Me.cboNhaCungCap.Size = New System.Drawing.Size(285, 22)
        Me.cboNhaCungCap.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.Start_with
        Me.cboNhaCungCap.TabIndex = 1
        Me.cboNhaCungCap.ValueMember = "intval"
        '
        'FlatTabControl1
        '
        Me.FlatTabControl1.Controls.Add(Me.pageTlChung)
        Me.FlatTabControl1.Controls.Add(Me.pageEFY)
        Me.FlatTabControl1.Controls.Add(Me.pageVNPT)
        Me.FlatTabControl1.Controls.Add(Me.TabPage1)
        Me.FlatTabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.FlatTabControl1.Location = New System.Drawing.Point(0, 61)
        Me.FlatTabControl1.Name = "FlatTabControl1"
        Me.FlatTabControl1.SelectedIndex = 0
        Me.FlatTabControl1.Size = New System.Drawing.Size(753, 402)
        Me.FlatTabControl1.TabHeaderHotForeColor = System.Drawing.Color.FromArgb(CType(CType(139, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.FlatTabControl1.TabIndex = 8
        '
        'pageTlChung
        '
        Me.pageTlChung.BackColor = System.Drawing.Color.Transparent
        Me.pageTlChung.Controls.Add(Me.Label1)
        Me.pageTlChung.Controls.Add(Me.txtSerialToken)
        Me.pageTlChung.Location = New System.Drawing.Point(1, 25)
        Me.pageTlChung.Name = "pageTlChung"
        Me.pageTlChung.Padding = New System.Windows.Forms.Padding(3)
        Me.pageTlChung.Size = New System.Drawing.Size(751, 376)
        Me.pageTlChung.TabIndex = 0
        Me.pageTlChung.Text = "Thiết lập chung"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(43, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Serial"
        Me.ToolTip.SetToolTip(Me.Label1, "Serial của USB Token, của thiết bị kí, tài khoản ký")
        '
        'txtSerialToken
        '
        Me.txtSerialToken.Location = New System.Drawing.Point(115, 6)
        Me.txtSerialToken.Name = "txtSerialToken"
        Me.txtSerialToken.Size = New System.Drawing.Size(285, 22)
        Me.txtSerialToken.TabIndex = 3
        '
        'pageEFY
        '
        Me.pageEFY.BackColor = System.Drawing.Color.Transparent
        Me.pageEFY.Controls.Add(Me.txtUUIDEFY)
        Me.pageEFY.Controls.Add(Me.lblEFYUUID)
        Me.pageEFY.Controls.Add(Me.txtPINEFY)
        Me.pageEFY.Controls.Add(Me.lblEFYPIN)
        Me.pageEFY.Location = New System.Drawing.Point(1, 25)
        Me.pageEFY.Name = "pageEFY"
        Me.pageEFY.Padding = New System.Windows.Forms.Padding(3)
        Me.pageEFY.Size = New System.Drawing.Size(751, 376)
        Me.pageEFY.TabIndex = 1
        Me.pageEFY.Text = "EFY"
        '
        'txtUUIDEFY
        '
        Me.txtUUIDEFY.Location = New System.Drawing.Point(115, 6)
        Me.txtUUIDEFY.Name = "txtUUIDEFY"
        Me.txtUUIDEFY.Size = New System.Drawing.Size(285, 22)
        Me.txtUUIDEFY.TabIndex = 5
        '
        'lblEFYUUID
        '
        Me.lblEFYUUID.AutoSize = True
        Me.lblEFYUUID.Location = New System.Drawing.Point(12, 9)
        Me.lblEFYUUID.Name = "lblEFYUUID"
        Me.lblEFYUUID.Size = New System.Drawing.Size(41, 16)
        Me.lblEFYUUID.TabIndex = 4
        Me.lblEFYUUID.Text = "UUID"
        '
        'txtPINEFY
        '
        Me.txtPINEFY.Location = New System.Drawing.Point(115, 34)
        Me.txtPINEFY.Name = "txtPINEFY"
        Me.txtPINEFY.Size = New System.Drawing.Size(285, 22)
        Me.txtPINEFY.TabIndex = 7
        '
        'lblEFYPIN
        '
        Me.lblEFYPIN.AutoSize = True
        Me.lblEFYPIN.Location = New System.Drawing.Point(12, 37)
        Me.lblEFYPIN.Name = "lblEFYPIN"
        Me.lblEFYPIN.Size = New System.Drawing.Size(30, 16)
        Me.lblEFYPIN.TabIndex = 6
        Me.lblEFYPIN.Text = "PIN"
        '
        'pageVNPT
        '
        Me.pageVNPT.BackColor = System.Drawing.Color.Transparent
        Me.pageVNPT.Controls.Add(Me.txtVNPTUserSecret)
        Me.pageVNPT.Controls.Add(Me.lblVNPTUserSecret)
        Me.pageVNPT.Controls.Add(Me.txtVNPTPassword)
        Me.pageVNPT.Controls.Add(Me.lblVNPTPassword)
        Me.pageVNPT.Controls.Add(Me.txtVNPTUID)
        Me.pageVNPT.Controls.Add(Me.lblVNPTUID)
        Me.pageVNPT.Controls.Add(Me.txtVNPTClientSecret)
        Me.pageVNPT.Controls.Add(Me.lblClientSecret)
        Me.pageVNPT.Controls.Add(Me.txtVNPTUrl)
        Me.pageVNPT.Controls.Add(Me.lblVNPTUrl)
        Me.pageVNPT.Controls.Add(Me.txtVNPTClientID)
        Me.pageVNPT.Controls.Add(Me.lblVNPTClientID)
        Me.pageVNPT.Location = New System.Drawing.Point(1, 25)
        Me.pageVNPT.Name = "pageVNPT"
        Me.pageVNPT.Padding = New System.Windows.Forms.Padding(3)
        Me.pageVNPT.Size = New System.Drawing.Size(751, 376)
        Me.pageVNPT.TabIndex = 2
        Me.pageVNPT.Text = "VNPT (SmartCA TH)"
        '
        'txtVNPTUserSecret
        '
        Me.txtVNPTUserSecret.Location = New System.Drawing.Point(114, 146)
        Me.txtVNPTUserSecret.Name = "txtVNPTUserSecret"
        Me.txtVNPTUserSecret.Size = New System.Drawing.Size(285, 22)
        Me.txtVNPTUserSecret.TabIndex = 11
        '
        'lblVNPTUserSecret
        '
        Me.lblVNPTUserSecret.AutoSize = True
        Me.lblVNPTUserSecret.Location = New System.Drawing.Point(11, 149)
        Me.lblVNPTUserSecret.Name = "lblVNPTUserSecret"
        Me.lblVNPTUserSecret.Size = New System.Drawing.Size(76, 16)
        Me.lblVNPTUserSecret.TabIndex = 10
        Me.lblVNPTUserSecret.Text = "UserSecret"
        '
        'txtVNPTPassword
        '
        Me.txtVNPTPassword.Location = New System.Drawing.Point(114, 118)
        Me.txtVNPTPassword.Name = "txtVNPTPassword"
        Me.txtVNPTPassword.Size = New System.Drawing.Size(285, 22)
        Me.txtVNPTPassword.TabIndex = 9
        '
        'lblVNPTPassword
        '
        Me.lblVNPTPassword.AutoSize = True
        Me.lblVNPTPassword.Location = New System.Drawing.Point(11, 121)
        Me.lblVNPTPassword.Name = "lblVNPTPassword"
        Me.lblVNPTPassword.Size = New System.Drawing.Size(68, 16)
        Me.lblVNPTPassword.TabIndex = 8
        Me.lblVNPTPassword.Text = "Password"
        '
        'txtVNPTUID
        '
        Me.txtVNPTUID.Location = New System.Drawing.Point(114, 90)
        Me.txtVNPTUID.Name = "txtVNPTUID"
        Me.txtVNPTUID.Size = New System.Drawing.Size(285, 22)
        Me.txtVNPTUID.TabIndex = 7
        '
        'lblVNPTUID
        '
        Me.lblVNPTUID.AutoSize = True
        Me.lblVNPTUID.Location = New System.Drawing.Point(11, 93)
        Me.lblVNPTUID.Name = "lblVNPTUID"
        Me.lblVNPTUID.Size = New System.Drawing.Size(31, 16)
        Me.lblVNPTUID.TabIndex = 6
        Me.lblVNPTUID.Text = "UID"
        '
        'txtVNPTClientSecret
        '
        Me.txtVNPTClientSecret.Location = New System.Drawing.Point(114, 62)
        Me.txtVNPTClientSecret.Name = "txtVNPTClientSecret"
        Me.txtVNPTClientSecret.Size = New System.Drawing.Size(285, 22)
        Me.txtVNPTClientSecret.TabIndex = 5
        '
        'lblClientSecret
        '
        Me.lblClientSecret.AutoSize = True
        Me.lblClientSecret.Location = New System.Drawing.Point(11, 65)
        Me.lblClientSecret.Name = "lblClientSecret"
        Me.lblClientSecret.Size = New System.Drawing.Size(80, 16)
        Me.lblClientSecret.TabIndex = 4
        Me.lblClientSecret.Text = "ClientSecret"
        '
        'txtVNPTUrl
        '
        Me.txtVNPTUrl.Location = New System.Drawing.Point(114, 6)
        Me.txtVNPTUrl.Name = "txtVNPTUrl"
        Me.txtVNPTUrl.Size = New System.Drawing.Size(285, 22)
        Me.txtVNPTUrl.TabIndex = 1
        '
        'lblVNPTUrl
        '
        Me.lblVNPTUrl.AutoSize = True
        Me.lblVNPTUrl.Location = New System.Drawing.Point(11, 9)
        Me.lblVNPTUrl.Name = "lblVNPTUrl"
        Me.lblVNPTUrl.Size = New System.Drawing.Size(25, 16)
        Me.lblVNPTUrl.TabIndex = 0
        Me.lblVNPTUrl.Text = "Url"
        '
        'txtVNPTClientID
        '
        Me.txtVNPTClientID.Location = New System.Drawing.Point(114, 34)
        Me.txtVNPTClientID.Name = "txtVNPTClientID"
        Me.txtVNPTClientID.Size = New System.Drawing.Size(285, 22)
        Me.txtVNPTClientID.TabIndex = 3
        '
        'lblVNPTClientID
        '
        Me.lblVNPTClientID.AutoSize = True
        Me.lblVNPTClientID.Location = New System.Drawing.Point(11, 37)
        Me.lblVNPTClientID.Name = "lblVNPTClientID"
        Me.lblVNPTClientID.Size = New System.Drawing.Size(54, 16)
        Me.lblVNPTClientID.TabIndex = 2
        Me.lblVNPTClientID.Text = "ClientID"
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.Transparent
        Me.TabPage1.Controls.Add(Me.txtNorrodorUrl)
        Me.TabPage1.Controls.Add(Me.Label3)
        Me.TabPage1.Controls.Add(Me.cboNorrodorNvKy)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Location = New System.Drawing.Point(1, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(751, 376)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Text = "Norrodor (MySign)"
        '
        'cboNorrodorNvKy
        '
        Me.cboNorrodorNvKy.AutoFitDropDownWidth = False
        Me.cboNorrodorNvKy.BackColor = System.Drawing.Color.White
        Me.cboNorrodorNvKy.CodeMember = "manv"
        Me.cboNorrodorNvKy.DescriptionMember = "tenkk"
        Me.cboNorrodorNvKy.DisplayMember = "tennv"
        Me.cboNorrodorNvKy.DropDownWidth = 400
        Me.cboNorrodorNvKy.Location = New System.Drawing.Point(115, 34)
        Me.cboNorrodorNvKy.Name = "cboNorrodorNvKy"
        Me.cboNorrodorNvKy.Size = New System.Drawing.Size(285, 22)
        Me.cboNorrodorNvKy.SplitWordMatchMode = CommonComponents.SplitWordMatchModes.Start_with
        Me.cboNorrodorNvKy.TabIndex = 3
        Me.cboNorrodorNvKy.ValueMember = "manv"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Nhân viên ký"
        '
        'txtNorrodorUrl
        '
        Me.txtNorrodorUrl.Location = New System.Drawing.Point(115, 6)
        Me.txtNorrodorUrl.Name = "txtNorrodorUrl"
        Me.txtNorrodorUrl.Size = New System.Drawing.Size(285, 22)
        Me.txtNorrodorUrl.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 9)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(25, 16)
        Me.Label3.TabIndex = 0
        Me.Label3.Text = "Url"
        Me.ToolTip.SetToolTip(Me.Label3, "Url để kí số MySign")
        '
        'frmThietLapKySo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(753, 499)
        Me.Controls.Add(Me.FlatTabControl1)
        Me.Controls.Add(Me.pnlHeader)
        Me.Controls.Add(Me.pnlFooter)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "frmThietLapKySo"
        Me.Text = "Thiết lập ký số"
        Me.pnlFooter.ResumeLayout(False)
        Me.pnlFooter.PerformLayout()
        Me.fpnButons.ResumeLayout(False)
        Me.pnlHeader.ResumeLayout(False)
        Me.pnlHeader.PerformLayout()
        Me.FlatTabControl1.ResumeLayout(False)
        Me.pageTlChung.ResumeLayout(False)
        Me.pageTlChung.PerformLayout()
        Me.pageEFY.ResumeLayout(False)
        Me.pageEFY.PerformLayout()
        Me.pageVNPT.ResumeLayout(False)
        Me.pageVNPT.PerformLayout()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents fpnButons As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnThoat As System.Windows.Forms.Button
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtSerialToken As System.Windows.Forms.TextBox
    Friend WithEvents lblEFYUUID As System.Windows.Forms.Label
    Friend WithEvents txtUUIDEFY As System.Windows.Forms.TextBox
    Friend WithEvents lblEFYPIN As System.Windows.Forms.Label
    Friend WithEvents txtPINEFY As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboNhaCungCap As CommonComponents.ExTextComboBox
    Friend WithEvents FlatTabControl1 As CommonComponents.FlatTabControl
    Friend WithEvents pageTlChung As System.Windows.Forms.TabPage
    Friend WithEvents pageEFY As System.Windows.Forms.TabPage
    Friend WithEvents pageVNPT As System.Windows.Forms.TabPage
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents txtVNPTClientID As System.Windows.Forms.TextBox
    Friend WithEvents lblVNPTClientID As System.Windows.Forms.Label
    Friend WithEvents txtVNPTClientSecret As System.Windows.Forms.TextBox
    Friend WithEvents lblClientSecret As System.Windows.Forms.Label
    Friend WithEvents txtVNPTUserSecret As System.Windows.Forms.TextBox
    Friend WithEvents lblVNPTUserSecret As System.Windows.Forms.Label
    Friend WithEvents txtVNPTPassword As System.Windows.Forms.TextBox
    Friend WithEvents lblVNPTPassword As System.Windows.Forms.Label
    Friend WithEvents txtVNPTUID As System.Windows.Forms.TextBox
    Friend WithEvents lblVNPTUID As System.Windows.Forms.Label
    Friend WithEvents txtVNPTUrl As System.Windows.Forms.TextBox
    Friend WithEvents lblVNPTUrl As System.Windows.Forms.Label
    Friend WithEvents chkSuDungKySo As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip As System.Windows.Forms.ToolTip
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboNorrodorNvKy As CommonComponents.ExTextComboBox
    Friend WithEvents txtNorrodorUrl As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
End Class
