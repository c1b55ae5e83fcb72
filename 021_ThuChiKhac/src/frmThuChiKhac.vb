' Holds the state of a designer-generated Windows Forms form. First come the child controls, grid
' columns and context menus it hosts. Each is declared Friend WithEvents, so handler methods with
' Handles clauses follow whatever instance the field holds. Then come Protected fields that keep
' working values between calls. The controls mix standard WinForms types with controls from
' LrSystemCore and CommonComponents. Because the class is Partial, every part of it shares these
' fields, and forms that inherit it can also reach the Protected ones. Option Strict Off lets
' implicit narrowing conversions and late-bound calls compile, so a bad conversion surfaces as a
' runtime exception rather than a compile error.
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports LrSystemCore.SysConst
Imports LrHelperCore.LrHelperConstants
Imports LrSystemCore
Imports System.ComponentModel
Imports LrSystemCore.VarsBase
Imports LrConnectData
Imports LrHelperCore.LrConstants
Imports LrHelperCore
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThuChiKhac
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, assigning a new control to the field moves Handles-bound handlers from the
    ''' old instance to the new one. The field stays Nothing until a control is assigned, so none of
    ''' its events can be handled before then.
    ''' </summary>
    Friend WithEvents dtgChiTietTcKhac As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grsTimTcKhac As LrSystemCore.GridSearch
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnXoaDong As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpNgaySinh As CommonComponents.DateTimePickerX
    Friend WithEvents btnGuiDuyetHuy As LrSystemCore.SplitButton
    Friend WithEvents txtTamThuTruoc As LrSystemCore.ExButtonTextBox
    Friend WithEvents lblTamThuTruoc As System.Windows.Forms.Label
    ''' <summary>
    ''' Typed column fields let code reach a column by reference instead of by index or name, so
    ''' reordering the grid's columns does not change which column each field points at.
    ''' </summary>
    Friend WithEvents dtcSoPhieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhachHang As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayLap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoHoaDon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcMaKCBDs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cmsActions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuResetThietLapCot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpnExBtnCpLeft As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnNguonTien As System.Windows.Forms.Button
    Friend WithEvents btnHoaDonDT As System.Windows.Forms.Button
    Friend WithEvents btnTtKhongTMat As System.Windows.Forms.Button
    Friend WithEvents fpnConditions As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnDkLine1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents fpnDkLine2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblKhoXuat As System.Windows.Forms.Label
    Friend WithEvents mtsKhoXuat As LrSystemCore.MultiSelect
    Friend WithEvents fpnLineDiaChiDV As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDiaChiDonVi As System.Windows.Forms.TextBox
    Friend WithEvents fpnLineTenDV As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents dtcNoiDungTcKhac As LrSystemCore.DataGridViewExTextComboBoxColumn
    Friend WithEvents dtcDonViTinhTcKhac As LrSystemCore.DataGridViewExTextComboBoxColumn
    Friend WithEvents dtcSoLuongTcKhac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonGiaTcKhac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThanhTienTcKhac As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cboSS As LrSystemCore.ExTextComboBox
    Friend WithEvents txtSoTien As System.Windows.Forms.TextBox
    Friend WithEvents fpnPickup As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnChonPhieuBH As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents chkTuDongXuatHD As System.Windows.Forms.CheckBox
    Friend WithEvents chkMacDinh As System.Windows.Forms.CheckBox
    Friend WithEvents btnThayTheHD As System.Windows.Forms.Button
    Friend WithEvents btnDieuChinhHD As System.Windows.Forms.Button
    Friend WithEvents fpnPhieuThu As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label18 As System.Windows.Forms.Label
    ''' <summary>
    ''' This ExButtonTextBox comes from CommonComponents, while the one at txtTamThuTruoc comes from
    ''' LrSystemCore. They are distinct types despite sharing a name, so code written against one
    ''' cannot assume the other's members.
    ''' </summary>
    Friend WithEvents txtPhieuThu As CommonComponents.ExButtonTextBox
    Friend WithEvents mtpGoiThaiSan As LrSystemCore.MultiPanePage
    Friend WithEvents cmsDortalorPhieu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuXemAiLam As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuXemLuuVet As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuXemLichSuInGiay As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents fpnSTT As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblSTT As System.Windows.Forms.Label
    Friend WithEvents txtSTT As System.Windows.Forms.TextBox
    Friend WithEvents dtgChiTietGoi As System.Windows.Forms.DataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel4 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents grsTimGoiThaiSan As LrSystemCore.GridSearch
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents fpnTuNgayDenNgayTs As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents dtpTuNgayGoiTs As CommonComponents.DateTimePickerX
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents dtpDenNgayGoiTs As CommonComponents.DateTimePickerX
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn19 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn20 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn21 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A check-box cell's Value can be Nothing until it is set. Under Option Strict Off,
    ''' CBool(Nothing) gives False, so an untouched cell reads as unchecked.
    ''' </summary>
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcSoTien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoPhieuBL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayBL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNhanVien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThue As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhachHangBL As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcMaKCB As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Clicking a cell in a button column does not raise a Button.Click event. It reaches code only
    ''' through the grid's own cell events, such as CellContentClick.
    ''' </summary>
    Friend WithEvents dtcChiTiet As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents dtcChonGoi As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcSoTienGoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcHoTenGoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgaySinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTenGoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienGoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienConLai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayTao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNguoiTao As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents grgChiTietGoi As LrSystemCore.GridGrouper
    Friend WithEvents cmsActionsCtGoi As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents mnuTaiSaoChonGoi As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtMaGoi As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtMaKCB As System.Windows.Forms.TextBox


    ''' <summary>
    ''' A Const is substituted at compile time, so any test against it is settled when the code is
    ''' built, and changing it means recompiling.
    ''' </summary>
    Const _bCompress As Boolean = False
    ''' <summary>
    ''' These are separate Boolean fields declared on one line. Each starts as False, so a flag that
    ''' has not been set reads as off.
    ''' </summary>
    Protected _flgIgnore, _flgShown, _flgTuDong, _flgTuDongIn As Boolean
    Protected _flgKhongKtQuyen As Boolean    'self set
    Protected _flgCpSuaNgay As Boolean    'in   'khong su dung bien nay
    ''' <summary>
    ''' An enum-typed field starts at the value 0, which is the enum member with that value if one
    ''' exists.
    ''' </summary>
    Protected _viewMode As Views
    ''' <summary>
    ''' Reference fields such as this DataRow and the DataTables below start as Nothing, so reading
    ''' a member through them before assignment throws a NullReferenceException.
    ''' </summary>
    Protected _rDortalorPhieu As DataRow
    Protected _tbChiTiet, _tbTlTuDongTach As DataTable
    Protected _lblDsBorderRight As Control
    ''' <summary>
    ''' Decimal fields start at 0D and keep exact base-10 values. For example, 0.1D + 0.2D equals
    ''' exactly 0.3D, so money totals do not pick up binary rounding drift.
    ''' </summary>
    Protected _tienBnDua As Decimal
    Protected _bQuyenInLan2 As Boolean
    Protected _maKCB As String
    ''' <summary>
    ''' Date is a value type, so both Date fields start at Date.MinValue rather than Nothing.
    ''' Comparing them against a real date before assignment always finds them earlier.
    ''' </summary>
    Protected _defTuNgay As Date, _defDenNgay As Date, _txtDaTamThuDef As String
    Protected _tienTamThu As Decimal    'dung cung luc load
    Protected _soPhieuTamThu As String    'nt
    Protected _soTienLoc As Decimal
    Protected _colBakCt, _colBakCtGoi As CommonComponents.GridColsBack    'pbh
    Protected _frmNguonTienLocationChange As Boolean
    ''' <summary>
    ''' Rectangle is a structure, so this field starts as Rectangle.Empty, with X, Y, Width and
    ''' Height all 0. Assigning it copies the value, so changing the copy afterwards leaves the
    ''' field unchanged.
    ''' </summary>
    Protected _frmNguonTienDefRect As Rectangle

    ''' <summary>
    ''' Like the other Date fields, this one starts at Date.MinValue. The Integer on the next line
    ''' starts at 0.
    ''' </summary>
    Protected _timeBeginAct As Date
    Protected _manvBeginAct As Integer

    Protected sMakcbBarcode_ As String
    Protected _makcbThemPhieu As String

    ''' <summary>
    ''' The enum type is fully qualified here. The field holds the type's zero value until assigned.
    ''' </summary>
    Protected _AccessFlag As LrHelperCore.AccessFlags
    Protected _MaLoaiTcKhac As MaLoaiTcKhacs
    Protected _MaThuChi As Integer
    ''' <summary>
    ''' Holds a ConnectData reference, which is Nothing until assigned. Any code that calls through
    ''' it before then fails with a NullReferenceException.
    ''' </summary>
    Protected _DB As LrSystemCore.ConnectData
    ''' <summary>
    ''' Starts at 0D like the other Decimal fields, so an unset amount reads as zero rather than as
    ''' missing.
    ''' </summary>
    Protected _TienPhieu As Decimal
End Class
