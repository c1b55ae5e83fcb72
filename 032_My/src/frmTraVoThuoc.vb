' Declares, as one part of a partial Windows Forms class, the controls this form holds and the
' state its other parts share. Two LrTextBox fields, a uc_NgayGio, a uc_HanhChinh, two
' DataGridView grids, a GridGrouper and a set of grid columns are fields here. The grid columns
' are text box columns, except for one combo box column. The remaining fields are data tables, a
' data row, flags, strings and integers. They keep their default values until other code in the
' class assigns them.
Imports LrSystem
Imports LrSystem.DateTimerPicker
Imports LrSystemCore
Imports LrHelperCore
Imports Fendetor.CoreLib

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmTraVoThuoc
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods elsewhere in this class handle these controls' events through
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents txtLyDo As LrSystemCore.LrTextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNgayGio As LrSystemCore.uc_NgayGio
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSoPhieu As LrSystemCore.LrTextBox
    Friend WithEvents Uc_HanhChinh As LrHelperCore.uc_HanhChinh
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents dtgTraLai As System.Windows.Forms.DataGridView
    Friend WithEvents PanelDS As System.Windows.Forms.Panel
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents dtgChiTietTra As System.Windows.Forms.DataGridView
    Friend WithEvents grgDSChuaDuyet As LrSystemCore.GridGrouper
    Friend WithEvents matralaivothuoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents alydo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents asophieulinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents showmathanhtoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mathanhtoanct As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sophieulinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mathanhtoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents maview As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tenhh As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This column is declared without WithEvents, so no Handles clause can bind to its events, and
    ''' any handler for it would need AddHandler.
    ''' </summary>
    Friend makkxuat As LrSystemCore.MakeGridView.ComboboxColumn
    Friend WithEvents tendonvitinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents soluong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tongtra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents datra As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tralai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents conlai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents matralaict As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents amatralaivothuoc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mahh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ghichu As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' Class-level Dim fields are Private, so only this class reads or writes them. Strings start
    ''' as Nothing, numbers as zero and flags as False.
    ''' </summary>
    Dim makk As String
    Dim TrangThaiThemSua As Integer

    Dim msg As String
    Dim makcb As String
    Dim matralaivothuocID As Integer
    ''' <summary>
    ''' Data tables stay Nothing until assigned, so reading their rows or columns earlier would
    ''' throw a NullReferenceException.
    ''' </summary>
    Dim dtTraLai As DataTable
    Dim daDuyet As Boolean
    Dim InNgayKhiDuyet As Boolean
    Dim strAiLam As String
    ''' <summary>
    ''' This is the only Public field, so code outside the form can read or set it.
    ''' </summary>
    Public DuocDuyet As Boolean
    Dim bDangNap As Boolean
    Dim oDrDortalorPhieu_ As DataRow
    Dim dtTraLaiVoThuoc As DataTable
    Dim dtTraLaiCT As DataTable
    Dim rowEdit As Boolean
    Dim dtChuaDuyet As DataTable
    Dim dtDaDuyet As DataTable
    Dim dangNapDuLieu As Boolean
    Dim isChuaDuyet As Boolean
    Dim isDaDuyet As Boolean
End Class
