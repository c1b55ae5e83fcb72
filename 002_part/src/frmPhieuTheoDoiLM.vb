' Declares one piece of a partial Windows Forms class: the controls the form shows (numeric, text,
' date and code inputs, option check boxes, a print button and a template combo box) and the
' private data tables, hashtable and bitmap it keeps as state. Since every control field uses
' WithEvents, any Handles clause in the class can hook its events.
Imports LrSystemCore
Imports LrSystemCore.Com
Imports LrSystemCore.Content
Imports LrHelperCore
Imports LrHelperCore.Function
Imports LrHelpersKySo
Imports LrPhieuKham
Imports LrComponents

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPhieuTheoDoiLM
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents makes VB rewire Handles-based event handlers whenever one of these fields is
    ''' assigned a new control instance, and Friend exposes the controls to other code in the same
    ''' assembly.
    ''' </summary>
    Friend WithEvents txtNhietDoTr As LrSystemCore.LrTextNumeric
    Friend WithEvents txtHuyetApTTS As LrSystemCore.LrTextNumeric
    Friend WithEvents txtHuyetApTTTr As LrSystemCore.LrTextNumeric
    Friend WithEvents txtHuyetApTTT As LrSystemCore.LrTextNumeric
    ''' <summary>
    ''' The date field and the code and note text boxes below each pair with a uc_DauNhac control
    ''' that precedes them.
    ''' </summary>
    Friend WithEvents txtNgay As LrSystemCore.uc_NgayGio
    Friend WithEvents lblNgay As LrSystemCore.uc_DauNhac
    Friend WithEvents txtMaBsTh As LrSystemCore.LrTextBox
    Friend WithEvents lblMaBsTh As LrSystemCore.uc_DauNhac
    Friend WithEvents txtMaBsDt As LrSystemCore.LrTextBox
    Friend WithEvents lblMaBsDt As LrSystemCore.uc_DauNhac
    Friend WithEvents lblHuyetApSlashS As System.Windows.Forms.Label
    Friend WithEvents lblHuyetApSlashTr As System.Windows.Forms.Label
    Friend WithEvents lblHuyetApSlashT As System.Windows.Forms.Label
    Friend WithEvents chkTLLayGiaTriCu As LrSystemCore.LrCheckBox
    Friend WithEvents chkTLInTenDieuDuong As LrSystemCore.LrCheckBox
    Friend WithEvents lblTLDongKyThem As System.Windows.Forms.Label
    Friend WithEvents txtTLDongKyThem As LrSystemCore.LrTextNumeric
    Friend WithEvents pnBitmap As System.Windows.Forms.Panel
    Friend WithEvents lblTLCaoAnh As System.Windows.Forms.Label
    Friend WithEvents txtTLCaoAnh As LrSystemCore.LrTextNumeric
    Friend WithEvents txtGhiChu As System.Windows.Forms.TextBox
    Friend WithEvents lblGhiChu As LrSystemCore.uc_DauNhac
    Friend WithEvents chkTLInGhiChu As LrSystemCore.LrCheckBox
    Friend WithEvents chkInBSTH As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkInTocDo As System.Windows.Forms.CheckBox
    Friend WithEvents chkInDuyTri As System.Windows.Forms.CheckBox
    Friend WithEvents chkInTanCong As System.Windows.Forms.CheckBox
    Friend WithEvents chkInHeparin As System.Windows.Forms.CheckBox
    Friend WithEvents chkInDichLoc As System.Windows.Forms.CheckBox
    Friend WithEvents chkInMangLoc As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' The print button is the LrHelperCore BtnPrint type, unlike the plain Windows Forms check
    ''' boxes just above it.
    ''' </summary>
    Friend WithEvents btnInPhieu As LrHelperCore.BtnPrint
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents chkIPXuatBenhAn As LrSystemCore.LrCheckBox
    Friend WithEvents chkIPInGopMau As LrSystemCore.LrCheckBox
    Friend WithEvents chkIPInDienGiaiBenh As LrSystemCore.LrCheckBox
    Friend WithEvents chkIPInTatCaTrang As LrSystemCore.LrCheckBox
    Friend WithEvents chkIPInMaBenh As LrSystemCore.LrCheckBox
    Friend WithEvents chkIPInTatCaKhoa As LrSystemCore.LrCheckBox
    Friend WithEvents lblMauIn As LrSystemCore.uc_DauNhac
    Friend WithEvents cboMau As LrSystemCore.ExTextComboBox
    Friend WithEvents chkInMoTa As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' In a VB field declaration, names without their own As clause take the next one, so
    ''' oDtSaoChep_ and tblMauInBA are both DataTable while oDtChuKy_ is a Hashtable.
    ''' </summary>
    Private oDtDS_ As DataTable, oDtChuKy_ As Hashtable, oDtSaoChep_, tblMauInBA As DataTable
    ''' <summary>
    ''' The bitmap is held in a field, so it lives as long as the form instance.
    ''' </summary>
    Private oBitmap_ As System.Drawing.Bitmap
End Class
