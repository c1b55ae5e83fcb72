' Holds the designer-managed half of a Windows Forms form: a Dispose override, WithEvents fields
' for its controls and grid columns, and form-level state fields. The Dispose override releases
' the designer's component container before the base form tears down its own resources. The other
' fields start at their type defaults (Nothing, False or Color.Empty), and the code here never
' assigns them, so whatever reads them must set them first.
Imports LrSystemCore
Imports LrHelperCore
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmThanhToanVpNoiTru
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws,
        ' so the form's handle and child controls are still released.
        Try
            ' When disposing is False the call comes from the finalizer, and other managed objects
            ' must not be touched. Components stays Nothing if the designer never created a
            ' container, hence the null check.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Runs last so the base form can tear down its controls after the designer components
            ' are gone.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring controls WithEvents lets other parts of this partial class attach handlers with
    ''' Handles clauses on these names.
    ''' </summary>
    Friend WithEvents txtNhanVien As LrSystemCore.ExTextComboBox
    Friend WithEvents btnXoaBenhNhan As LrSystemCore.SplitButton
    Friend WithEvents fpnInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Friend WithEvents fpnExecState As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDuKien As System.Windows.Forms.Label
    Friend WithEvents lblDaQua As System.Windows.Forms.Label
    Friend WithEvents lblBatDau As System.Windows.Forms.Label
    Friend WithEvents lblHoanThanh As System.Windows.Forms.Label
    Friend WithEvents mtsPhong As LrSystemCore.MultiSelect
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents mtsDoiTuong As LrSystemCore.MultiSelect
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' Each grid column is a named field, so code can find cells by column object instead of by
    ''' index or header text.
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

    ''' <summary>
    ''' Color is a structure, so these read-only and active-state pairs hold Color.Empty until
    ''' assigned.
    ''' </summary>
    Private oGrReadOnlyBkColor As Color
    Private oGrReadOnlySelColor As Color

    Private oGrActivedBkColor As Color
    Private oGrActivedSelColor As Color

    ''' <summary>
    ''' Both flags start as False; nothing in this file changes them.
    ''' </summary>
    Protected Friend _flgIgnore As Boolean
    Protected Friend _flgShowMore As Boolean

    ''' <summary>
    ''' Stays Nothing until created elsewhere. Protected Friend visibility lets derived forms and
    ''' code in the same assembly use it.
    ''' </summary>
    Protected Friend _bgDoWork As ComponentModel.BackgroundWorker

    Protected Friend _tbDmKhoa As DataTable
    Protected Friend _tbDmNhanVien As DataTable

    ''' <summary>
    ''' Typed as Control rather than a specific control, so any control type can be assigned here.
    ''' </summary>
    Protected Friend _lblBorderRight As Control

    ''' <summary>
    ''' Being a value, this starts at the enumeration's zero value until assigned.
    ''' </summary>
    Protected Friend _AccessFlag As AccessFlags

End Class
