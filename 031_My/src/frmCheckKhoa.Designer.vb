<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckKhoa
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.PalMain = New System.Windows.Forms.Panel
        Me.dtg = New System.Windows.Forms.DataGridView
        Me.clmalohandung = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cllohandung = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cltonkho = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cltonke = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clkhongsudung = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clduoccamkhoxuat = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clduoccamkhoaxuat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clduoccamphongxuat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clduoccamdonnguyenxuat = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clduoccamdangdieutri = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clduoccamdoituongkho = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clngayapdung = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.clduockhongsudung = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clnoitrukhongsudung = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clngoaitrukhongsudung = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.cltuyenduoikhongsudung = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clduockhongnhap = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.clduockhongxuat = New System.Windows.Forms.DataGridViewCheckBoxColumn
        Me.PalMain.SuspendLayout()
        CType(Me.dtg, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PalMain
        '
        Me.PalMain.Controls.Add(Me.dtg)
        Me.PalMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PalMain.Location = New System.Drawing.Point(0, 0)
        Me.PalMain.Name = "PalMain"
        Me.PalMain.Size = New System.Drawing.Size(946, 502)
        Me.PalMain.TabIndex = 0
        '
        'dtg
        '
        Me.dtg.AllowUserToAddRows = False
        Me.dtg.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.AllCells
        Me.dtg.BackgroundColor = System.Drawing.Color.Azure
        Me.dtg.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.dtg.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dtg.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dtg.ColumnHeadersHeight = 30
        Me.dtg.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dtg.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.clmalohandung, Me.cllohandung, Me.cltonkho, Me.cltonke, Me.clkhongsudung, Me.clduoccamkhoxuat, Me.clduoccamkhoaxuat, Me.clduoccamphongxuat, Me.clduoccamdonnguyenxuat, Me.clduoccamdangdieutri, Me.clduoccamdoituongkho, Me.clngayapdung, Me.clduockhongsudung, Me.clnoitrukhongsudung, Me.clngoaitrukhongsudung, Me.cltuyenduoikhongsudung, Me.clduockhongnhap, Me.clduockhongxuat})
        Me.dtg.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dtg.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dtg.EnableHeadersVisualStyles = False
        Me.dtg.Location = New System.Drawing.Point(0, 0)
        Me.dtg.Name = "dtg"
        Me.dtg.ReadOnly = True
        Me.dtg.RowHeadersVisible = False
        Me.dtg.Size = New System.Drawing.Size(946, 502)
        Me.dtg.TabIndex = 0
        '
        'clmalohandung
        '
        Me.clmalohandung.DataPropertyName = "malohandung"
        Me.clmalohandung.HeaderText = "Mã lô hạn"
        Me.clmalohandung.Name = "clmalohandung"
        Me.clmalohandung.ReadOnly = True
        Me.clmalohandung.Visible = False
        Me.clmalohandung.Width = 79
        '
        'cllohandung
        '
        Me.cllohandung.DataPropertyName = "lohandung"
        Me.cllohandung.HeaderText = "Lô hạn dùng"
        Me.cllohandung.Name = "cllohandung"
        Me.cllohandung.ReadOnly = True
        Me.cllohandung.Width = 84
        '
        'cltonkho
        '
        Me.cltonkho.DataPropertyName = "tonkho"
        Me.cltonkho.HeaderText = "Tồn kho"
        Me.cltonkho.Name = "cltonkho"
        Me.cltonkho.ReadOnly = True
        Me.cltonkho.Width = 50
        '
        'cltonke
        '
        Me.cltonke.DataPropertyName = "tonke"
        Me.cltonke.HeaderText = "Tồn kê"
        Me.cltonke.Name = "cltonke"
        Me.cltonke.ReadOnly = True
        Me.cltonke.Width = 50
        '
        'clkhongsudung
        '
        Me.clkhongsudung.DataPropertyName = "khongsudung"
        Me.clkhongsudung.HeaderText = "Không sử dụng"
        Me.clkhongsudung.Name = "clkhongsudung"
        Me.clkhongsudung.ReadOnly = True
        Me.clkhongsudung.Width = 54
        '
        'clduoccamkhoxuat
        '
        Me.clduoccamkhoxuat.DataPropertyName = "duoccamkhoxuat"
        Me.clduoccamkhoxuat.HeaderText = "Cấm Kho"
        Me.clduoccamkhoxuat.Name = "clduoccamkhoxuat"
        Me.clduoccamkhoxuat.ReadOnly = True
        Me.clduoccamkhoxuat.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.clduoccamkhoxuat.Width = 50
        '
        'clduoccamkhoaxuat
        '
        Me.clduoccamkhoaxuat.DataPropertyName = "duoccamkhoaxuat"
        Me.clduoccamkhoaxuat.HeaderText = "Cấm khoa"
        Me.clduoccamkhoaxuat.Name = "clduoccamkhoaxuat"
        Me.clduoccamkhoaxuat.ReadOnly = True
        Me.clduoccamkhoaxuat.Width = 73
        '
        'clduoccamphongxuat
        '
        Me.clduoccamphongxuat.DataPropertyName = "duoccamphongxuat"
        Me.clduoccamphongxuat.HeaderText = "Cấm phòng"
        Me.clduoccamphongxuat.Name = "clduoccamphongxuat"
        Me.clduoccamphongxuat.ReadOnly = True
        Me.clduoccamphongxuat.Width = 78
        '
        'clduoccamdonnguyenxuat
        '
        Me.clduoccamdonnguyenxuat.DataPropertyName = "duoccamdonnguyenxuat"
        Me.clduoccamdonnguyenxuat.HeaderText = "Cấm đơn nguyên"
        Me.clduoccamdonnguyenxuat.Name = "clduoccamdonnguyenxuat"
        Me.clduoccamdonnguyenxuat.ReadOnly = True
        Me.clduoccamdonnguyenxuat.Width = 103
        '
        'clduoccamdangdieutri
        '
        Me.clduoccamdangdieutri.DataPropertyName = "duoccamdangdieutri"
        Me.clduoccamdangdieutri.HeaderText = "Cấm dạng điều trị"
        Me.clduoccamdangdieutri.Name = "clduoccamdangdieutri"
        Me.clduoccamdangdieutri.ReadOnly = True
        Me.clduoccamdangdieutri.Width = 95
        '
        'clduoccamdoituongkho
        '
        Me.clduoccamdoituongkho.DataPropertyName = "duoccamdoituongkho"
        Me.clduoccamdoituongkho.HeaderText = "Cấm đối tượng kho"
        Me.clduoccamdoituongkho.Name = "clduoccamdoituongkho"
        Me.clduoccamdoituongkho.ReadOnly = True
        Me.clduoccamdoituongkho.Width = 95
        '
        'clngayapdung
        '
        Me.clngayapdung.DataPropertyName = "ngayapdung"
        Me.clngayapdung.HeaderText = "Ngày áp dụng"
        Me.clngayapdung.Name = "clngayapdung"
        Me.clngayapdung.ReadOnly = True
        Me.clngayapdung.Width = 90
        '
        'clduockhongsudung
        '
        Me.clduockhongsudung.DataPropertyName = "duockhongsudung"
        Me.clduockhongsudung.HeaderText = "Cấm dược"
        Me.clduockhongsudung.Name = "clduockhongsudung"
        Me.clduockhongsudung.ReadOnly = True
        Me.clduockhongsudung.Width = 54
        '
        'clnoitrukhongsudung
        '
        Me.clnoitrukhongsudung.DataPropertyName = "noitrukhongsudung"
        Me.clnoitrukhongsudung.HeaderText = "Cấm nội trú"
        Me.clnoitrukhongsudung.Name = "clnoitrukhongsudung"
        Me.clnoitrukhongsudung.ReadOnly = True
        Me.clnoitrukhongsudung.Width = 48
        '
        'clngoaitrukhongsudung
        '
        Me.clngoaitrukhongsudung.DataPropertyName = "ngoaitrukhongsudung"
        Me.clngoaitrukhongsudung.HeaderText = "Cấm ngoại trú"
        Me.clngoaitrukhongsudung.Name = "clngoaitrukhongsudung"
        Me.clngoaitrukhongsudung.ReadOnly = True
        Me.clngoaitrukhongsudung.Width = 59
        '
        'cltuyenduoikhongsudung
        '
        Me.cltuyenduoikhongsudung.DataPropertyName = "tuyenduoikhongsudung"
        Me.cltuyenduoikhongsudung.HeaderText = "Cấm tuyến dưới"
        Me.cltuyenduoikhongsudung.Name = "cltuyenduoikhongsudung"
        Me.cltuyenduoikhongsudung.ReadOnly = True
        Me.cltuyenduoikhongsudung.Width = 77
        '
        'clduockhongnhap
        '
        Me.clduockhongnhap.DataPropertyName = "duockhongnhap"
        Me.clduockhongnhap.HeaderText = "Cấm nhập"
        Me.clduockhongnhap.Name = "clduockhongnhap"
        Me.clduockhongnhap.ReadOnly = True
        Me.clduockhongnhap.Width = 54
        '
        'clduockhongxuat
        '
        Me.clduockhongxuat.DataPropertyName = "duockhongxuat"
        Me.clduockhongxuat.HeaderText = "Cấm xuất"
        Me.clduockhongxuat.Name = "clduockhongxuat"
        Me.clduockhongxuat.ReadOnly = True
        Me.clduockhongxuat.Width = 50
        '
        'frmCheckKhoa
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(946, 502)
        Me.Controls.Add(Me.PalMain)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCheckKhoa"
        Me.Text = "Xem khóa thuốc"
        Me.PalMain.ResumeLayout(False)
        CType(Me.dtg, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PalMain As System.Windows.Forms.Panel
    Friend WithEvents dtg As System.Windows.Forms.DataGridView
    Friend WithEvents clmalohandung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cllohandung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltonkho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cltonke As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clkhongsudung As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clduoccamkhoxuat As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clduoccamkhoaxuat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clduoccamphongxuat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clduoccamdonnguyenxuat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clduoccamdangdieutri As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clduoccamdoituongkho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clngayapdung As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents clduockhongsudung As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clnoitrukhongsudung As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clngoaitrukhongsudung As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents cltuyenduoikhongsudung As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clduockhongnhap As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents clduockhongxuat As System.Windows.Forms.DataGridViewCheckBoxColumn
End Class
