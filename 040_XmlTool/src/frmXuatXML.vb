' Holds the declaration half of a Windows Forms form: the controls, grid columns, timer and menu
' items it shows, plus the form-level state its other members share. The controls are Friend
' WithEvents fields, so any handler in this class declared with Handles on one of them is attached
' when the field is assigned and detached when the field is replaced or cleared. The state fields
' are Protected or Protected Friend, so derived forms can read and change them directly, and for
' the Protected Friend ones so can other code in the same assembly. No field is initialized here:
' references start as Nothing, Booleans as False, Integers as 0 and TimeSpans as TimeSpan.Zero, so
' whatever sets them must run before they are read.
Imports System.ComponentModel
Imports CommonComponents
Imports LrHelperCore
Imports DanhSachBN

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmXuatXML
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Container for non-control components; it stays Nothing until something assigns it, so code
    ''' that adds to it or disposes it has to create or test it first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkTuDongChay As CommonComponents.CheckBoxX
    Friend WithEvents txtGioTD As System.Windows.Forms.TextBox
    Friend WithEvents lblTuDong As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handler may touch the controls
    ''' directly without marshalling, and it fires only while Enabled is True.
    ''' </summary>
    Friend WithEvents timCounter As System.Windows.Forms.Timer
    Friend WithEvents cboLoaiNgay As CommonComponents.ExTextComboBox
    Friend WithEvents mtsXML As CommonComponents.MultiSelect
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents mtsThanhToan As CommonComponents.MultiSelect
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnXoaXML As CommonComponents.SplitButton
    Friend WithEvents rbbXuatTheoDk As System.Windows.Forms.RadioButton
    Friend WithEvents mtsMaThe As CommonComponents.MultiSelect
    Friend WithEvents mtsNoiCapThe As CommonComponents.MultiSelect
    Friend WithEvents lblMaThe As System.Windows.Forms.Label
    Friend WithEvents lblNoiCapThe As System.Windows.Forms.Label
    Friend WithEvents btnMoThuMuc As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Friend WithEvents fpnExecState As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDuKien As System.Windows.Forms.Label
    Friend WithEvents lblDaQua As System.Windows.Forms.Label
    Friend WithEvents lblBatDau As System.Windows.Forms.Label
    Friend WithEvents lblHoanThanh As System.Windows.Forms.Label
    Friend WithEvents chkXuatXMLVienPhi As System.Windows.Forms.CheckBox
    Friend WithEvents lblSperator As System.Windows.Forms.Label
    Friend WithEvents rtxtTruRa As System.Windows.Forms.RichTextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mtsLoaiXML As CommonComponents.MultiSelect
    Friend WithEvents lblLoaiXmlXuat As System.Windows.Forms.Label
    Friend WithEvents mtsChonCT2076 As CommonComponents.MultiSelect
    Friend WithEvents lblChonCT2076 As System.Windows.Forms.Label
    Friend WithEvents fpnCondition As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnLine1 As System.Windows.Forms.Panel
    Friend WithEvents fpnKhoa As System.Windows.Forms.Panel
    Friend WithEvents fpnDoiTuong As System.Windows.Forms.Panel
    Friend WithEvents fpnNoiCapThe As System.Windows.Forms.Panel
    Friend WithEvents fpnDaThanhToan As System.Windows.Forms.Panel
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnThietLapKhungGio As System.Windows.Forms.Button
    Friend WithEvents lblDaCauHinh As System.Windows.Forms.Label
    Friend WithEvents fpnCheckChay As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlTlChay As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents lblNhieuBn As System.Windows.Forms.Label
    Friend WithEvents txtSoBN As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Radio buttons that share one parent container and keep AutoCheck on uncheck each other
    ''' automatically, so checking this one clears any sibling.
    ''' </summary>
    Friend WithEvents rbbNhieuBn1Xml As System.Windows.Forms.RadioButton
    Friend WithEvents rbb1Bn1Xml As System.Windows.Forms.RadioButton
    Friend WithEvents pnlCheck As System.Windows.Forms.Panel
    Friend WithEvents fpnCheck As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkBoChuaDuyetCap As System.Windows.Forms.CheckBox
    Friend WithEvents btnMoKhoaKhoaPhong As System.Windows.Forms.Button
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkLoaiBnChuaKiemPhoi As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuResetThietLapCot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuTaiSao As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpnTuyenDangKy As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents mtsTuyenDangKy As CommonComponents.MultiSelect
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FlowLayoutPanel3 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnDanhSachBN As CommonComponents.SplitButton
    Friend WithEvents lblSpXuTri As System.Windows.Forms.Label
    ''' <summary>
    ''' A check box column commits a click to the cell value only when the edit is committed, either
    ''' by leaving the cell or by calling CommitEdit, so code reading the value right after the
    ''' click can still see the old value.
    ''' </summary>
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcTrangThai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcMaKCB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcMaBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcHoTen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgaySinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDoiTuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayDK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayRV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoaRv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcPhongRV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayTT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTongChiPhi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaThu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcDaXuatXML As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcSoTheBH As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Color is a structure, so all four colours start as Color.Empty until assigned and paint as
    ''' no colour if used before that.
    ''' </summary>
    Private oGrReadOnlyBkColor As Color
    Private oGrReadOnlySelColor As Color

    Private oGrActivedBkColor As Color
    Private oGrActivedSelColor As Color

    ''' <summary>
    ''' Both sets stay Nothing until created elsewhere, so a Contains call before then throws; once
    ''' created, adding a code that is already present is ignored and Add returns False.
    ''' </summary>
    Protected _hasMaCsChuaDuyetCap As HashSet(Of String)
    Protected _hasMaCsKCBKiemPhoi As HashSet(Of String)

    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Protected _thoiGianTdToiThieu As Integer

    ''' <summary>
    ''' These flags all start False; because they are Protected Friend, a derived form or any code
    ''' in the assembly can flip them, so their meaning depends on every writer agreeing on it.
    ''' </summary>
    Protected Friend _flgIgnore As Boolean
    Protected Friend _flgCountEnd As Boolean
    Protected Friend _flgExecuting As Boolean
    Protected Friend _flgAutoScroll As Boolean
    Protected Friend _flgDaThietLapKhungGio As Boolean

    Protected Friend _flgDangDocKhungGio As Boolean

    Protected Friend _flgTuDongChay As Boolean
    ''' <summary>
    ''' Declared without WithEvents, so its handlers cannot use Handles and must be attached with
    ''' AddHandler. DoWork runs on a thread-pool thread and must not touch controls, while
    ''' ProgressChanged and RunWorkerCompleted return to the UI thread that called RunWorkerAsync.
    ''' Calling RunWorkerAsync again while IsBusy is True throws InvalidOperationException.
    ''' </summary>
    Protected Friend _bgDoWork As BackgroundWorker

    Protected Friend _sMaCsKCB As String
    ''' <summary>
    ''' Starts as TimeSpan.Zero until assigned.
    ''' </summary>
    Protected Friend _tsCount As TimeSpan

    ''' <summary>
    ''' Starts at 0 until assigned.
    ''' </summary>
    Protected Friend _cntRenew As Integer

    ''' <summary>
    ''' Nothing until a table is assigned, so reading its Rows before that throws.
    ''' </summary>
    Protected Friend _tbKhungGio As DataTable

    ''' <summary>
    ''' Starts at 0 until assigned, so code that divides by it or loops up to it needs it set first.
    ''' </summary>
    Protected Friend _soBnTren1File As Integer

    Protected Friend _slBenhNhan As Integer
    Protected Friend _bakRowFilter As String

    Protected Friend _bakNhaCungCapKySo As NhaCungCapKySos

    Protected _colBak As GridColsBack

    Protected Friend _frmLocBN As frmDanhSachBn

    Protected Friend _AccessFlag As AccessFlags

    ''' <summary>
    ''' Protected without Friend, so unlike the fields above these three are visible only to this
    ''' class and forms derived from it, not to the rest of the assembly.
    ''' </summary>
    Protected _XmlPath As String
    Protected _CfgSection As String
    Protected _TimeAuto As TimeSpan

End Class
