' Declares the controls and per-instance state of a Windows Forms form as a designer-generated
' partial class, and sets up its construction and disposal. The constructor builds the controls
' through InitializeComponent, and the Dispose override frees the designer's component container
' before the base form cleans up.
Imports LrEnums
Imports LrEnums.LrEnumData
Imports LrSystemCore
Imports LrConnectData
Imports LrComponents
Imports LrHelpers
Imports LrSystem.UserSession
Imports LrThietLap

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTaiNanThuongTich
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Controls are declared WithEvents, so any handler with a Handles clause on a field is
    ''' attached again whenever that field is assigned; the Public ones can be reached from outside
    ''' the form.
    ''' </summary>
    Public WithEvents lblKhoa As System.Windows.Forms.Label
    Public WithEvents lblTitleAiKham As System.Windows.Forms.Label
    Public WithEvents chkDaXacNhanCoQuanCongAn As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' Columns for a DataGridView; Friend limits access to the same assembly.
    ''' </summary>
    Friend WithEvents makcb As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents hovaten As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents gioitinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents tuoi As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ngaytn As System.Windows.Forms.DataGridViewTextBoxColumn
    Public WithEvents txtNgayCap As LrSystemCore.uc_NgayGio
    Public WithEvents txtNoiCap As System.Windows.Forms.TextBox
    Friend WithEvents LabelTBLoi As LrSystemCore.uc_DenLed
    Public WithEvents txtmaphuongtientainan As LrSystemCore.LrTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Public WithEvents txtmabs As LrSystemCore.LrTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents picKySo As System.Windows.Forms.PictureBox
    Public WithEvents chkcophauthuat As System.Windows.Forms.CheckBox
    Friend WithEvents btnTrinhKy As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Public WithEvents txthuongxutri As LrSystemCore.ExTextComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents txttinhtrangvaovien As LrSystemCore.uc_NhapNhieuDong
    Public WithEvents txtdieutri As LrSystemCore.uc_NhapNhieuDong
    Public WithEvents txttinhtrangravien As LrSystemCore.uc_NhapNhieuDong
    Public WithEvents txtlydovv As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnChonDM As System.Windows.Forms.Button
    Public WithEvents txtsotn As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

    ''' <summary>
    ''' Field initializers run when the form is constructed, before InitializeComponent. maKcbID has
    ''' no initializer, so it starts as Nothing rather than an empty string.
    ''' </summary>
    Dim IsBoolThemSuaXoa As Integer = 0
    Dim maKcbID As String
    Dim taiNanThuongTichID As Integer = 0
    Dim maKK As Integer = 0
    Dim maKB As String = ""
    Dim maDT As String = ""
    Dim iBooleRow As Boolean = False
    Dim strAiLam As String = ""
    Dim bEsc As Boolean = False

    Dim meLuoiTimKiem As Boolean = False
    Dim KhongKhoaLuoiLoc As Boolean = True

    ''' <summary>
    ''' Every control field stays Nothing until InitializeComponent has run, so nothing may use the
    ''' controls before this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures MyBase.Dispose still runs if disposing the container throws.
        Try
            ' The container is released only on explicit disposal, not from the finalizer, and
            ' only if it was ever created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
