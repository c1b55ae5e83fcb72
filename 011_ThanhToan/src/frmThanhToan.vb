' Declares the fields behind a Windows Forms form whose class is split across partial files:
' labels, text boxes, flow layout panels, plain panels, buttons, context menus with their menu
' items, split buttons from LrSystemCore, and DataGridView column objects, plus data tables, a
' data row, timestamps, a connection object and a string. Every control field is declared
' WithEvents, so other parts of the class can bind handlers to it with Handles clauses. None of
' the other fields are initialised here: they start as Nothing or DateTime.MinValue until code in
' another part of the class assigns them, and they carry state between that code.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmThanhToan
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents means that assigning a new control to one of these fields detaches any
    ''' Handles-bound handlers from the old instance and attaches them to the new one. The Friend
    ''' level also lets any code in the same assembly read or replace the control.
    ''' </summary>
    Friend WithEvents lblTamThu As System.Windows.Forms.Label
    Friend WithEvents txtTamThu As System.Windows.Forms.TextBox
    Friend WithEvents txtTienTru As System.Windows.Forms.TextBox
    Friend WithEvents lblTienTru As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each FlowLayoutPanel places its child controls one after another in its flow direction and
    ''' wraps when space runs out. Controls parented to it therefore take their position from the
    ''' order they are added rather than from fixed coordinates.
    ''' </summary>
    Friend WithEvents fpnTongChiPhi As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTongChiPhi As System.Windows.Forms.Label
    Friend WithEvents txtTongChiPhi As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents fpnDieuChinh As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtDieuChinh As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents fpnLine2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlBlankLine2 As System.Windows.Forms.Panel
    Friend WithEvents fpnTienChenh As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTienChenh As System.Windows.Forms.Label
    Friend WithEvents txtTienChenh As System.Windows.Forms.TextBox
    Friend WithEvents fpnTienSauTru As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTienSauTru As System.Windows.Forms.Label
    Friend WithEvents txtTienSauTru54 As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents fpnTienBN100 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTienBN100 As System.Windows.Forms.Label
    Friend WithEvents txtTienBN100 As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents fpnTienthu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtTienThu As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents fpnLine3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlXuatHoaDon As System.Windows.Forms.Panel
    Friend WithEvents fpnTienNopThem As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblBnNopThem As System.Windows.Forms.Label
    Friend WithEvents txtBNNopThem As System.Windows.Forms.TextBox
    Friend WithEvents fpnTienBHPt As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtBHPhanTram As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents fpnTienBH100 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtTienBH100 As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents fpnTienChi As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtTienChi As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents fpnLine4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnThuChiSauTT As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTcSauTt As System.Windows.Forms.Label
    Friend WithEvents txtTienTCSauTT As System.Windows.Forms.TextBox
    Friend WithEvents fpnTienBNPt As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtBNPhanTram As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents fpnCong123 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents txtTien123 As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents pnlBlankLine4 As System.Windows.Forms.Panel
    Friend WithEvents fpnTienGhiHD As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblTienGhiHD As System.Windows.Forms.Label
    Friend WithEvents txtTienGhiHD As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Each ToolStripMenuItem field that follows is WithEvents, so its Click can be handled through
    ''' a Handles clause elsewhere in the class. Which strip each item is added to is not decided by
    ''' these declarations.
    ''' </summary>
    Friend WithEvents cmsAction As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuGopNhom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhongNhom As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomSoPhieu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomKhoan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomNgayLap As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNhomSoPhieuKhoan As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblPtHuong As System.Windows.Forms.Label
    Friend WithEvents txtPtHuong As System.Windows.Forms.TextBox
    Friend WithEvents mnuNhomLoaiDichVu As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Separators are also WithEvents fields, even though a ToolStripSeparator is normally only
    ''' used to divide groups of items visually.
    ''' </summary>
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuDoiGiaDichVu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTlCoPhuThu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCoPhuThu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhongCoPhuThu As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuPhuThuTheoDM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblNguonKhac As System.Windows.Forms.Label
    Friend WithEvents txtNguonKhac As System.Windows.Forms.TextBox
    Friend WithEvents btnCongNo As System.Windows.Forms.Button
    ''' <summary>
    ''' Two different types from LrSystemCore are used for buttons here: btnXuTri is an
    ''' ExPanelSplitButton, and the other split buttons are SplitButton. Handlers written for one
    ''' cannot assume the other type.
    ''' </summary>
    Friend WithEvents btnXuTri As LrSystemCore.ExPanelSplitButton
    Friend WithEvents fpnXuTri As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnKetThuKham As LrSystemCore.SplitButton
    Friend WithEvents txtSTT As System.Windows.Forms.TextBox
    Friend WithEvents lblSTT As System.Windows.Forms.Label
    Friend WithEvents btnXacNhanTtGoi As LrSystemCore.SplitButton
    Friend WithEvents btnNgoaiDS As LrSystemCore.SplitButton
    Friend WithEvents LblXuTriSpacerFirst As System.Windows.Forms.Label
    Friend WithEvents btnXuTriDieuDinh As LrSystemCore.SplitButton
    Friend WithEvents btnXuTriMuaDichVu As LrSystemCore.SplitButton
    Friend WithEvents btnXuTriCongNo As LrSystemCore.SplitButton
    Friend WithEvents btnXuTriThuTien As LrSystemCore.SplitButton
    Friend WithEvents btnXuTriTamUng As LrSystemCore.SplitButton
    Friend WithEvents btnXuTriChiTien As LrSystemCore.SplitButton
    Friend WithEvents LblXuTriSpacerSecond As System.Windows.Forms.Label
    Friend WithEvents fpnButtonBlock2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnButtonBlock1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnButtonBlock0 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSpXuTri As System.Windows.Forms.Label
    Friend WithEvents fpnButtonBlock3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnButtonBlock4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnQuyetToan As LrSystemCore.SplitButton
    Friend WithEvents lblTienCom As System.Windows.Forms.Label
    Friend WithEvents txtTienCom As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents btnChonTongCP As LrSystemCore.SplitButton
    ''' <summary>
    ''' These three context menus are separate ContextMenuStrip instances, each one followed by the
    ''' menu items declared after it. A menu is only shown if some control or code opens it; nothing
    ''' in this part does so.
    ''' </summary>
    Friend WithEvents cmsTongChiPhi As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTongChiPhi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTongVienPhi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTongVpCoDc As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnChonTongST As LrSystemCore.SplitButton
    Friend WithEvents cmsTongSauTru As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTong54 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTong51 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTongCpBHYT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnChonBN100 As LrSystemCore.SplitButton
    Friend WithEvents cmsBN100 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuBN100 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuBN100Chenh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnSuaThangQT As System.Windows.Forms.Button
    ''' <summary>
    ''' These are DataGridViewColumn objects declared as fields so that code can reach a column
    ''' directly rather than looking it up by name or index. The two check box columns hold
    ''' Boolean-style cell values, while the text box columns hold arbitrary cell values shown as
    ''' text.
    ''' </summary>
    Friend WithEvents dtnTren100pt As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcThanhTienBH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoLuongxDonGia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThanhTienVP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienNK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienCh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienDC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienPT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienKM As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoa As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcBacSy As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonViTinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaThu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcCongNo As System.Windows.Forms.DataGridViewCheckBoxColumn

    ''' <summary>
    ''' From here on the fields are not controls and are not WithEvents. Protected Friend makes them
    ''' visible both to forms derived from this one and to any code in the assembly. Because a
    ''' DataTable is a reference type, every holder of this field shares the same table and sees the
    ''' same changes.
    ''' </summary>
    Protected Friend _tbDsPhieu As DataTable
    ''' <summary>
    ''' This holds a reference to another form instance, so the same instance can be reused instead
    ''' of creating a new one each time. It stays Nothing until something assigns it, so code must
    ''' check for Nothing before using it.
    ''' </summary>
    Protected Friend _frmLocBN As DanhSachBN.frmDanhSachBn
    ''' <summary>
    ''' A single DataRow belongs to the DataTable it came from. Changes made through this field
    ''' change that table's data, and the field remains Nothing until it is assigned.
    ''' </summary>
    Protected Friend _rTienBN As DataRow

    ''' <summary>
    ''' These are two more shared DataTable references with the same lifetime rule: they are Nothing
    ''' until loaded, and anyone holding the same reference sees the same data.
    ''' </summary>
    Protected Friend _tbDmKhoan As DataTable
    Protected Friend _tbDmKhoanNhom As DataTable

    ''' <summary>
    ''' Unlike the neighbouring fields, this one is Protected only. It can be reached from this
    ''' class and from derived forms, but not from other classes in the assembly.
    ''' </summary>
    Protected _gridColBakCp As CommonComponents.GridColsBack

    ''' <summary>
    ''' DateTime is a value type, so each of these six timestamps is DateTime.MinValue rather than
    ''' Nothing until it is set. A field still holding MinValue has therefore never been assigned.
    ''' </summary>
    Protected Friend _tStTime As DateTime
    Protected Friend _tTm1Time As DateTime
    Protected Friend _tTm2Time As DateTime
    Protected Friend _tScTime As DateTime
    Protected Friend _tTc1Time As DateTime
    Protected Friend _tTc2Time As DateTime

    ''' <summary>
    ''' This is the connection object type from LrSystemCore. It is declared without New, so nothing
    ''' connects until code in another part of the class or a derived form assigns an instance.
    ''' </summary>
    Protected Friend _DB As LrSystemCore.ConnectData
    ''' <summary>
    ''' As a String field without an initializer, this starts as Nothing. Tests written with
    ''' String.IsNullOrEmpty cover both the unassigned case and an assigned empty value.
    ''' </summary>
    Protected Friend _MaKCB As String

End Class
