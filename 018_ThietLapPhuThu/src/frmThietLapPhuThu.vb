' Holds the disposal logic, designer-declared controls and state fields of a Windows Forms form
' whose other parts are declared elsewhere in the partial class. Dispose frees the designer's
' component container only on an explicit dispose, and always hands off to the base Form
' afterwards. The fields cover grid colours, Boolean flags, three DataTables, a patient-list form
' reference, a control reference, and dialog, access and code values, none of which this part
' reads or writes.
Imports LrSystemCore, LrSystem30Core
Imports LrConnectData
Imports LrHelperCore
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThietLapPhuThu
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Form run its own cleanup even if disposing the
        ' component container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed objects must
            ' not be touched; components stays Nothing if the designer added no components.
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
    ''' Declaring the menu items WithEvents lets handlers in the class attach to them with Handles
    ''' clauses.
    ''' </summary>
    Friend WithEvents mnuTheoDmDangHT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTheoDmDangChon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dtcMaHH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTenHH As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoPhieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayLap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonViTinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcSoLuong As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDonGia As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTyLe As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcThanhTien As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienBN As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienDC As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' This and the three other check box columns show Boolean cells, while every other column here
    ''' is a text box column.
    ''' </summary>
    Friend WithEvents dtcDaThu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcTienPhuThu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcCoPhuThu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcKhongCoPhuThu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcTheoDanhMuc As System.Windows.Forms.DataGridViewCheckBoxColumn
    ''' <summary>
    ''' Thirteen generically named text columns sit beside the named ones, and no code in this part
    ''' adds any of them to a grid.
    ''' </summary>
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn

#Region "Variables"

    ''' <summary>
    ''' Color fields hold Color.Empty until something assigns them.
    ''' </summary>
    Private oGrReadOnlyBkColor As Color
    Private oGrReadOnlySelColor As Color
    Private oGrActivedBkColor As Color
    Private oGrActivedSelColor As Color

    ''' <summary>
    ''' Protected Friend makes these visible to derived forms and to code in the same assembly;
    ''' Boolean flags start False.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean
    Protected Friend _bFlgSdDonEvrofen As Boolean
    Protected Friend _bFlgCmdKey As Boolean

    ''' <summary>
    ''' These tables are Nothing until assigned, so code using them has to handle that case.
    ''' </summary>
    Protected Friend _tbChiPhiBN As DataTable
    Protected Friend _tbChiPhiBNTt As DataTable
    Protected Friend _tbDsPhieu As DataTable

    'Form tim kiem benh nhan
    Protected Friend _frmLocBN As DanhSachBN.frmDanhSachBn
    Protected Friend _lblCpBorderRight As Control

#End Region

#Region "Properties"

    ''' <summary>
    ''' It starts as DialogResult.None, and _MaKCB starts as Nothing.
    ''' </summary>
    Protected Friend _oDialogResult As DialogResult
    Protected Friend _AccessFlag As AccessFlags
    Protected Friend _MaKCB As String

#End Region

End Class
