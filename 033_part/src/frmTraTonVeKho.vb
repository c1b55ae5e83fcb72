' Partial Windows Forms class holding the designer half of the form. The constructor builds the
' controls, and Dispose releases the designer's component container before the base form. The
' fields below are grid columns, a status control, and data tables, flags and strings that persist
' between the form's event handlers.
Imports LrHelperCore
Imports LrSystemCore
Imports LrDllSupport

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTraTonVeKho
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The designer-defined controls are created only by this call, so any setup added to the
    ''' constructor belongs after it.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block ensures MyBase.Dispose still runs if disposing the component container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose (disposing is True), and only
            ' if it was created.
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
    ''' The two groups of seven text columns are declared WithEvents so handlers can attach to them
    ''' with Handles clauses.
    ''' </summary>
    Friend WithEvents dgvcDonThuocmadonthuofc As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDonThuocsophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDonThuocngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDonThuocKhoaKe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDonThuocphongkham As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDonThuocnhanvien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDonThuocngayduyet As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ucledInfo As LrSystemCore.uc_DenLed
    Friend WithEvents dgvcDSmatratonvekho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDSsophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcSDPngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDSmakk As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDStenkknhap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDSghichu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dgvcDSmanxnhap As System.Windows.Forms.DataGridViewTextBoxColumn

    ''' <summary>
    ''' These tables are form-level, so the data loaded into them stays available across event
    ''' handlers until reassigned.
    ''' </summary>
    Private dtDmkk_, dtdskhoxuat_ As DataTable
    Private bIgnoreFlag_ As Boolean = False
    Private bNew_ As Boolean = False

    Private dtDSPhieu_, dtDSDonthuocBN_, dtPhieuChiTiet_, dtPhieuChiTietGop_, dtDmnhanvien_ As DataTable

    Private sErrMsg_ As String = ""

    ''' <summary>
    ''' This row reference stays Nothing until the form's code assigns it.
    ''' </summary>
    Private oDrDortalorPhieu_ As DataRow
    Private bDangTimTheoPhieu_ As Boolean = False
    Private sNoidungLuuVet_ As String = ""
    Private dsmadonthuocchon As String = ""
End Class
