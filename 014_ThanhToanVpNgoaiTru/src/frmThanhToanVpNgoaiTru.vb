' Declares one part of a Windows Forms form class. It holds the designer's disposal logic, the
' WithEvents fields that reference the form's controls and the columns of its data grid, and a set
' of instance fields for state that the form's other code shares. The fields are Protected Friend,
' so derived classes and other code in the same assembly can read and set them directly. All of
' them start at their type defaults (False, zero, Nothing) until other code assigns them.
#Region "Using"
Imports LrHelperCore
Imports LrSystemCore
Imports System.Windows.Forms
Imports System.Data.SqlDbType
Imports LrHelpers.Vienphi
Imports System.Data
Imports LrHelpersThanhToan
Imports LrSystem.Data.DbService
Imports LrSystem30
Imports LrConnectData.Database
Imports LrThietLap
Imports System.ComponentModel
Imports System.Threading
Imports LrConnectData
Imports System.Windows.Forms.DataGridViewAutoSizeColumnMode
#End Region
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThanhToanVpNgoaiTru
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form still releases its window handle and child
        ' controls even if disposing the component container throws.
        Try
            ' Components are released only on an explicit Dispose call (disposing True), not from
            ' a finalizer. The null check covers a form whose designer added no components, which
            ' leaves the container Nothing.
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
    ''' WithEvents lets methods bind to these controls with Handles clauses. If one of these fields
    ''' is assigned a different control, those handlers move to the new instance.
    ''' </summary>
    Friend WithEvents uctNgayDuyetCLS As LrSystemCore.uc_NgayGio
    Friend WithEvents rbbDuyetTheoNgayDk As System.Windows.Forms.RadioButton
    Friend WithEvents rbbNgayDuyetNhap As System.Windows.Forms.RadioButton
    Friend WithEvents chkSuaNvDuyetCLS As System.Windows.Forms.CheckBox
    Friend WithEvents pnlNgayDuyetCLS As System.Windows.Forms.Panel
    Friend WithEvents pnlNvDuyetCLS As System.Windows.Forms.Panel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtNhanVien As LrSystemCore.ExTextComboBox
    Friend WithEvents chkBatBuocKham As System.Windows.Forms.CheckBox
    Friend WithEvents btnXoaBenhNhan As LrSystemCore.SplitButton
    Friend WithEvents fpnInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Friend WithEvents fpnExecState As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDuKien As System.Windows.Forms.Label
    Friend WithEvents lblDaQua As System.Windows.Forms.Label
    Friend WithEvents lblBatDau As System.Windows.Forms.Label
    Friend WithEvents lblHoanThanh As System.Windows.Forms.Label
    Friend WithEvents mtsTrangThai As LrSystemCore.MultiSelect
    Friend WithEvents lblTrangThai As System.Windows.Forms.Label
    Friend WithEvents rbbNgayRvNgayBnMax As System.Windows.Forms.RadioButton
    Friend WithEvents mtsPhong As LrSystemCore.MultiSelect
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mtsDoiTuong As LrSystemCore.MultiSelect
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each of these is a column object of the grid. Check box columns hold Boolean-style cell
    ''' values, and the button column raises the grid's CellContentClick rather than a Button Click
    ''' event.
    ''' </summary>
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcMaKCB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcHoTen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgaySinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayDK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDoiTuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTongChiPhi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaRaVien As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcNgayRV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoaRv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaNhapVien As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcDaThuHet As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcDaXongCLS As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcXongPTTT As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcTrangThai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcPhongCoCLSChuaLam As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcXemCLS As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents pnlNap As System.Windows.Forms.Panel
    Friend WithEvents lblMore As System.Windows.Forms.LinkLabel
    Friend WithEvents mtsNoiLamViec As LrSystemCore.MultiSelect
    Friend WithEvents lblNoiLamViec As System.Windows.Forms.Label
    Friend WithEvents rtxtMaKCB As System.Windows.Forms.RichTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mtsDoanKSK As LrSystemCore.MultiSelect
    Friend WithEvents lblDoanKSK As System.Windows.Forms.Label
    Friend WithEvents fpnTlTuDong As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents btnThietLapKhungGio As System.Windows.Forms.Button
    Friend WithEvents lblDaCauHinh As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtGioTD As System.Windows.Forms.TextBox
    Friend WithEvents chkTuDongChay As System.Windows.Forms.CheckBox
    Friend WithEvents lblTuDong As System.Windows.Forms.Label
    ''' <summary>
    ''' A Windows Forms Timer raises Tick on the UI thread, so its handlers can touch controls
    ''' directly. It ticks only while Enabled is True.
    ''' </summary>
    Friend WithEvents timCounter As System.Windows.Forms.Timer

#Region "Varible"
    ''' <summary>
    ''' In VB a single As clause applies to every name in the list, so both names on each of these
    ''' lines are Color, and each starts as the empty Color until assigned.
    ''' </summary>
    Private oGrReadOnlyBkColor, oGrReadOnlySelColor As Color
    Private oGrActivedBkColor, oGrActivedSelColor As Color
    ''' <summary>
    ''' Boolean flags start False. Any code that tests them before setting them sees the off state.
    ''' </summary>
    Protected Friend _flgIgnore As Boolean
    Protected Friend _flgShowMore As Boolean
    Protected Friend _flgCountEnd As Boolean
    Protected Friend _flgExecuting As Boolean
    Protected Friend _flgDaThietLapKhungGio As Boolean
    Protected Friend _flgDangDocKhungGio As Boolean
    ''' <summary>
    ''' A TimeSpan field starts at TimeSpan.Zero, not Nothing, so it can be compared or added to
    ''' without a null check.
    ''' </summary>
    Protected Friend _tsCount As TimeSpan
    Protected Friend _cntRenew As Integer
    ''' <summary>
    ''' DataTable fields stay Nothing until loaded, so code that reads them first needs a null
    ''' check.
    ''' </summary>
    Protected Friend _tbKhungGio As DataTable
    ''' <summary>
    ''' A BackgroundWorker runs DoWork on a thread-pool thread and raises ProgressChanged and
    ''' RunWorkerCompleted back on the creating thread's synchronization context. DoWork code
    ''' therefore should not touch controls directly.
    ''' </summary>
    Protected Friend _bgDoWork As BackgroundWorker
    Protected Friend _tbDmKhoa As DataTable
    Protected Friend _tbDmNhanVien As DataTable
    Protected Friend _lblBorderRight As Control
    Protected Friend _AccessFlag As AccessFlags
    ''' <summary>
    ''' Like the other TimeSpan field, this one defaults to zero until it is assigned.
    ''' </summary>
    Protected Friend _timeAuto As TimeSpan
#End Region

End Class
