' Declares fields of a Windows Forms form: grid columns, a print button, a flow-layout panel with
' a checkbox and a text box, plus flags, DataTables, a dialog result and an access value that the
' class's other partial parts share. The Dispose override releases the designer component
' container before disposing the base form.
Imports LrSystemCore
Imports CommonComponents
Imports Access = LrHelperCore.AccessFlags

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThanhToanBHYTTuNhan
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents dtcTienCh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcTienDC As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaThu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcPhuThu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhuyenMai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnInPhoi As LrHelperCore.BtnInPhoi
    Friend WithEvents pnlTienCoDinh As System.Windows.Forms.Panel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents chkThanhToanTong As CommonComponents.CheckBoxX
    Friend WithEvents txtTienCoDinh As System.Windows.Forms.TextBox

    ''' <summary>
    ''' All four variables share one As clause, so each is a Drawing.Color and starts as Color.Empty
    ''' until assigned.
    ''' </summary>
    Private oGrReadOnlyBkColor, oGrReadOnlySelColor, oGrActivedBkColor, oGrActivedSelColor As Drawing.Color

    ''' <summary>
    ''' Boolean fields start False, so each flag is off until other code sets it.
    ''' </summary>
    Protected Friend _flgIgnore As Boolean
    Protected Friend _flgCmdKey As Boolean
    Protected Friend _flgShown As Boolean
    Protected Friend _flgSdDonEvrofen As Boolean

    Protected Friend _frmLocBN As DanhSachBN.frmDanhSachBn

    Protected Friend _oCtEding As Control

    Protected Friend _tbChange As DataTable

    Protected Friend _tbDmLyDoDc As DataTable

    Protected Friend _tbDuLieuDcFull As DataTable
    Protected Friend _tbDuLieuDcBak As DataTable
    Protected Friend _tbDuLieuDc As DataTable

    Protected Friend _tbTrThaiDaThu As DataTable

    Protected Friend _tbDsPhieu As DataTable

    Protected Friend _tbTienBN As DataTable

    Protected Friend _oDialogResult As DialogResult

    Protected Friend _colBak As CommonComponents.GridColsBack

    ''' <summary>
    ''' Access is the alias for LrHelperCore.AccessFlags from the Imports at the top.
    ''' </summary>
    Protected Friend _AccessFlag As Access
    Protected Friend _MaKCB As String

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' components stays Nothing when the designer registered nothing, and managed parts are
            ' disposed only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally so the base form is disposed even if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
