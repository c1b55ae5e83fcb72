Partial Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart2()
        Me.chkIPInTatCaTrang.Text = "In tất cả các trang"
        Me.chkIPInTatCaTrang.UseVisualStyleBackColor = True
        '
        'btnThietLap
        '
        Me.btnThietLap.ExPanel.BackColor = System.Drawing.SystemColors.Control
        Me.btnThietLap.ExPanel.Controls.Add(Me.btnTLDMCS)
        Me.btnThietLap.ExPanel.Controls.Add(Me.btnTLQU)
        Me.btnThietLap.ExPanel.Controls.Add(Me.btnTLDMTD)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC11DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC11DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC11)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC11)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC10DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC10DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC10)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC10)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC19DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC19DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC19)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC19)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC18DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC18DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC18)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC18)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC17DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC17DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC17)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC17)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC16DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC16DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC16)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC16)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC15DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC15DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC15)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC15)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC14DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC14DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC14)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC14)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC13DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC13DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC12DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC12DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC13)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC12)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC13)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC12)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC9DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC9DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC9)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC9)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC8DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC8DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC8)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC8)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC7DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC7DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC7)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC7)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC6DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC6DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC6)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC6)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLGhiChu)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLHienGhiChu)
        Me.btnThietLap.ExPanel.Controls.Add(Me.pnThietLap1)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLLayGiaTriCu)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC5DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC5DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTenC4DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC4DV)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLTheoDoiChamSoc)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLDieuDuong2)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLThucHienYLenh2)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLThucHienYLenh1)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLYThuc)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLKyTen)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC5)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLDieuDuong)
        Me.btnThietLap.ExPanel.Controls.Add(Me.txtTLTenC4)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLNgayThang)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC5)
        Me.btnThietLap.ExPanel.Controls.Add(Me.chkTLTenC4)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLDauHieuSinhTon2)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLDauHieuSinhTon1)
        Me.btnThietLap.ExPanel.Controls.Add(Me.lblTLGio)
        Me.btnThietLap.ExPanel.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnThietLap.ExPanel.Location = New System.Drawing.Point(5, 62)
        Me.btnThietLap.ExPanel.Margin = New System.Windows.Forms.Padding(0)
        Me.btnThietLap.ExPanel.Name = "ExPanel"
        Me.btnThietLap.ExPanel.Padding = New System.Windows.Forms.Padding(1)
        Me.btnThietLap.ExPanel.Size = New System.Drawing.Size(908, 564)
        Me.btnThietLap.ExPanel.TabIndex = 0
        Me.btnThietLap.ExPanelSize = New System.Drawing.Size(908, 564)
        Me.btnThietLap.FlatAppearance.BorderColor = System.Drawing.Color.Silver
        Me.btnThietLap.Image = Global.My.Resources.Resources.Execute
        Me.btnThietLap.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnThietLap.Location = New System.Drawing.Point(5, 5)
        Me.btnThietLap.Name = "btnThietLap"
        Me.btnThietLap.PopupActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.PopupAutoClose = False
        Me.btnThietLap.PopupDeActiveBorderColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnThietLap.ShowPopupDirection = LrSystemCore.ShowPopupDirections.Under
        Me.btnThietLap.Size = New System.Drawing.Size(95, 30)
        Me.btnThietLap.SplitButtonMouseThrough = True
        Me.btnThietLap.SplitImage = Global.My.Resources.Resources.ArrowDown
        Me.btnThietLap.SplitLineVisible = False
        Me.btnThietLap.TabIndex = 0
        Me.btnThietLap.TabStop = False
        Me.btnThietLap.Text = "Thiết lập"
        Me.btnThietLap.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnThietLap.UseVisualStyleBackColor = True
        '
        'btnTLDMCS
        '
        Me.btnTLDMCS.Location = New System.Drawing.Point(262, 537)
        Me.btnTLDMCS.Name = "btnTLDMCS"
        Me.btnTLDMCS.Size = New System.Drawing.Size(120, 26)
        Me.btnTLDMCS.TabIndex = 108
        Me.btnTLDMCS.Text = "TL DM chăm sóc"
        Me.btnTLDMCS.UseVisualStyleBackColor = True
        '
        'btnTLQU
        '
        Me.btnTLQU.Location = New System.Drawing.Point(7, 537)
        Me.btnTLQU.Name = "btnTLQU"
        Me.btnTLQU.Size = New System.Drawing.Size(120, 26)
        Me.btnTLQU.TabIndex = 106
        Me.btnTLQU.Text = "TL DM quy ước"
        Me.btnTLQU.UseVisualStyleBackColor = True
        '
        'btnTLDMTD
        '
        Me.btnTLDMTD.Location = New System.Drawing.Point(135, 537)
        Me.btnTLDMTD.Name = "btnTLDMTD"
        Me.btnTLDMTD.Size = New System.Drawing.Size(120, 26)
        Me.btnTLDMTD.TabIndex = 107
        Me.btnTLDMTD.Text = "TL DM theo dõi"
        Me.btnTLDMTD.UseVisualStyleBackColor = True
        '
        'lblTLTenC11DV
        '
        Me.lblTLTenC11DV.AutoSize = True
        Me.lblTLTenC11DV.Location = New System.Drawing.Point(225, 473)
        Me.lblTLTenC11DV.Name = "lblTLTenC11DV"
        Me.lblTLTenC11DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC11DV.TabIndex = 103
        Me.lblTLTenC11DV.Text = "Đơn vị"
        '
        'txtTLTenC11DV
        '
        Me.txtTLTenC11DV.Enabled = False
        Me.txtTLTenC11DV.Location = New System.Drawing.Point(288, 470)
        Me.txtTLTenC11DV.Name = "txtTLTenC11DV"
        Me.txtTLTenC11DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC11DV.TabIndex = 104
        '
        'txtTLTenC11
        '
        Me.txtTLTenC11.Enabled = False
        Me.txtTLTenC11.Location = New System.Drawing.Point(114, 470)
        Me.txtTLTenC11.Name = "txtTLTenC11"
        Me.txtTLTenC11.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC11.TabIndex = 102
        '
        'chkTLTenC11
        '
        Me.chkTLTenC11.AutoSize = True
        Me.chkTLTenC11.CheckedNumber = 0
        Me.chkTLTenC11.Location = New System.Drawing.Point(7, 471)
        Me.chkTLTenC11.Name = "chkTLTenC11"
        Me.chkTLTenC11.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC11.TabIndex = 101
        Me.chkTLTenC11.Text = "Tên cột 11:"
        Me.chkTLTenC11.UseVisualStyleBackColor = True
        '
        'lblTLTenC10DV
        '
        Me.lblTLTenC10DV.AutoSize = True
        Me.lblTLTenC10DV.Location = New System.Drawing.Point(225, 449)
        Me.lblTLTenC10DV.Name = "lblTLTenC10DV"
        Me.lblTLTenC10DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC10DV.TabIndex = 99
        Me.lblTLTenC10DV.Text = "Đơn vị"
        '
        'txtTLTenC10DV
        '
        Me.txtTLTenC10DV.Enabled = False
        Me.txtTLTenC10DV.Location = New System.Drawing.Point(288, 446)
        Me.txtTLTenC10DV.Name = "txtTLTenC10DV"
        Me.txtTLTenC10DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC10DV.TabIndex = 100
        '
        'txtTLTenC10
        '
        Me.txtTLTenC10.Enabled = False
        Me.txtTLTenC10.Location = New System.Drawing.Point(114, 446)
        Me.txtTLTenC10.Name = "txtTLTenC10"
        Me.txtTLTenC10.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC10.TabIndex = 98
        '
        'chkTLTenC10
        '
        Me.chkTLTenC10.AutoSize = True
        Me.chkTLTenC10.CheckedNumber = 0
        Me.chkTLTenC10.Location = New System.Drawing.Point(7, 447)
        Me.chkTLTenC10.Name = "chkTLTenC10"
        Me.chkTLTenC10.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC10.TabIndex = 97
        Me.chkTLTenC10.Text = "Tên cột 10:"
        Me.chkTLTenC10.UseVisualStyleBackColor = True
        '
        'lblTLTenC19DV
        '
        Me.lblTLTenC19DV.AutoSize = True
        Me.lblTLTenC19DV.Location = New System.Drawing.Point(570, 475)
        Me.lblTLTenC19DV.Name = "lblTLTenC19DV"
        Me.lblTLTenC19DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC19DV.TabIndex = 95
        Me.lblTLTenC19DV.Text = "Đơn vị"
        '
        'txtTLTenC19DV
        '
        Me.txtTLTenC19DV.Enabled = False
        Me.txtTLTenC19DV.Location = New System.Drawing.Point(633, 470)
        Me.txtTLTenC19DV.Name = "txtTLTenC19DV"
        Me.txtTLTenC19DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC19DV.TabIndex = 96
        '
        'txtTLTenC19
        '
        Me.txtTLTenC19.Enabled = False
        Me.txtTLTenC19.Location = New System.Drawing.Point(459, 470)
        Me.txtTLTenC19.Name = "txtTLTenC19"
        Me.txtTLTenC19.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC19.TabIndex = 94
        '
        'chkTLTenC19
        '
        Me.chkTLTenC19.AutoSize = True
        Me.chkTLTenC19.CheckedNumber = 0
        Me.chkTLTenC19.Location = New System.Drawing.Point(352, 471)
        Me.chkTLTenC19.Name = "chkTLTenC19"
        Me.chkTLTenC19.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC19.TabIndex = 93
        Me.chkTLTenC19.Text = "Tên cột 19:"
        Me.chkTLTenC19.UseVisualStyleBackColor = True
        '
        'lblTLTenC18DV
        '
        Me.lblTLTenC18DV.AutoSize = True
        Me.lblTLTenC18DV.Location = New System.Drawing.Point(570, 449)
        Me.lblTLTenC18DV.Name = "lblTLTenC18DV"
        Me.lblTLTenC18DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC18DV.TabIndex = 91
        Me.lblTLTenC18DV.Text = "Đơn vị"
        '
        'txtTLTenC18DV
        '
        Me.txtTLTenC18DV.Enabled = False
        Me.txtTLTenC18DV.Location = New System.Drawing.Point(633, 446)
        Me.txtTLTenC18DV.Name = "txtTLTenC18DV"
        Me.txtTLTenC18DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC18DV.TabIndex = 92
        '
        'txtTLTenC18
        '
        Me.txtTLTenC18.Enabled = False
        Me.txtTLTenC18.Location = New System.Drawing.Point(459, 446)
        Me.txtTLTenC18.Name = "txtTLTenC18"
        Me.txtTLTenC18.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC18.TabIndex = 90
        '
        'chkTLTenC18
        '
        Me.chkTLTenC18.AutoSize = True
        Me.chkTLTenC18.CheckedNumber = 0
        Me.chkTLTenC18.Location = New System.Drawing.Point(352, 445)
        Me.chkTLTenC18.Name = "chkTLTenC18"
        Me.chkTLTenC18.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC18.TabIndex = 89
        Me.chkTLTenC18.Text = "Tên cột 18:"
        Me.chkTLTenC18.UseVisualStyleBackColor = True
        '
        'lblTLTenC17DV
        '
        Me.lblTLTenC17DV.AutoSize = True
        Me.lblTLTenC17DV.Location = New System.Drawing.Point(570, 425)
        Me.lblTLTenC17DV.Name = "lblTLTenC17DV"
        Me.lblTLTenC17DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC17DV.TabIndex = 87
        Me.lblTLTenC17DV.Text = "Đơn vị"
        '
        'txtTLTenC17DV
        '
        Me.txtTLTenC17DV.Enabled = False
        Me.txtTLTenC17DV.Location = New System.Drawing.Point(633, 422)
        Me.txtTLTenC17DV.Name = "txtTLTenC17DV"
        Me.txtTLTenC17DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC17DV.TabIndex = 88
        '
        'txtTLTenC17
        '
        Me.txtTLTenC17.Enabled = False
        Me.txtTLTenC17.Location = New System.Drawing.Point(459, 422)
        Me.txtTLTenC17.Name = "txtTLTenC17"
        Me.txtTLTenC17.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC17.TabIndex = 86
        '
        'chkTLTenC17
        '
        Me.chkTLTenC17.AutoSize = True
        Me.chkTLTenC17.CheckedNumber = 0
        Me.chkTLTenC17.Location = New System.Drawing.Point(352, 423)
        Me.chkTLTenC17.Name = "chkTLTenC17"
        Me.chkTLTenC17.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC17.TabIndex = 85
        Me.chkTLTenC17.Text = "Tên cột 17:"
        Me.chkTLTenC17.UseVisualStyleBackColor = True
        '
        'lblTLTenC16DV
        '
        Me.lblTLTenC16DV.AutoSize = True
        Me.lblTLTenC16DV.Location = New System.Drawing.Point(570, 402)
        Me.lblTLTenC16DV.Name = "lblTLTenC16DV"
        Me.lblTLTenC16DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC16DV.TabIndex = 83
        Me.lblTLTenC16DV.Text = "Đơn vị"
        '
        'txtTLTenC16DV
        '
        Me.txtTLTenC16DV.Enabled = False
        Me.txtTLTenC16DV.Location = New System.Drawing.Point(633, 399)
        Me.txtTLTenC16DV.Name = "txtTLTenC16DV"
        Me.txtTLTenC16DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC16DV.TabIndex = 84
        '
        'txtTLTenC16
        '
        Me.txtTLTenC16.Enabled = False
        Me.txtTLTenC16.Location = New System.Drawing.Point(459, 399)
        Me.txtTLTenC16.Name = "txtTLTenC16"
        Me.txtTLTenC16.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC16.TabIndex = 82
        '
        'chkTLTenC16
        '
        Me.chkTLTenC16.AutoSize = True
        Me.chkTLTenC16.CheckedNumber = 0
        Me.chkTLTenC16.Location = New System.Drawing.Point(352, 400)
        Me.chkTLTenC16.Name = "chkTLTenC16"
        Me.chkTLTenC16.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC16.TabIndex = 81
        Me.chkTLTenC16.Text = "Tên cột 16:"
        Me.chkTLTenC16.UseVisualStyleBackColor = True
        '
        'lblTLTenC15DV
        '
        Me.lblTLTenC15DV.AutoSize = True
        Me.lblTLTenC15DV.Location = New System.Drawing.Point(570, 379)
        Me.lblTLTenC15DV.Name = "lblTLTenC15DV"
        Me.lblTLTenC15DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC15DV.TabIndex = 79
        Me.lblTLTenC15DV.Text = "Đơn vị"
        '
        'txtTLTenC15DV
        '
        Me.txtTLTenC15DV.Enabled = False
        Me.txtTLTenC15DV.Location = New System.Drawing.Point(633, 376)
        Me.txtTLTenC15DV.Name = "txtTLTenC15DV"
        Me.txtTLTenC15DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC15DV.TabIndex = 80
        '
        'txtTLTenC15
        '
        Me.txtTLTenC15.Enabled = False
        Me.txtTLTenC15.Location = New System.Drawing.Point(459, 376)
        Me.txtTLTenC15.Name = "txtTLTenC15"
        Me.txtTLTenC15.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC15.TabIndex = 78
        '
        'chkTLTenC15
        '
        Me.chkTLTenC15.AutoSize = True
        Me.chkTLTenC15.CheckedNumber = 0
        Me.chkTLTenC15.Location = New System.Drawing.Point(352, 377)
        Me.chkTLTenC15.Name = "chkTLTenC15"
        Me.chkTLTenC15.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC15.TabIndex = 77
        Me.chkTLTenC15.Text = "Tên cột 15:"
        Me.chkTLTenC15.UseVisualStyleBackColor = True
        '
        'lblTLTenC14DV
        '
        Me.lblTLTenC14DV.AutoSize = True
        Me.lblTLTenC14DV.Location = New System.Drawing.Point(570, 356)
        Me.lblTLTenC14DV.Name = "lblTLTenC14DV"
        Me.lblTLTenC14DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC14DV.TabIndex = 75
        Me.lblTLTenC14DV.Text = "Đơn vị"
        '
        'txtTLTenC14DV
        '
        Me.txtTLTenC14DV.Enabled = False
        Me.txtTLTenC14DV.Location = New System.Drawing.Point(633, 353)
        Me.txtTLTenC14DV.Name = "txtTLTenC14DV"
        Me.txtTLTenC14DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC14DV.TabIndex = 76
        '
        'txtTLTenC14
        '
        Me.txtTLTenC14.Enabled = False
        Me.txtTLTenC14.Location = New System.Drawing.Point(459, 353)
        Me.txtTLTenC14.Name = "txtTLTenC14"
        Me.txtTLTenC14.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC14.TabIndex = 74
        '
        'chkTLTenC14
        '
        Me.chkTLTenC14.AutoSize = True
        Me.chkTLTenC14.CheckedNumber = 0
        Me.chkTLTenC14.Location = New System.Drawing.Point(352, 354)
        Me.chkTLTenC14.Name = "chkTLTenC14"
        Me.chkTLTenC14.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC14.TabIndex = 73
        Me.chkTLTenC14.Text = "Tên cột 14:"
        Me.chkTLTenC14.UseVisualStyleBackColor = True
        '
        'lblTLTenC13DV
        '
        Me.lblTLTenC13DV.AutoSize = True
        Me.lblTLTenC13DV.Location = New System.Drawing.Point(570, 333)
        Me.lblTLTenC13DV.Name = "lblTLTenC13DV"
        Me.lblTLTenC13DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC13DV.TabIndex = 71
        Me.lblTLTenC13DV.Text = "Đơn vị"
        '
        'txtTLTenC13DV
        '
        Me.txtTLTenC13DV.Enabled = False
        Me.txtTLTenC13DV.Location = New System.Drawing.Point(633, 330)
        Me.txtTLTenC13DV.Name = "txtTLTenC13DV"
        Me.txtTLTenC13DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC13DV.TabIndex = 72
        '
        'lblTLTenC12DV
        '
        Me.lblTLTenC12DV.AutoSize = True
        Me.lblTLTenC12DV.Location = New System.Drawing.Point(570, 310)
        Me.lblTLTenC12DV.Name = "lblTLTenC12DV"
        Me.lblTLTenC12DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC12DV.TabIndex = 67
        Me.lblTLTenC12DV.Text = "Đơn vị"
        '
        'txtTLTenC12DV
        '
        Me.txtTLTenC12DV.Enabled = False
        Me.txtTLTenC12DV.Location = New System.Drawing.Point(633, 307)
        Me.txtTLTenC12DV.Name = "txtTLTenC12DV"
        Me.txtTLTenC12DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC12DV.TabIndex = 68
        '
        'txtTLTenC13
        '
        Me.txtTLTenC13.Enabled = False
        Me.txtTLTenC13.Location = New System.Drawing.Point(459, 330)
        Me.txtTLTenC13.Name = "txtTLTenC13"
        Me.txtTLTenC13.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC13.TabIndex = 70
        '
        'txtTLTenC12
        '
        Me.txtTLTenC12.Enabled = False
        Me.txtTLTenC12.Location = New System.Drawing.Point(459, 307)
        Me.txtTLTenC12.Name = "txtTLTenC12"
        Me.txtTLTenC12.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC12.TabIndex = 66
        '
        'chkTLTenC13
        '
        Me.chkTLTenC13.AutoSize = True
        Me.chkTLTenC13.CheckedNumber = 0
        Me.chkTLTenC13.Location = New System.Drawing.Point(352, 331)
        Me.chkTLTenC13.Name = "chkTLTenC13"
        Me.chkTLTenC13.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC13.TabIndex = 69
        Me.chkTLTenC13.Text = "Tên cột 13:"
        Me.chkTLTenC13.UseVisualStyleBackColor = True
        '
        'chkTLTenC12
        '
        Me.chkTLTenC12.AutoSize = True
        Me.chkTLTenC12.CheckedNumber = 0
        Me.chkTLTenC12.Location = New System.Drawing.Point(352, 308)
        Me.chkTLTenC12.Name = "chkTLTenC12"
        Me.chkTLTenC12.Size = New System.Drawing.Size(91, 20)
        Me.chkTLTenC12.TabIndex = 65
        Me.chkTLTenC12.Text = "Tên cột 12:"
        Me.chkTLTenC12.UseVisualStyleBackColor = True
        '
        'lblTLTenC9DV
        '
        Me.lblTLTenC9DV.AutoSize = True
        Me.lblTLTenC9DV.Location = New System.Drawing.Point(225, 426)
        Me.lblTLTenC9DV.Name = "lblTLTenC9DV"
        Me.lblTLTenC9DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC9DV.TabIndex = 23
        Me.lblTLTenC9DV.Text = "Đơn vị"
        '
        'txtTLTenC9DV
        '
        Me.txtTLTenC9DV.Enabled = False
        Me.txtTLTenC9DV.Location = New System.Drawing.Point(288, 423)
        Me.txtTLTenC9DV.Name = "txtTLTenC9DV"
        Me.txtTLTenC9DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC9DV.TabIndex = 24
        '
        'txtTLTenC9
        '
        Me.txtTLTenC9.Enabled = False
        Me.txtTLTenC9.Location = New System.Drawing.Point(114, 423)
        Me.txtTLTenC9.Name = "txtTLTenC9"
        Me.txtTLTenC9.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC9.TabIndex = 22
        '
        'chkTLTenC9
        '
        Me.chkTLTenC9.AutoSize = True
        Me.chkTLTenC9.CheckedNumber = 0
        Me.chkTLTenC9.Location = New System.Drawing.Point(7, 424)
        Me.chkTLTenC9.Name = "chkTLTenC9"
        Me.chkTLTenC9.Size = New System.Drawing.Size(84, 20)
        Me.chkTLTenC9.TabIndex = 21
        Me.chkTLTenC9.Text = "Tên cột 9:"
        Me.chkTLTenC9.UseVisualStyleBackColor = True
        '
        'lblTLTenC8DV
        '
        Me.lblTLTenC8DV.AutoSize = True
        Me.lblTLTenC8DV.Location = New System.Drawing.Point(225, 403)
        Me.lblTLTenC8DV.Name = "lblTLTenC8DV"
        Me.lblTLTenC8DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC8DV.TabIndex = 19
        Me.lblTLTenC8DV.Text = "Đơn vị"
        '
        'txtTLTenC8DV
        '
        Me.txtTLTenC8DV.Enabled = False
        Me.txtTLTenC8DV.Location = New System.Drawing.Point(288, 400)
        Me.txtTLTenC8DV.Name = "txtTLTenC8DV"
        Me.txtTLTenC8DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC8DV.TabIndex = 20
        '
        'txtTLTenC8
        '
        Me.txtTLTenC8.Enabled = False
        Me.txtTLTenC8.Location = New System.Drawing.Point(114, 400)
        Me.txtTLTenC8.Name = "txtTLTenC8"
        Me.txtTLTenC8.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC8.TabIndex = 18
        '
        'chkTLTenC8
        '
        Me.chkTLTenC8.AutoSize = True
        Me.chkTLTenC8.CheckedNumber = 0
        Me.chkTLTenC8.Location = New System.Drawing.Point(7, 401)
        Me.chkTLTenC8.Name = "chkTLTenC8"
        Me.chkTLTenC8.Size = New System.Drawing.Size(84, 20)
        Me.chkTLTenC8.TabIndex = 17
        Me.chkTLTenC8.Text = "Tên cột 8:"
        Me.chkTLTenC8.UseVisualStyleBackColor = True
        '
        'lblTLTenC7DV
        '
        Me.lblTLTenC7DV.AutoSize = True
        Me.lblTLTenC7DV.Location = New System.Drawing.Point(225, 380)
        Me.lblTLTenC7DV.Name = "lblTLTenC7DV"
        Me.lblTLTenC7DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC7DV.TabIndex = 15
        Me.lblTLTenC7DV.Text = "Đơn vị"
        '
        'txtTLTenC7DV
        '
        Me.txtTLTenC7DV.Enabled = False
        Me.txtTLTenC7DV.Location = New System.Drawing.Point(288, 377)
        Me.txtTLTenC7DV.Name = "txtTLTenC7DV"
        Me.txtTLTenC7DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC7DV.TabIndex = 16
        '
        'txtTLTenC7
        '
        Me.txtTLTenC7.Enabled = False
        Me.txtTLTenC7.Location = New System.Drawing.Point(114, 377)
        Me.txtTLTenC7.Name = "txtTLTenC7"
        Me.txtTLTenC7.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC7.TabIndex = 14
        '
        'chkTLTenC7
        '
        Me.chkTLTenC7.AutoSize = True
        Me.chkTLTenC7.CheckedNumber = 0
        Me.chkTLTenC7.Location = New System.Drawing.Point(7, 378)
        Me.chkTLTenC7.Name = "chkTLTenC7"
        Me.chkTLTenC7.Size = New System.Drawing.Size(84, 20)
        Me.chkTLTenC7.TabIndex = 13
        Me.chkTLTenC7.Text = "Tên cột 7:"
        Me.chkTLTenC7.UseVisualStyleBackColor = True
        '
        'lblTLTenC6DV
        '
        Me.lblTLTenC6DV.AutoSize = True
        Me.lblTLTenC6DV.Location = New System.Drawing.Point(225, 357)
        Me.lblTLTenC6DV.Name = "lblTLTenC6DV"
        Me.lblTLTenC6DV.Size = New System.Drawing.Size(44, 16)
        Me.lblTLTenC6DV.TabIndex = 11
        Me.lblTLTenC6DV.Text = "Đơn vị"
        '
        'txtTLTenC6DV
        '
        Me.txtTLTenC6DV.Enabled = False
        Me.txtTLTenC6DV.Location = New System.Drawing.Point(288, 354)
        Me.txtTLTenC6DV.Name = "txtTLTenC6DV"
        Me.txtTLTenC6DV.Size = New System.Drawing.Size(50, 22)
        Me.txtTLTenC6DV.TabIndex = 12
        '
        'txtTLTenC6
        '
        Me.txtTLTenC6.Enabled = False
        Me.txtTLTenC6.Location = New System.Drawing.Point(114, 354)
        Me.txtTLTenC6.Name = "txtTLTenC6"
        Me.txtTLTenC6.Size = New System.Drawing.Size(103, 22)
        Me.txtTLTenC6.TabIndex = 10
        '
        'chkTLTenC6
        '
        Me.chkTLTenC6.AutoSize = True
        Me.chkTLTenC6.CheckedNumber = 0
        Me.chkTLTenC6.Location = New System.Drawing.Point(7, 355)
        Me.chkTLTenC6.Name = "chkTLTenC6"
        Me.chkTLTenC6.Size = New System.Drawing.Size(84, 20)
        Me.chkTLTenC6.TabIndex = 9
        Me.chkTLTenC6.Text = "Tên cột 6:"
        Me.chkTLTenC6.UseVisualStyleBackColor = True
        '
        'lblTLGhiChu
        '
        Me.lblTLGhiChu.AutoSize = True
        Me.lblTLGhiChu.Location = New System.Drawing.Point(73, 496)
        Me.lblTLGhiChu.Name = "lblTLGhiChu"
        Me.lblTLGhiChu.Size = New System.Drawing.Size(262, 16)
        Me.lblTLGhiChu.TabIndex = 26
        Me.lblTLGhiChu.Text = "  Ghi chú: - Mạch: nét đứt; - Nhiệt độ: nét liền;"
        '
        'chkTLHienGhiChu
        '
        Me.chkTLHienGhiChu.AutoSize = True
        Me.chkTLHienGhiChu.CheckedNumber = 0
        Me.chkTLHienGhiChu.Location = New System.Drawing.Point(7, 494)
        Me.chkTLHienGhiChu.Name = "chkTLHienGhiChu"
        Me.chkTLHienGhiChu.Size = New System.Drawing.Size(57, 20)
        Me.chkTLHienGhiChu.TabIndex = 25
        Me.chkTLHienGhiChu.Text = "Hiện:"
        Me.oToolTip.SetToolTip(Me.chkTLHienGhiChu, "Hiện ghi chú mạch/nhiệt độ?")
        Me.chkTLHienGhiChu.UseVisualStyleBackColor = True
        '
        'pnThietLap1
        '
        Me.pnThietLap1.Controls.Add(Me.chkTLAnMaQuyUoc)
        Me.pnThietLap1.Controls.Add(Me.chkHienHoTenDD)
        Me.pnThietLap1.Controls.Add(Me.chkHienNhapTruXuat)
        Me.pnThietLap1.Controls.Add(Me.chkTLHienCanThiepDDCS1)
        Me.pnThietLap1.Controls.Add(Me.chkTLHienNhomBGCS1)
        Me.pnThietLap1.Controls.Add(Me.chkTLInCDTrangIn)
        Me.pnThietLap1.Controls.Add(Me.chkTLAnQuyUoc)
        Me.pnThietLap1.Controls.Add(Me.lableCaoCD)
        Me.pnThietLap1.Controls.Add(Me.txtTLCaoDongCD)
        Me.pnThietLap1.Controls.Add(Me.chkTLAnTabQuyUoc)
        Me.pnThietLap1.Controls.Add(Me.chkTLAnTabKBGC)
        Me.pnThietLap1.Controls.Add(Me.Label15)
        Me.pnThietLap1.Controls.Add(Me.cboTLMauHA)
        Me.pnThietLap1.Controls.Add(Me.cboTLMauSPO2)
        Me.pnThietLap1.Controls.Add(Me.Label14)
        Me.pnThietLap1.Controls.Add(Me.cboTLMauNhietDo)
        Me.pnThietLap1.Controls.Add(Me.chkTLMauCS1CSDangBang)
        Me.pnThietLap1.Controls.Add(Me.chkTLDDMoRong2)
        Me.pnThietLap1.Controls.Add(Me.chkTLDDMoRong1)
        Me.pnThietLap1.Controls.Add(Me.txtTLTenCDMoRong2)
        Me.pnThietLap1.Controls.Add(Me.txtTLTenCDMoRong1)
        Me.pnThietLap1.Controls.Add(Me.txtTLTenThucHienTV)
        Me.pnThietLap1.Controls.Add(Me.txtTLTenThucHienCS)
        Me.pnThietLap1.Controls.Add(Me.txtTLTenThucHienCLS)
        Me.pnThietLap1.Controls.Add(Me.Label13)
        Me.pnThietLap1.Controls.Add(Me.Label12)
        Me.pnThietLap1.Controls.Add(Me.txtTLTenThucHienCD)
        Me.pnThietLap1.Controls.Add(Me.chkTLInDamCS1)
        Me.pnThietLap1.Controls.Add(Me.chkTLHienNgayHTMT)
        Me.pnThietLap1.Controls.Add(Me.chkTLLocDung)
        Me.pnThietLap1.Controls.Add(Me.chkTLInTheoMauIn)
        Me.pnThietLap1.Controls.Add(Me.chkTLSDDMPhanCap)
        Me.pnThietLap1.Controls.Add(Me.Label10)
        Me.pnThietLap1.Controls.Add(Me.txtTLRongCDDDCS23)
        Me.pnThietLap1.Controls.Add(Me.Label9)
        Me.pnThietLap1.Controls.Add(Me.txtTLRongGCCS23)
        Me.pnThietLap1.Controls.Add(Me.chkTLAn3in1)
        Me.pnThietLap1.Controls.Add(Me.chkTLAnTabHanhDong)
        Me.pnThietLap1.Controls.Add(Me.chkTLHienNgayCDDD)
        Me.pnThietLap1.Controls.Add(Me.chkTLBoInGC)
        Me.pnThietLap1.Controls.Add(Me.Label7)
        Me.pnThietLap1.Controls.Add(Me.txtTLAnMau)
        Me.pnThietLap1.Controls.Add(Me.Label6)
        Me.pnThietLap1.Controls.Add(Me.Label5)
        Me.pnThietLap1.Controls.Add(Me.txtTLSoCotMau23)
        Me.pnThietLap1.Controls.Add(Me.Label2)
        Me.pnThietLap1.Controls.Add(Me.txtTLSoCotA3)
        Me.pnThietLap1.Controls.Add(Me.lblTLNhietDoTD)
        Me.pnThietLap1.Controls.Add(Me.lblTLMachTD)
        Me.pnThietLap1.Controls.Add(Me.lblTLSPO2TD)
        Me.pnThietLap1.Controls.Add(Me.lblTLHuyetApTD)
        Me.pnThietLap1.Controls.Add(Me.lblTLSPO2)
        Me.pnThietLap1.Controls.Add(Me.lblTLHuyetAp)
        Me.pnThietLap1.Controls.Add(Me.chkTLInDamDuoi37)
        Me.pnThietLap1.Controls.Add(Me.lblTLGiaSo)
        Me.pnThietLap1.Controls.Add(Me.txtTLGiaSo)
        Me.pnThietLap1.Controls.Add(Me.chkTLBatBuocNhapChiSo)
        Me.pnThietLap1.Controls.Add(Me.lblTLSoDongThem)
        Me.pnThietLap1.Controls.Add(Me.txtTLSoDongThem)
        Me.pnThietLap1.Controls.Add(Me.lblTLSoCot)
        Me.pnThietLap1.Controls.Add(Me.lblTLCaoDong)
        Me.pnThietLap1.Controls.Add(Me.chkTLDinhDangSo)
        Me.pnThietLap1.Controls.Add(Me.txtTLCaoDong)
        Me.pnThietLap1.Controls.Add(Me.txtTLCoChu)
        Me.pnThietLap1.Controls.Add(Me.lblTLNhietDoDV)
        Me.pnThietLap1.Controls.Add(Me.lblTLCoChu)
        Me.pnThietLap1.Controls.Add(Me.lblTLMachDV)
        Me.pnThietLap1.Controls.Add(Me.txtTLCachTren)
        Me.pnThietLap1.Controls.Add(Me.txtTLNhietDo)
        Me.pnThietLap1.Controls.Add(Me.lblTLCachTren)
        Me.pnThietLap1.Controls.Add(Me.txtTLMach)
        Me.pnThietLap1.Controls.Add(Me.lblTLNhietDo)
        Me.pnThietLap1.Controls.Add(Me.lblTLMauMach)
        Me.pnThietLap1.Controls.Add(Me.lblTLMach)
        Me.pnThietLap1.Controls.Add(Me.cboTLMauMach)
        Me.pnThietLap1.Controls.Add(Me.txtTLSoCot)
        Me.pnThietLap1.Controls.Add(Me.chkTLCanDuoi)
        Me.pnThietLap1.Controls.Add(Me.chkTLInTenDieuDuong)
        Me.pnThietLap1.Controls.Add(Me.chkTLNgatMach)
        Me.pnThietLap1.Controls.Add(Me.btnTLLuu)
        Me.pnThietLap1.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnThietLap1.Location = New System.Drawing.Point(1, 1)
        Me.pnThietLap1.Margin = New System.Windows.Forms.Padding(0)
        Me.pnThietLap1.Name = "pnThietLap1"
        Me.pnThietLap1.Size = New System.Drawing.Size(906, 301)
        Me.pnThietLap1.TabIndex = 0
        '
        'chkTLAnMaQuyUoc
        '
        Me.chkTLAnMaQuyUoc.AutoSize = True
        Me.chkTLAnMaQuyUoc.CheckedNumber = 0
        Me.chkTLAnMaQuyUoc.Location = New System.Drawing.Point(700, 55)
        Me.chkTLAnMaQuyUoc.Name = "chkTLAnMaQuyUoc"
        Me.chkTLAnMaQuyUoc.Size = New System.Drawing.Size(114, 20)
        Me.chkTLAnMaQuyUoc.TabIndex = 88
        Me.chkTLAnMaQuyUoc.Text = "Ẩn mã quy ước"
        Me.chkTLAnMaQuyUoc.UseVisualStyleBackColor = True
        '
        'chkHienHoTenDD
        '
        Me.chkHienHoTenDD.AutoSize = True
        Me.chkHienHoTenDD.CheckedNumber = 0
        Me.chkHienHoTenDD.Location = New System.Drawing.Point(700, 37)
        Me.chkHienHoTenDD.Name = "chkHienHoTenDD"
        Me.chkHienHoTenDD.Size = New System.Drawing.Size(141, 20)
        Me.chkHienHoTenDD.TabIndex = 87
        Me.chkHienHoTenDD.Text = "Hiện tên ĐD đầy đủ"
        Me.chkHienHoTenDD.UseVisualStyleBackColor = True
        '
        'chkHienNhapTruXuat
        '
        Me.chkHienNhapTruXuat.AutoSize = True
        Me.chkHienNhapTruXuat.CheckedNumber = 0
        Me.chkHienNhapTruXuat.Location = New System.Drawing.Point(700, 18)
        Me.chkHienNhapTruXuat.Name = "chkHienNhapTruXuat"
        Me.chkHienNhapTruXuat.Size = New System.Drawing.Size(207, 20)
        Me.chkHienNhapTruXuat.TabIndex = 86
        Me.chkHienNhapTruXuat.Text = "Hiện tổng nhập - tổng xuất CS1"
        Me.chkHienNhapTruXuat.UseVisualStyleBackColor = True
        '
        'chkTLHienCanThiepDDCS1
        '
        Me.chkTLHienCanThiepDDCS1.AutoSize = True
        Me.chkTLHienCanThiepDDCS1.CheckedNumber = 0
        Me.chkTLHienCanThiepDDCS1.Location = New System.Drawing.Point(700, 1)
        Me.chkTLHienCanThiepDDCS1.Name = "chkTLHienCanThiepDDCS1"
        Me.chkTLHienCanThiepDDCS1.Size = New System.Drawing.Size(161, 20)
        Me.chkTLHienCanThiepDDCS1.TabIndex = 85
        Me.chkTLHienCanThiepDDCS1.Text = "Hiện can thiệp DĐ CS1"
        Me.oToolTip.SetToolTip(Me.chkTLHienCanThiepDDCS1, "Hiện can thiệp điều dưỡng trên mẫu CS1")
        Me.chkTLHienCanThiepDDCS1.UseVisualStyleBackColor = True
        '
        'chkTLHienNhomBGCS1
        '
        Me.chkTLHienNhomBGCS1.AutoSize = True
        Me.chkTLHienNhomBGCS1.CheckedNumber = 0
        Me.chkTLHienNhomBGCS1.Location = New System.Drawing.Point(396, 193)
        Me.chkTLHienNhomBGCS1.Name = "chkTLHienNhomBGCS1"
        Me.chkTLHienNhomBGCS1.Size = New System.Drawing.Size(174, 20)
        Me.chkTLHienNhomBGCS1.TabIndex = 84
        Me.chkTLHienNhomBGCS1.Text = "Hiện nhóm bàn giao CS1"
        Me.oToolTip.SetToolTip(Me.chkTLHienNhomBGCS1, "Hiển thị thông tin chẩn đoán điều dưỡng , quy ước theo trang in")
        Me.chkTLHienNhomBGCS1.UseVisualStyleBackColor = True
        '
        'chkTLInCDTrangIn
        '
        Me.chkTLInCDTrangIn.AutoSize = True
        Me.chkTLInCDTrangIn.CheckedNumber = 0
        Me.chkTLInCDTrangIn.Location = New System.Drawing.Point(396, 172)
        Me.chkTLInCDTrangIn.Name = "chkTLInCDTrangIn"
        Me.chkTLInCDTrangIn.Size = New System.Drawing.Size(152, 20)
        Me.chkTLInCDTrangIn.TabIndex = 83
        Me.chkTLInCDTrangIn.Text = "CDĐD In theo trang in"
        Me.oToolTip.SetToolTip(Me.chkTLInCDTrangIn, "Hiển thị thông tin chẩn đoán điều dưỡng , quy ước theo trang in")
        Me.chkTLInCDTrangIn.UseVisualStyleBackColor = True
        '
        'chkTLAnQuyUoc
        '
        Me.chkTLAnQuyUoc.AutoSize = True
        Me.chkTLAnQuyUoc.CheckedNumber = 0
        Me.chkTLAnQuyUoc.Location = New System.Drawing.Point(572, 172)
        Me.chkTLAnQuyUoc.Name = "chkTLAnQuyUoc"
        Me.chkTLAnQuyUoc.Size = New System.Drawing.Size(92, 20)
        Me.chkTLAnQuyUoc.TabIndex = 82
        Me.chkTLAnQuyUoc.Text = "Ẩn quy ước"
        Me.chkTLAnQuyUoc.UseVisualStyleBackColor = True
        '
        'lableCaoCD
        '
        Me.lableCaoCD.AutoSize = True
        Me.lableCaoCD.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lableCaoCD.Location = New System.Drawing.Point(129, 59)
        Me.lableCaoCD.Name = "lableCaoCD"
        Me.lableCaoCD.Size = New System.Drawing.Size(49, 15)
        Me.lableCaoCD.TabIndex = 80
        Me.lableCaoCD.Text = "Cao CĐ"
        Me.oToolTip.SetToolTip(Me.lableCaoCD, "Rộng cột nội dung ghi chú mẫu CS23")
        '
        'txtTLCaoDongCD
        '
        Me.txtTLCaoDongCD.BackColor = System.Drawing.SystemColors.Window
        Me.txtTLCaoDongCD.Location = New System.Drawing.Point(186, 55)
        Me.txtTLCaoDongCD.LrDinhDangNhap = "###"
        Me.txtTLCaoDongCD.LrGiaTri = 20
        Me.txtTLCaoDongCD.LrKieuNhapSo = LrSystemCore.KieuNhapSo.SoTuDong
        Me.txtTLCaoDongCD.LrPhanCachNhom = " "
        Me.txtTLCaoDongCD.Name = "txtTLCaoDongCD"
        Me.txtTLCaoDongCD.Size = New System.Drawing.Size(28, 22)
        Me.txtTLCaoDongCD.TabIndex = 81
        Me.txtTLCaoDongCD.Text = "20"
        Me.txtTLCaoDongCD.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.oToolTip.SetToolTip(Me.txtTLCaoDongCD, "Cao dòng chẩn đoán điều dưỡng")
        '
        'chkTLAnTabQuyUoc
        '
        Me.chkTLAnTabQuyUoc.AutoSize = True
        Me.chkTLAnTabQuyUoc.CheckedNumber = 0
        Me.chkTLAnTabQuyUoc.Location = New System.Drawing.Point(572, 152)
        Me.chkTLAnTabQuyUoc.Name = "chkTLAnTabQuyUoc"
        Me.chkTLAnTabQuyUoc.Size = New System.Drawing.Size(114, 20)
        Me.chkTLAnTabQuyUoc.TabIndex = 79
        Me.chkTLAnTabQuyUoc.Text = "Ẩn tab quy ước"
        Me.chkTLAnTabQuyUoc.UseVisualStyleBackColor = True
        '
        'chkTLAnTabKBGC
        '
        Me.chkTLAnTabKBGC.AutoSize = True
        Me.chkTLAnTabKBGC.CheckedNumber = 0
        Me.chkTLAnTabKBGC.Location = New System.Drawing.Point(572, 132)
        Me.chkTLAnTabKBGC.Name = "chkTLAnTabKBGC"
        Me.chkTLAnTabKBGC.Size = New System.Drawing.Size(107, 20)
        Me.chkTLAnTabKBGC.TabIndex = 78
        Me.chkTLAnTabKBGC.Text = "Ẩn KB ghi chú"
        Me.chkTLAnTabKBGC.UseVisualStyleBackColor = True
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(184, 183)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(64, 16)
        Me.Label15.TabIndex = 76
        Me.Label15.Text = "Huyết áp:"
        '
        'cboTLMauHA
        '
        Me.cboTLMauHA.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTLMauHA.DropDownHeight = 161
        Me.cboTLMauHA.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTLMauHA.DropDownWidth = 160
        Me.cboTLMauHA.FormattingEnabled = True
        Me.cboTLMauHA.IntegralHeight = False
        Me.cboTLMauHA.ItemHeight = 20
        Me.cboTLMauHA.Location = New System.Drawing.Point(262, 178)
        Me.cboTLMauHA.Name = "cboTLMauHA"
        Me.cboTLMauHA.Size = New System.Drawing.Size(80, 26)
        Me.cboTLMauHA.TabIndex = 77
        '
        'cboTLMauSPO2
        '
        Me.cboTLMauSPO2.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTLMauSPO2.DropDownHeight = 161
        Me.cboTLMauSPO2.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTLMauSPO2.DropDownWidth = 160
        Me.cboTLMauSPO2.FormattingEnabled = True
        Me.cboTLMauSPO2.IntegralHeight = False
        Me.cboTLMauSPO2.ItemHeight = 20
        Me.cboTLMauSPO2.Location = New System.Drawing.Point(101, 178)
        Me.cboTLMauSPO2.Name = "cboTLMauSPO2"
        Me.cboTLMauSPO2.Size = New System.Drawing.Size(80, 26)
        Me.cboTLMauSPO2.TabIndex = 75
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(184, 158)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(60, 16)
        Me.Label14.TabIndex = 73
        Me.Label14.Text = "Nhiệt độ:"
        '
        'cboTLMauNhietDo
        '
        Me.cboTLMauNhietDo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.cboTLMauNhietDo.DropDownHeight = 161
        Me.cboTLMauNhietDo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTLMauNhietDo.DropDownWidth = 160
        Me.cboTLMauNhietDo.FormattingEnabled = True
        Me.cboTLMauNhietDo.IntegralHeight = False
        Me.cboTLMauNhietDo.ItemHeight = 20
        Me.cboTLMauNhietDo.Location = New System.Drawing.Point(262, 153)
        Me.cboTLMauNhietDo.Name = "cboTLMauNhietDo"
        Me.cboTLMauNhietDo.Size = New System.Drawing.Size(80, 26)
        Me.cboTLMauNhietDo.TabIndex = 74
        '
        'chkTLMauCS1CSDangBang
        '
        Me.chkTLMauCS1CSDangBang.AutoSize = True
        Me.chkTLMauCS1CSDangBang.CheckedNumber = 0
        Me.chkTLMauCS1CSDangBang.Location = New System.Drawing.Point(396, 152)
        Me.chkTLMauCS1CSDangBang.Name = "chkTLMauCS1CSDangBang"
        Me.chkTLMauCS1CSDangBang.Size = New System.Drawing.Size(157, 20)
        Me.chkTLMauCS1CSDangBang.TabIndex = 72
        Me.chkTLMauCS1CSDangBang.Text = "CS1 chỉ số dạng bảng"
        Me.chkTLMauCS1CSDangBang.UseVisualStyleBackColor = True
        '
        'chkTLDDMoRong2
        '
        Me.chkTLDDMoRong2.AutoSize = True
        Me.chkTLDDMoRong2.CheckedNumber = 0
        Me.chkTLDDMoRong2.Location = New System.Drawing.Point(347, 277)
        Me.chkTLDDMoRong2.Name = "chkTLDDMoRong2"
        Me.chkTLDDMoRong2.Size = New System.Drawing.Size(134, 20)
        Me.chkTLDDMoRong2.TabIndex = 71
        Me.chkTLDDMoRong2.Text = "Tên ĐD mở rộng 2"
        Me.chkTLDDMoRong2.UseVisualStyleBackColor = True
        '
        'chkTLDDMoRong1
        '
        Me.chkTLDDMoRong1.AutoSize = True
        Me.chkTLDDMoRong1.CheckedNumber = 0
        Me.chkTLDDMoRong1.Location = New System.Drawing.Point(347, 254)
        Me.chkTLDDMoRong1.Name = "chkTLDDMoRong1"
        Me.chkTLDDMoRong1.Size = New System.Drawing.Size(134, 20)
        Me.chkTLDDMoRong1.TabIndex = 70
        Me.chkTLDDMoRong1.Text = "Tên ĐD mở rộng 1"
        Me.chkTLDDMoRong1.UseVisualStyleBackColor = True
        '
        'txtTLTenCDMoRong2
        '
        Me.txtTLTenCDMoRong2.Location = New System.Drawing.Point(481, 275)
        Me.txtTLTenCDMoRong2.Name = "txtTLTenCDMoRong2"
        Me.txtTLTenCDMoRong2.Size = New System.Drawing.Size(209, 22)
        Me.txtTLTenCDMoRong2.TabIndex = 60
        '
        'txtTLTenCDMoRong1
        '
        Me.txtTLTenCDMoRong1.Location = New System.Drawing.Point(481, 251)
        Me.txtTLTenCDMoRong1.Name = "txtTLTenCDMoRong1"
        Me.txtTLTenCDMoRong1.Size = New System.Drawing.Size(209, 22)
        Me.txtTLTenCDMoRong1.TabIndex = 59
        '
        'txtTLTenThucHienTV
        '
        Me.txtTLTenThucHienTV.Location = New System.Drawing.Point(101, 275)
        Me.txtTLTenThucHienTV.Name = "txtTLTenThucHienTV"
        Me.txtTLTenThucHienTV.Size = New System.Drawing.Size(241, 22)
        Me.txtTLTenThucHienTV.TabIndex = 58
        Me.txtTLTenThucHienTV.Text = "Tư vấn, giáo dục sức khỏe (TV)"
        '
        'txtTLTenThucHienCS
        '
        Me.txtTLTenThucHienCS.Location = New System.Drawing.Point(101, 251)
        Me.txtTLTenThucHienCS.Name = "txtTLTenThucHienCS"
        Me.txtTLTenThucHienCS.Size = New System.Drawing.Size(241, 22)
        Me.txtTLTenThucHienCS.TabIndex = 57
        Me.txtTLTenThucHienCS.Text = "Chăm sóc điều dưỡng (CS)"
        '
        'txtTLTenThucHienCLS
        '
        Me.txtTLTenThucHienCLS.Location = New System.Drawing.Point(101, 227)
        Me.txtTLTenThucHienCLS.Name = "txtTLTenThucHienCLS"
        Me.txtTLTenThucHienCLS.Size = New System.Drawing.Size(241, 22)
        Me.txtTLTenThucHienCLS.TabIndex = 56
        Me.txtTLTenThucHienCLS.Text = "Thực hiện theo chỉ định CLS (CLS)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(2, 229)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(58, 16)
        Me.Label13.TabIndex = 55
        Me.Label13.Text = "thiệp ĐD"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(2, 207)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(78, 16)
        Me.Label12.TabIndex = 54
    End Sub
End Class
