' Declares the designer-managed part of a Windows Form along with the form's state fields, check
' boxes and a column layout for a detail grid. The constructor builds the controls through
' InitializeComponent before anything else. Dispose releases the designer's component container
' and then hands off to the base form.
Imports LrHelperCore
Imports LrComponents
Imports LrSystemCore
''' <summary>
''' Trả lại dịch vụ cho thương mại dịch vụ
''' </summary>
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTraLaiDichVu
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkxuathddtkhiluu As System.Windows.Forms.CheckBox
    Friend WithEvents chkmadinhnguoitra As CommonComponents.CheckBoxX
    Friend WithEvents chkbatbuocnhaplydo As CommonComponents.CheckBoxX

    Private TrangThaiThemSua As Integer = -1 'Trạng thái đang thêm mới hay sửa
    Private msg As String = ""
    Private smakcb As String
    Private dtTraLai As DataTable
    Private daDuyet As Boolean = False
    Private DichVu As Boolean = True
    Private bSuaDortalor_ As Boolean = False
    Private oDrDortalorPhieu_ As DataRow
    Private bDangNap As Boolean = True
    Dim dtTraLaiCT As DataTable
    Dim dtDmKK_ As DataTable
    Private rowEdit As Boolean = False
    Private bHienTatCa As Boolean = False
    Private khoaDangDung As Integer


    ''' <summary>
    ''' The array holds three strings, and the last two are empty. The first is a
    ''' semicolon-separated list in which each entry starts with a column name such as mahh or
    ''' tralai, followed by pipe-separated settings.
    ''' </summary>
    Private sDinhDangCTPhieu_() As String = _
   {";" & _
   "matralaict|H=dgvmatralaict|I=0|V=0|R|W=32|A=64;" & _
   "mahh|H=dgvcmahh|I=0|V=0|R|W=32|A=64;" & _
   "maview|H=Mã Số|I=0|R|W=100|A=0|T=Mã số;" & _
   "tendichvu|H=Tên dịch vụ|I=0|R|W=350|A=0|T=Tên hàng hóa;" & _
   "tendonvitinh|H=ĐVT|I=0|R|W=60|A=0|T=Đơn vị tính;" & _
   "tenkkx|H=Kho xuất|W=150|R|T=Kho xuất;" & _
   "soluong|H=Số lượng|I=9|F=###,###,##0.#####|R|W=80|A=64|T=Số lượng;" & _
    "tongtra|H=Tổng trả|I=9|F=###,###,##0.#####|R|W=80|A=64|T=Tổng lượng đã trả;" & _
   "datra|H=Đã trả|I=9|F=###,###,##0.#####|R|W=90|A=64|T=Số lượng đã trả trên phiếu;" & _
   "tralai|H=Trả lại|I=9|F=###,###,##0.#####|V=1|R|W=80|A=64|T=Số lượng trả;" & _
   "conlai|H=Còn lại|I=0|F=###,###,##0.#####|V=1|R|W=90|A=64|T=Số lượng còn có thể trả;" & _
   "sptonghop|H=Phiếu TH|V=1|R|W=120|A=0;", _
   "", _
   ""}

    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if releasing the components throws.
        Try
            ' This check is needed because components stays Nothing when the designer registered
            ' no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
