' Declares the controls of a partial, designer-generated form: grid text columns, a GridGrouper, a
' button with a context menu and menu items, a filter panel with check boxes, a MultiSelect, a
' GridSearch, labels and a link label. Each control is declared WithEvents, so any method of the
' class can attach to its events through a Handles clause. A compile-time constant and three
' Protected Friend fields, a string, a TrangThaiBN and a ConnectData, keep state shared across the
' class.
Imports LrHelperCore
Imports CommonComponents
Imports LrSystemCore

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThuTienV2
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Assigning a new object to a WithEvents field moves any Handles-bound handlers from the old
    ''' object to the new one.
    ''' </summary>
    Friend WithEvents ClNgayLapCt As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcMaHH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonViTinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoLuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonGia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThanhTien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTyLe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTenNguon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienTheoNguon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grgNguonTien As CommonComponents.GridGrouper
    Friend WithEvents btnDieuChinhTong As System.Windows.Forms.Button
    Friend WithEvents cmsTongChiPhi As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuChonTongChiPhi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChonTongSauTru As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlLocTim As System.Windows.Forms.Panel
    Friend WithEvents fpnTim As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkNhoMayCon As System.Windows.Forms.CheckBox
    Friend WithEvents mtsLoaiChiPhi As LrSystemCore.MultiSelect
    Friend WithEvents lblLoaiChiPhi As System.Windows.Forms.Label
    Friend WithEvents grsTimChiTiet As LrSystemCore.GridSearch
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents chkHienTatCaCp As System.Windows.Forms.CheckBox
    Friend WithEvents mnuXemAiLam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXemLuuVet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblNhieuHon As System.Windows.Forms.LinkLabel
    Friend WithEvents Label3 As System.Windows.Forms.Label

    ''' <summary>
    ''' Being Const, the value is fixed when the code is built, so changing it needs a rebuild.
    ''' </summary>
    Protected Const _doCompress As Boolean = False

    ''' <summary>
    ''' Protected Friend makes these fields reachable from derived classes and from any code in the
    ''' same assembly; the String and ConnectData fields stay Nothing until they are assigned.
    ''' </summary>
    Protected Friend _MaKCB As String
    Protected Friend _StInfo As TrangThaiBN
    Protected Friend _DB As LrSystemCore.ConnectData

End Class
