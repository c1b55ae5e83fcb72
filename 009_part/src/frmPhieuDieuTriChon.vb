Imports LrsystemCore
Imports LrSystem30
Imports LrHelpers
Imports LrEnums

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhieuDieuTriChon
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnChk As System.Windows.Forms.Panel

    Private iMaKhamBenh_ As Long
    Private iMaDieuTri_ As Long
    ''' <summary>
    ''' This field holds Date.MinValue until it is set, so a value never set is not the same as an
    ''' empty date.
    ''' </summary>
    Private oNgay_ As Date
    Private oDtTL_ As DataTable 'Bien luu thiet lap
    Private oDtPH_ As DataTable 'Bien luu cau hinh
    ''' <summary>
    ''' This field starts as Nothing like the other DataTable fields. It must be assigned before its
    ''' Rows are read.
    ''' </summary>
    Private oDtCT_ As DataTable

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component list throws, so the
        ' form's own handle and resources are still released.
        Try
            ' components stays Nothing when the designer created no components that need disposal.
            ' When disposing is False, the call comes from the finalizer, and other managed
            ' objects must not be touched there.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
