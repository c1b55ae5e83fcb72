' Declares the designer-side half of a Windows Forms form: a Dispose override that releases the
' form's component container, WithEvents fields for its grid columns, panels, radio buttons,
' multi-select controls, labels and context menu, and a small set of state fields. The fields are
' only declared here, so each holds its type's default until something assigns it. WithEvents lets
' handlers attach with Handles clauses. The Protected Friend fields share state with derived forms
' and with other code in the same assembly.
Imports LrThietLap
Imports LrComponents

Imports LrQuyen.Sunflower
Imports LrSystem30.Api30


Imports LrHelperCore
Imports LrSystemCore
Imports LrConnectData.GenConnect
Imports LrConnectData.GenHinhThuc
Imports LrConnectData.GenDichVu
Imports LrSystem.Api40

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmToolThanhToan
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base form's Dispose run even if disposing the container throws, so
        ' the base form's resources are still released.
        Try
            ' Managed components are touched only on an explicit Dispose (disposing True), because
            ' on the finalizer path they may already be collected. The Nothing check covers a form
            ' whose container was never created.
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
    ''' WithEvents lets Handles clauses bind to each column, and assigning a new object to a field
    ''' moves those handlers to it. DataGridViewCheckBoxColumn fields show a Boolean check cell, and
    ''' the others show a text cell.
    ''' </summary>
    Friend WithEvents object_46115a13_e9bb_468d_96f9_002dcb8fd97a As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_71881df6_60be_4b9c_891d_b056177e31a1 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_04e56bde_c245_464a_9d52_32555a017e7f As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_a32ee25c_478c_487b_8962_827fb82e342d As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_50ca202f_ae0d_44e2_914f_92d3d5c9f486 As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_e705782d_6e62_43d6_887b_4612161aa977 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_01c788c9_8f44_4c63_a974_6cbd202ab0b5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_87fbe3ed_d388_4db5_84d4_46f315036dfd As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_57da76fd_7f4e_456a_a510_568c1d779607 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_24f10da5_4d8c_4ec8_95a7_039006cf11b5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlHeader As System.Windows.Forms.Panel
    Friend WithEvents rbbTheoMaKCB As System.Windows.Forms.RadioButton
    Friend WithEvents rbbTheoDieuKien As System.Windows.Forms.RadioButton
    Friend WithEvents fpnPath As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' MultiSelect comes from LrSystemCore, so its events and members are defined there rather than
    ''' in this class.
    ''' </summary>
    Friend WithEvents mtsPhong As LrSystemCore.MultiSelect
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents object_534b6d45_7a58_40b7_be13_e0541eec638d As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_bf7e5f1a_b953_46cd_9315_b435b34ed849 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_aa58309c_7088_45d2_8294_4772a9392448 As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Among the dtc-prefixed columns, dtcChon and dtcDaThu are check-box columns and the rest are
    ''' text columns.
    ''' </summary>
    Friend WithEvents dtcChon As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcMaKCB As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcHoTen As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgaySinh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayDK As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayRV As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcKhoaRv As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcNgayTT As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents dtcDaThu As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents dtcTrangThai As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents mtsThanhToan As LrSystemCore.MultiSelect
    Friend WithEvents lblThanhToan As System.Windows.Forms.Label
    Friend WithEvents object_1058d5e0_e610_4458_bfe9_2422b0a776fa As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents object_c5ab45a8_ca13_4936_a124_8a25478d879e As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_d02ab844_5feb_4fcc_8dbf_4091b06eb2ae As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents object_a4021792_24d3_40d0_a2ff_4044dc8a28a1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents fpnInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblSoLuong As System.Windows.Forms.Label
    Friend WithEvents fpnExecState As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents lblDuKien As System.Windows.Forms.Label
    Friend WithEvents lblDaQua As System.Windows.Forms.Label
    Friend WithEvents lblBatDau As System.Windows.Forms.Label
    Friend WithEvents lblHoanThanh As System.Windows.Forms.Label
    Friend WithEvents cmsActions As System.Windows.Forms.ContextMenuStrip
    ''' <summary>
    ''' Declared WithEvents like the controls, so a handler can use Handles mnuTaiSao.Click.
    ''' </summary>
    Friend WithEvents mnuTaiSao As System.Windows.Forms.ToolStripMenuItem

#Region "Cac bien"
    ''' <summary>
    ''' Color is a value type, so until these four fields are assigned they hold Color.Empty rather
    ''' than Nothing.
    ''' </summary>
    Private oGrReadOnlyBkColor As Color
    Private oGrReadOnlySelColor As Color
    Private oGrActivedBkColor As Color
    Private oGrActivedSelColor As Color
    ''' <summary>
    ''' Protected Friend makes these four fields readable and writable by subclasses and by any code
    ''' in the same assembly. _bFlgIgnore starts False and _bgDoWork starts Nothing, so any reader
    ''' must allow for those defaults.
    ''' </summary>
    Protected Friend _bFlgIgnore As Boolean
    Protected Friend _bgDoWork As System.ComponentModel.BackgroundWorker
    Protected Friend _LoaiSuDung As LoaiSuDungs
    Protected Friend _AccessFlag As LrHelperCore.AccessFlags

#End Region
End Class
