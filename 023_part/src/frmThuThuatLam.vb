' Declares the controls of a Windows Forms form and the private data it holds. The controls are
' check boxes, combo boxes, a multi-select, text boxes, split buttons, buttons, labels, a
' horizontal scroll bar, two panels and a grid with typed columns. The data fields are a
' string-to-byte-array dictionary, a DataRow array and ten DataTables. No field is created here,
' so every one stays Nothing until code assigns it.
Imports LrSystemCore
Imports LrHelperCore
Imports LrBilingual
Imports LrConstantCore
Imports LrDshbHelper

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend makes these controls reachable from anywhere in the assembly. WithEvents means
    ''' assigning a new instance moves any Handles-bound event handlers to that instance.
    ''' </summary>
    Friend WithEvents lblNgayKetThucTH As LrSystemCore.uc_DauNhac
    Friend WithEvents btnThietLap As LrSystemCore.ExPanelSplitButton
    Friend WithEvents chkTLGiuEvrofenDKLoc As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLLayThoiGianKhaiBao As LrSystemCore.LrCheckBox
    Friend WithEvents cboTLNhom As System.Windows.Forms.ComboBox
    Friend WithEvents lblTLNhom As System.Windows.Forms.Label
    Friend WithEvents cboInstrumentID As LrSystemCore.ExTextComboBox
    Friend WithEvents chkTLChonDichVu As LrSystemCore.LrCheckBox
    Friend WithEvents btnMayThucHien As System.Windows.Forms.Button
    Friend WithEvents cboMau As LrSystemCore.LrComboBox
    Friend WithEvents cbomahh As LrSystemCore.MultiSelect
    Friend WithEvents lblmahh As System.Windows.Forms.Label
    ''' <summary>
    ''' A user can drag this scroll bar only up to Maximum minus LargeChange plus one, not all the
    ''' way to Maximum.
    ''' </summary>
    Friend WithEvents hsbAnh As System.Windows.Forms.HScrollBar
    Friend WithEvents lblAnh As System.Windows.Forms.Label
    Friend WithEvents txtmaphanloai As LrSystemCore.LrTextBox
    Friend WithEvents btnSaoChep As LrSystemCore.ExPanelSplitButton
    Friend WithEvents panDVSC As System.Windows.Forms.Panel
    Friend WithEvents dtgDVSC As System.Windows.Forms.DataGridView
    Friend WithEvents txtgmathanhtoan As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmathanhtoanct As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgmahh As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgsophieu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgngay As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents txtgngaythyl As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cbogmaphauthuat As LrSystemCore.DataGridViewExTextComboBoxColumn
    Friend WithEvents txtgtendichvu As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents panThucHien As System.Windows.Forms.Panel
    Friend WithEvents btnThucHien As System.Windows.Forms.Button
    Friend WithEvents chkChuaHoanTatMo As LrSystemCore.LrCheckBox
    Friend WithEvents chkDaHoanTatMo As LrSystemCore.LrCheckBox

    ''' <summary>
    ''' Holds raw byte arrays keyed by string. Because it is declared without New, it must be
    ''' assigned before any Add or lookup.
    ''' </summary>
    Private bAnhLD As Dictionary(Of String, Byte())
    ''' <summary>
    ''' Is Nothing until assigned, so reading Length or indexing it first would throw.
    ''' </summary>
    Private oDrs_() As DataRow

    Private tblAnhLD As DataTable
    Private tblMauInBA As DataTable


    ''' <summary>
    ''' These tables start as Nothing and must be filled before any rows are read.
    ''' </summary>
    Private oDtDS_ As DataTable
    Private oDtBN_ As DataTable
    Private oDtTT_ As DataTable
    Private oDtCD_ As DataTable
    Private oDtPT_ As DataTable
    Private oDtTH_ As DataTable
    Private oDtTM_ As DataTable
    Private oDtSM_ As DataTable

End Class
