<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDCPhanTram
    Inherits frmLyDoDC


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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDCPhanTram))
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtPhanTramDC = New LrSystemCore.ExTextComboBox
        Me.chkDCTang = New System.Windows.Forms.CheckBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cbxTinhTren = New LrSystemCore.ExTextComboBox
        Me.SuspendLayout()
        '
        'lblLyDoDC
        '
        Me.lblLyDoDC.Location = New System.Drawing.Point(9, 107)
        Me.ToolTip.SetToolTip(Me.lblLyDoDC, "Nhập lí do thống kê")
        '
        'pnlFooter
        '
        Me.pnlFooter.Location = New System.Drawing.Point(0, 159)
        '
        'cbxLyDoDC
        '
        Me.cbxLyDoDC.DropDownStyle = CType(LrSystemCore.ExTextComboBox.DropDownStyles.DropDown, LrSystemCore.ExTextComboBox.DropDownStyles)
        Me.cbxLyDoDC.EmptyTextValidateAction = CType(LrSystemCore.ExTextComboBox.EmptyTextValidateActions.None, LrSystemCore.ExTextComboBox.EmptyTextValidateActions)
        Me.cbxLyDoDC.ExButtonDock = CType(LrSystemCore.ExButtonTextBox.ExButtonDockStyle.Right, LrSystemCore.ExButtonTextBox.ExButtonDockStyle)
        Me.cbxLyDoDC.ExGridSelectValueKey = CType(LrSystemCore.ExTextComboBox.ExGridSelectValueKeys.PressEnterKey, LrSystemCore.ExTextComboBox.ExGridSelectValueKeys)
        Me.cbxLyDoDC.ExtendedSetValueMethod = CType(LrSystemCore.ExTextComboBox.ExtendedSetValueMethods.GetAttributeFromGrid, LrSystemCore.ExTextComboBox.ExtendedSetValueMethods)
        Me.cbxLyDoDC.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.cbxLyDoDC.ItemPriorityOrder = CType(LrSystemCore.SearchManager.ItemPriorityOders.FavouriteFirst, LrSystemCore.SearchManager.ItemPriorityOders)
        Me.cbxLyDoDC.Location = New System.Drawing.Point(30, 131)
        Me.cbxLyDoDC.MouseSelectStyle = CType(LrSystemCore.ExTextComboBox.MouseSelectStyles.PopupGridAnchor, LrSystemCore.ExTextComboBox.MouseSelectStyles)
        Me.cbxLyDoDC.PriorityOrder = CType(LrSystemCore.SearchManager.PriorityOrders.AlphabeticalFirst, LrSystemCore.SearchManager.PriorityOrders)
        Me.cbxLyDoDC.ResultMatchOptions = CType(LrSystemCore.SearchManager.SearchMatchOptions.WordsOrderNoMatter, LrSystemCore.SearchManager.SearchMatchOptions)
        Me.cbxLyDoDC.ShowHidePopupHotkey = CType(LrSystemCore.ExTextComboBox.ShowHidePopupHotkeys.AnyControlKeyDown, LrSystemCore.ExTextComboBox.ShowHidePopupHotkeys)
        Me.cbxLyDoDC.ShowPopupDirection = LrSystemCore.ShowPopupDirections.BottomLeft
        Me.cbxLyDoDC.Size = New System.Drawing.Size(262, 22)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(171, 16)
        Me.Label1.TabIndex = 5
        Me.Label1.Text = "Phần trăm BHYT tư nhân trả"
        '
        'txtPhanTramDC
        '
        Me.txtPhanTramDC.DropDownStyle = CType(LrSystemCore.ExTextComboBox.DropDownStyles.Editable, LrSystemCore.ExTextComboBox.DropDownStyles)
        Me.txtPhanTramDC.Image = CType(resources.GetObject("txtPhanTramDC.Image"), System.Drawing.Image)
        Me.txtPhanTramDC.Items.AddRange(New Object() {"100", "50", "25"})
        Me.txtPhanTramDC.Location = New System.Drawing.Point(30, 28)
        Me.txtPhanTramDC.Name = "txtPhanTramDC"
        Me.txtPhanTramDC.Size = New System.Drawing.Size(85, 22)
        Me.txtPhanTramDC.TabIndex = 6
        '
        'chkDCTang
        '
        Me.chkDCTang.AutoSize = True
        Me.chkDCTang.Location = New System.Drawing.Point(130, 30)
        Me.chkDCTang.Name = "chkDCTang"
        Me.chkDCTang.Size = New System.Drawing.Size(117, 20)
        Me.chkDCTang.TabIndex = 7
        Me.chkDCTang.Text = "Điều chỉnh tăng"
        Me.ToolTip.SetToolTip(Me.chkDCTang, "Tích vào để điều chỉnh tăng, không tích để điều chỉnh giảm")
        Me.chkDCTang.UseVisualStyleBackColor = True
        Me.chkDCTang.Visible = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(9, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(59, 16)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Tính trên"
        '
        'cbxTinhTren
        '
        Me.cbxTinhTren.DropDownStyle = CType(LrSystemCore.ExTextComboBox.DropDownStyles.DropDownList, LrSystemCore.ExTextComboBox.DropDownStyles)
        Me.cbxTinhTren.Image = CType(resources.GetObject("cbxTinhTren.Image"), System.Drawing.Image)
        Me.cbxTinhTren.Items.AddRange(New Object() {"Tổng tiền bệnh nhân phải trả trên chi phí", "Chỉ tiền chênh của chi phí"})
        Me.cbxTinhTren.Location = New System.Drawing.Point(30, 77)
        Me.cbxTinhTren.Name = "cbxTinhTren"
        Me.cbxTinhTren.Size = New System.Drawing.Size(262, 22)
        Me.cbxTinhTren.TabIndex = 6
        '
        'frmDCPhanTram
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 16.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(300, 195)
        Me.Controls.Add(Me.chkDCTang)
        Me.Controls.Add(Me.cbxTinhTren)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txtPhanTramDC)
        Me.Controls.Add(Me.Label1)
        Me.Name = "frmDCPhanTram"
        Me.Text = "Điều chỉnh phần trăm"
        Me.Controls.SetChildIndex(Me.lblLyDoDC, 0)
        Me.Controls.SetChildIndex(Me.pnlFooter, 0)
        Me.Controls.SetChildIndex(Me.cbxLyDoDC, 0)
        Me.Controls.SetChildIndex(Me.Label1, 0)
        Me.Controls.SetChildIndex(Me.txtPhanTramDC, 0)
        Me.Controls.SetChildIndex(Me.Label2, 0)
        Me.Controls.SetChildIndex(Me.cbxTinhTren, 0)
        Me.Controls.SetChildIndex(Me.chkDCTang, 0)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtPhanTramDC As LrSystemCore.ExTextComboBox
    Friend WithEvents chkDCTang As System.Windows.Forms.CheckBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cbxTinhTren As LrSystemCore.ExTextComboBox
End Class
