' Declares the control fields and Dispose override for one designer-generated half of a Windows
' Forms form: labels, numeric text boxes, grid text columns, a print dialog and print button, a
' text box, a custom control, and a private DataTable. Dispose releases the designer container
' before base disposal.
Imports LrSystemCore
Imports LrComponents.PhieuDieuTriKy
Imports LrSystem
Imports LrSystem.Functions
Imports LrSystem.MsgBoxEx

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhieuTheoDoiLocMau
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets methods with Handles clauses receive these controls' events.
    ''' </summary>
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txttongcd As LrSystemCore.LrTextNumeric
    Friend WithEvents txtduytri As LrSystemCore.LrTextNumeric
    Friend WithEvents txtbolus As LrSystemCore.LrTextNumeric
    Friend WithEvents txtcokim As LrSystemCore.LrTextNumeric
    Friend WithEvents txtdientich As LrSystemCore.LrTextNumeric
    Friend WithEvents ngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mach As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nhietdo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents huyetap As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents nhiptho As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents txtmanv As LrSystemCore.LrTextBox
    Friend WithEvents lblMaDdTh As LrSystemCore.uc_DauNhac

    ''' <summary>
    ''' Starts as Nothing, and Dispose does not release it.
    ''' </summary>
    Private oDtDs_ As System.Data.DataTable

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Finally makes base disposal run even if disposing the container throws.
        Try
            ' On the finalizer path (disposing False), managed components are left alone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
