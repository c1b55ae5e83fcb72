' Declares the designer-managed part of a Windows Forms form: its disposal logic, the controls it
' exposes for event wiring, and a set of colour and state fields kept at class level. The controls
' include a checkbox grid column, flow panels, labels, buttons and several
' LrSystemCore.MultiSelect selectors.
Imports LrSystemCore
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTraCuuBnTreo
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Components are released only on an explicit Dispose(True); when disposing is False
            ' they are left untouched.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Finally ensures the base form is still disposed if releasing the component container
            ' throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls, and assigning a new object to a
    ''' field moves those handlers to it.
    ''' </summary>
    Friend WithEvents dtcDaLamCLS As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents fpnSoNgayTreo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents mtsCoChiPhi As LrSystemCore.MultiSelect
    Friend WithEvents fpnLine5 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents mtsDaKham As LrSystemCore.MultiSelect
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents mtsKhoanCoCP As LrSystemCore.MultiSelect
    Friend WithEvents btnXoaBenhNhan As System.Windows.Forms.Button
    Friend WithEvents btnExcel As System.Windows.Forms.Button
    Friend WithEvents fpnExecState As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDuKien As System.Windows.Forms.Label
    Friend WithEvents lblDaQua As System.Windows.Forms.Label
    Friend WithEvents lblBatDau As System.Windows.Forms.Label
    Friend WithEvents lblHoanThanh As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents mtsTrangThaiBN As LrSystemCore.MultiSelect

    ''' <summary>
    ''' Until assigned, these colours hold Color.Empty.
    ''' </summary>
    Private oGrReadOnlyBkColor As Color
    Private oGrReadOnlySelColor As Color

    Private oGrActivedBkColor As Color
    Private oGrActivedSelColor As Color
    ''' <summary>
    ''' Protected Friend exposes these fields to derived forms and to the same assembly; they start
    ''' as False, Nothing or 0.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean
    Protected Friend _bgDoWork As System.ComponentModel.BackgroundWorker
    Protected Friend _soNgayTreo As Integer
    Protected Friend _lblDsBorderRight As Control
    Protected Friend _AccessFlag As LrHelperCore.AccessFlags
End Class
