' Holds the designer-generated half of a Windows Forms screen: the Dispose override, the grid
' columns, text boxes, labels and multi-select controls, plus the flag enums and state fields the
' rest of the class works with. Views and Datas are bit-flag enums whose combined members are
' OR-ed from single bits, so a mode or a set of sections can be tested with And. The fields start
' at their type defaults (False, 0 or Nothing) until code assigns them.
Imports LrSystemCore
Imports LrHelperCore
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThanhToanXa
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base Dispose run even if disposing the component container throws.
        Try
            ' components is disposed only on an explicit Dispose call (disposing True) and only
            ' when the designer created a container; during finalization other managed objects
            ' must not be touched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach handlers to these fields; assigning a new object to
    ''' one moves its Handles-bound handlers to that object.
    ''' </summary>
    Friend WithEvents dtcTuyenDuoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNhomThe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoPhieuTH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoanTH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcMaHHTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTenHHTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTenKhoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonViTinhTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoLuongTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonGiaTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTyLeTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThanhTienTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBHTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBNTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcGhiChuTh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoPhieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayLap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTuyenDuoiDs As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaThanhToan As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcMaViewTi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTenHHTi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonViTinhTi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonGiaTi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcHamLuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcLoSX As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcHanSD As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTonKho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtSoLuot As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    ''' <summary>
    ''' These two columns use the LrSystemCore combo-box column type instead of a plain
    ''' DataGridViewTextBoxColumn.
    ''' </summary>
    Friend WithEvents dtcMaHH As LrSystemCore.DataGridViewExTextComboBoxColumn
    Friend WithEvents dtcTenHH As LrSystemCore.DataGridViewExTextComboBoxColumn
    Friend WithEvents dtcKhoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonViTinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoLuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonGia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTyLe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThanhTien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcGhiChu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents txtMaQuyenLoi As LrSystemCore.ExTextComboBox
    Friend WithEvents txtMaThe As LrSystemCore.ExTextComboBox
    Friend WithEvents mtsMaQuyenLoi As LrSystemCore.MultiSelect
    Friend WithEvents mtsMaThe As LrSystemCore.MultiSelect
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label

#Region "Các hằng số"
    ''' <summary>
    ''' Being a Const, the value is fixed at compile time and cannot be changed while the program
    ''' runs.
    ''' </summary>
    Protected Friend Const SoDongLuoiTienIchMax As Integer = 10
#End Region

#Region "Các biến tĩnh và hằng số"
    ''' <summary>The screen's modes; ThaoTacPhieu covers the two that work on one slip.</summary>
    <Flags()> Protected Friend Enum Views
        ''' <summary>
        ''' Each base mode is a distinct power of two, so modes can be combined and tested bit by
        ''' bit.
        ''' </summary>
        LapPhieu = 1
        XemPhieu = 2
        XemTongHop = 4
        ''' <summary>
        ''' ThaoTacPhieu = 1 Or 2 = 3; (mode And ThaoTacPhieu) &lt;&gt; 0 holds for LapPhieu or
        ''' XemPhieu but is 0 for XemTongHop (4).
        ''' </summary>
        ThaoTacPhieu = LapPhieu Or XemPhieu
    End Enum

    ''' <summary>The sections DoGetData loads, and the sets each mode reloads.</summary>
    <Flags()> Protected Friend Enum Datas
        ''' <summary>
        ''' The six base sections are the bits 1 through 32, so any combination splits back into its
        ''' sections without ambiguity.
        ''' </summary>
        DanhSachPhieu = 1
        DortalorPhieu = 2
        ChiTietPhieu = 4
        DuLieuTienIch = 8
        DuLieuTien = 16
        ChiPhiTongHop = 32
        ''' <summary>
        ''' CauHinhTienIch = 2 Or 4 = 6.
        ''' </summary>
        CauHinhTienIch = DortalorPhieu Or ChiTietPhieu
        ''' <summary>
        ''' Phieu = 2 Or 4 Or 16 = 22.
        ''' </summary>
        Phieu = DortalorPhieu Or ChiTietPhieu Or DuLieuTien
        ''' <summary>
        ''' SoPhieu and TatCaLapPhieu are both 22, the same value as Phieu, so no test can tell
        ''' these three apart.
        ''' </summary>
        SoPhieu = Phieu
        TatCaLapPhieu = Phieu
        ''' <summary>
        ''' TatCaXemPhieu = 1 Or 22 = 23.
        ''' </summary>
        TatCaXemPhieu = DanhSachPhieu Or Phieu
        ''' <summary>
        ''' TatCa = 23 Or 8 Or 32 = 63, every base bit set.
        ''' </summary>
        TatCa = TatCaXemPhieu Or DuLieuTienIch Or ChiPhiTongHop
    End Enum

    ''' <summary>dmdangdieutri codes the utility lookup tests (as 020 numbers them).</summary>
    Protected Friend Enum DangDieuTri
        ''' <summary>
        ''' The values are explicit and skip 1, so they must match the codes they are compared with
        ''' rather than follow declaration order.
        ''' </summary>
        NgoaiTru = 0
        NoiTru = 2
    End Enum

    ''' <summary>Set to each column name of the amount tables as they are read.</summary>
    Private Mode As String
#End Region

#Region "Khai báo biến"
    Protected Friend _bFlgIgnore As Boolean ' Có Ignore bắt lỗi hay không?
    Protected Friend _bFlgCmdKey As Boolean ' DL Tam bao xu ly phim nong
    Protected Friend _bFlgSuaThanhToan As Boolean ' Cờ đánh dấu đang sửa thanh toán xã. Để phân biệt thêm/sửa
    Protected Friend _bFlgReloadTienIch As Boolean ' Cờ đánh dấu bind lại lưới tiện ích
    ''' <summary>
    ''' Starts as 0, which matches no Views member, so mode tests fail until a mode is assigned.
    ''' </summary>
    Protected Friend _eFlgViewMode As Views
    ''' <summary>
    ''' _rDortalorPhieu, _tbChiTiet, _rTienBN and _colKeChiPhi start as Nothing and hold no row, table
    ''' or column until code assigns them.
    ''' </summary>
    Protected Friend _rDortalorPhieu As DataRow
    Protected Friend _tbChiTiet As DataTable
    ''' <summary>
    ''' Defaults to 0 until assigned.
    ''' </summary>
    Protected Friend _maKhoanHT As Integer
    Protected Friend _rTienBN As DataRow
    Protected Friend _colKeChiPhi As DataGridViewColumn
    ''' <summary>
    ''' Starts as Nothing and holds a column and row index once assigned.
    ''' </summary>
    Protected Friend _cellRestore As DataGridViewCellEventArgs
    Protected Friend _AccessFlag As AccessFlags
#End Region

#Region "Khai báo biến 20130308"
    ''' <summary>
    ''' The next three start as 0, Nothing and Nothing respectively.
    ''' </summary>
    Protected Friend _MaThanhToanXa As Integer
    Protected Friend _SoPhieu As String
    Protected Friend _SrcTienIch As DataTable
#End Region

End Class
