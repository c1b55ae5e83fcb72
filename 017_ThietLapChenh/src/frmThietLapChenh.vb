' Designer half of a Windows Forms form: it declares the menu items, the colour, flag and
' DataTable fields that the rest of the partial class shares, and a Dispose override that releases
' the designer's components container before the base form.
Option Strict Off
Option Explicit On
Imports System.Windows.Forms
Imports LrSystemCore
Imports LrSystem
Imports LrDao
Imports LrComponents
Imports LrHelperCore
Imports LrHelpers
Imports LrLists
Imports LrQuyen
Imports LrCommonCore


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThietLapChenh
    Inherits System.Windows.Forms.Form

    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handler methods declared with Handles bind to these menu items' events.
    ''' </summary>
    Friend WithEvents mnuKhongCoChenh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuChenhTheoDM As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuCoChenhTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCoChenhDangHT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuCoChenhDangChon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhongChenhTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhongChenhDangHT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuKhongChenhDangChon As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTheoDmTatCa As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTheoDmDangHT As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuTheoDmDangChon As System.Windows.Forms.ToolStripMenuItem

#Region "Private Variable"

    Private oGrReadOnlyBkColor, oGrReadOnlySelColor As Color
    Private oGrActivedBkColor, oGrActivedSelColor As Color

    ''' <summary>
    ''' Protected Friend makes these fields readable and writable from derived forms and from any
    ''' code in the same assembly.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean
    Protected Friend _bFlgSdDonEvrofen As Boolean
    Protected Friend _bFlgCmdKey As Boolean

    Protected Friend _tbChiPhiBN As DataTable
    Protected Friend _tbChiPhiBNTt As DataTable
    Protected Friend _tbDsPhieu As DataTable

    Protected Friend _frmLocBN As DanhSachBN.frmDanhSachBn

    Protected Friend _lblCpBorderRight As Control

    Protected Friend _oDialogResult As DialogResult

    Protected Friend _AccessFlag As AccessFlags
    Protected Friend _MaKCB As String

#End Region

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure MyBase.Dispose still runs if disposing the components throws.
        Try
            ' The container is released only on explicit disposal; when disposing is False, other
            ' managed objects may already be finalized.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
