' Declares, as one part of the partial class frmTraLaiThuocVatTu, the form's controls and its
' plain state fields (data tables, strings, an integer and a data row) that other parts of the
' same class can use.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTraLaiThuocVatTu
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in this class bind to these controls' events, and assigning
    ''' a new object to the field moves those bindings to it.
    ''' </summary>
    Private WithEvents panDuyet As System.Windows.Forms.Panel
    Private WithEvents txtghichuduyet As LrSystemCore.LrTextBox
    Private WithEvents labghichuduyet As System.Windows.Forms.Label
    Private WithEvents lblAiDuyet As System.Windows.Forms.Label
    Private WithEvents picTimKiem As System.Windows.Forms.PictureBox
    Private WithEvents picSuaNgayDuyet As System.Windows.Forms.PictureBox
    Private WithEvents labdsphong As System.Windows.Forms.Label
    Private WithEvents txtkhoake As LrSystemCore.LrTextBox
    ''' <summary>
    ''' These two columns lack WithEvents, so any event handlers for them must be attached with
    ''' AddHandler.
    ''' </summary>
    Friend dain As LrSystemCore.MakeGridView.CheckboxColumn
    Friend cldain As LrSystemCore.MakeGridView.CheckboxColumn
    Friend WithEvents rdochuaky As System.Windows.Forms.RadioButton
    Friend WithEvents rdotatca As System.Windows.Forms.RadioButton
    Friend WithEvents chkbonhommakcb As System.Windows.Forms.CheckBox
    Friend WithEvents lblthuocvattu As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents multithuocvattu As LrSystemCore.MultiSelect
    Friend WithEvents multilocchonloaithuoc As LrSystemCore.MultiSelect
    Friend WithEvents lbllocloaidichvu As System.Windows.Forms.Label
    Friend WithEvents multilocchonnhomthuoc As LrSystemCore.MultiSelect
    Friend WithEvents multilocchonloaidv As LrSystemCore.MultiSelect
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents multilocchonkho As LrSystemCore.MultiSelect
    Friend WithEvents btnCauHinh As CommonComponents.ExPanelSplitButton
    Friend WithEvents chkCamHon2Kho As CommonComponents.CheckBoxX

    ''' <summary>
    ''' Class-level Dim fields are Private; strings and tables stay Nothing until assigned.
    ''' </summary>
    Dim smakcb_ As String
    Dim dtTraLai As DataTable
    Dim dtTraLaiCT As DataTable
    Dim dtChuaDuyet As DataTable
    Dim dtDaDuyet As DataTable
    Dim dtDmKK_ As DataTable
    Dim dtDmKhoa_ As DataTable
    ''' <summary>
    ''' Defaults to 0 until something sets it.
    ''' </summary>
    Dim khoaDangDung As Integer

    ''' <summary>
    ''' Both scroll bars are WithEvents, so Handles clauses can react to their scrolling.
    ''' </summary>
    Private WithEvents hs As System.Windows.Forms.HScrollBar

    Private WithEvents vs As System.Windows.Forms.VScrollBar

    Private strAiDuyet As String

    Private sErrMsg_ As String

    Private WithEvents txtDGV_ As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Starts as Nothing, so member access before assignment throws NullReferenceException.
    ''' </summary>
    Dim oDrDortalorPhieu_ As DataRow

End Class
