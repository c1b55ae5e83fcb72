' Declares part of a Windows Forms form: the designer-managed control fields, a usage control
' wired for events, three surgery timing dates, and several DataTable and DataRow fields holding
' working data. Because each control field from ucSTH onward is declared WithEvents, handlers
' elsewhere in the class can bind to them with Handles clauses, and assigning a new instance to a
' field moves those bindings to it. No logic runs here, so every reference field starts as Nothing
' until other code assigns it.
Imports LrHelperCore
Imports LrEnums
Imports LrThietLap

Imports System.ComponentModel

Imports LrBilingual.LrDictionary

''' <summary>
''' Form Tờ điều trị
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Public Class frmToDieuTri
	Inherits System.Windows.Forms.Form

	''' <summary>
	''' Container for components that must be disposed along with the form; it remains Nothing
	''' unless designer code creates it.
	''' </summary>
	Private components As System.ComponentModel.IContainer
	Friend WithEvents ucSTH As LrHelperCore.uc_TLSoTongHop
	Friend WithEvents dgvInTH As LrSystemCore.LrDataGridView
	Friend WithEvents btnInCongKhai As LrHelperCore.BtnPrint
	Friend WithEvents ucCK As LrHelperCore.uc_TLCongKhai
	Friend WithEvents dgvInCK As LrSystemCore.LrDataGridView
	Friend WithEvents cboidcon As LrSystemCore.LrComboBox
	Friend WithEvents txtNgayTHYL As LrSystemCore.uc_NgayGio
	Friend WithEvents lblNgayTHYL As LrSystemCore.uc_DauNhac
	Friend WithEvents btnSaoBenhAn As System.Windows.Forms.Button
	Friend WithEvents chkngayylenh As LrSystemCore.LrCheckBox
	''' <summary>
	''' First of four grid column fields, a checkbox column followed by three text columns; a
	''' checkbox cell's Value can be Nothing before it is set, so code reading it should not assume
	''' a Boolean.
	''' </summary>
	Friend WithEvents dgvcSCChon As System.Windows.Forms.DataGridViewCheckBoxColumn
	Friend WithEvents dgvcSCThu As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents dgvcSCNgayYL As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents dgvcSCNgayTH As System.Windows.Forms.DataGridViewTextBoxColumn
	Friend WithEvents chktheongayyl As LrSystemCore.LrCheckBox
	Friend WithEvents btnTheoDoiLM02 As System.Windows.Forms.Button
	Friend WithEvents txtSCSoPhutTHYL As LrSystemCore.LrTextNumeric
	Friend WithEvents txtSCGioTHYL As LrSystemCore.uc_NgayGio
	Friend WithEvents lblSCGioTHYL As System.Windows.Forms.Label
	Friend WithEvents btnPhieuKhamChuyenKhoa As LrSystemCore.ExPanelSplitButton
	Friend WithEvents panButton As System.Windows.Forms.Panel
	Friend WithEvents chkTLDieuDuongTheoKhoa As LrSystemCore.LrCheckBox
	Friend WithEvents lblgoisinh As LrSystemCore.uc_DauNhac
	Friend WithEvents txtgoisinh As LrSystemCore.LrTextBox
	Friend WithEvents chkKhongInToDieuTri As LrSystemCore.LrCheckBox
	Friend WithEvents txtMaNTV As LrSystemCore.LrTextBox
	Friend WithEvents Uc_DauNhac1 As LrSystemCore.uc_DauNhac
	Friend WithEvents chkKhongSCTieuHao As LrSystemCore.LrCheckBox
	Friend WithEvents btnDuocGhiChu As System.Windows.Forms.Button
	Friend WithEvents btnNVXuatGoiDieuChinhGia As System.Windows.Forms.Button
	''' <summary>
	''' Typed as a separator despite its item-like name, so treat it as a divider among the menu
	''' items declared below it.
	''' </summary>
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents mnuTlCoPhuThu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuCoPhuThu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuKhongCoPhuThu As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents mnuPhuThuTheoDM As System.Windows.Forms.ToolStripMenuItem
	''' <summary>
	''' Like the other control fields it is Nothing until designer initialization runs, so handlers
	''' must not touch it before then.
	''' </summary>
	Friend WithEvents chkgoithaisan As LrSystemCore.LrCheckBox

#Region " 1. BIẾN TOÀN BỘ CHƯƠNG TRÌNH"

	'-----------------------------------------------------------------------------
	'   THAM SỐ LÀM VIỆC
	'-----------------------------------------------------------------------------


#Region "Thuộc tính công khai"
#End Region

	'-----------------------------------------------------------------------------
	'   THAM SỐ TOÀN BỘ CHƯƠNG TRÌNH
	'-----------------------------------------------------------------------------


	'----------------------------------------------------------------------------
	'   THAM SỐ DIỄN BIẾN SỬ DỤNG
	' ---------------------------------------------------------------------------
	Private WithEvents oQuariMexSuDung_ As uc_QuariMexSuDung

#Region " PHẪU THUẬT "

	'-----------------------------------------------------------------------------
	'   THAM SỐ NGHIỆP VỤ PHẪU THUẬT
	'-----------------------------------------------------------------------------
	''' <summary>
	''' These DateTime fields also start at DateTime.MinValue until assigned.
	''' </summary>
	Private oPTNgayBatDau_ As DateTime
	Private oPTNgayKetThucMo_ As DateTime
	Private oPTNgayKetThucTH_ As DateTime

#End Region

	'-----------------------------------------------------------------------------
	'   DỮ LIỆU LÀM VIỆC
	'-----------------------------------------------------------------------------
	Private oDtTuTruc_, oDtPhauThuat_, oDtDortalor_ As DataTable
	''' <summary>
	''' These tables start as Nothing; any method reading their Rows must first ensure they were
	''' loaded, or a NullReferenceException follows.
	''' </summary>
	Private oDtChiTiet_, oDtSCNgay_, oDtSCChiTiet_ As DataTable
	Private oDtCP_ As DataTable
	Private oDtCPTam_ As DataTable
	''' <summary>
	''' Holds a single row rather than a table; it stays Nothing until assigned, so code using it
	''' must guard against that.
	''' </summary>
	Private oDrDortalor_ As DataRow

	'-----------------------------------------------------------------------------
	'   DiỄN BiẾN DỬ LIỆU
	' -----------------------------------------------------------------------------


#End Region

End Class
