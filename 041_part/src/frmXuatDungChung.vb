' Declares the fields of a Windows Forms form: its designer-created controls, Boolean state flags,
' several DataTables, and two column-format string arrays for its grids. The constructor builds
' the controls through InitializeComponent. Dispose releases the component container and then lets
' the base form clean up.
Imports LrHelperCore
Imports LibQuyen
Imports LrHelpers

<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmXuatDungChung
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These controls are declared WithEvents so that Handles clauses can attach event handlers to
    ''' them. They stay Nothing until InitializeComponent assigns them.
    ''' </summary>
    Friend WithEvents panbottom As System.Windows.Forms.Panel
    Friend WithEvents btnLuu As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnSua As System.Windows.Forms.Button
    Friend WithEvents panmain As System.Windows.Forms.Panel
    Friend WithEvents pandschitiet As System.Windows.Forms.Panel
    Friend WithEvents panDortalorPhieu As System.Windows.Forms.Panel
    Friend WithEvents dgvdsphieu As LrSystemCore.LrDataGridView
    Friend WithEvents dgvchitiet As LrSystemCore.LrDataGridView
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents grsChiTiet As LrSystemCore.GridSearch
    Friend WithEvents labStatus As System.Windows.Forms.Label
    Friend WithEvents btnXoa As System.Windows.Forms.Button
    Friend WithEvents ttInfo As System.Windows.Forms.ToolTip
    Friend WithEvents btnSuaNgay As System.Windows.Forms.Button
    Friend WithEvents ucdateNgayPhieu As LrSystemCore.uc_NgayGio
    Friend WithEvents labelNgay As System.Windows.Forms.Label
    Friend WithEvents btnThem As System.Windows.Forms.Button
    Friend WithEvents txtloaiphieu As LrSystemCore.LrTextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtkhoxuat As LrSystemCore.LrTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtSoPhieu As LrSystemCore.LrTextBox
    Friend WithEvents labelSoPhieu As System.Windows.Forms.Label
    Friend WithEvents labtongtienxuat As System.Windows.Forms.Label
    Friend WithEvents grskho As LrSystemCore.GridSearch
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnLamTuoiDS As System.Windows.Forms.Button
    Friend WithEvents cbonam As LrSystemCore.LrComboBox
    Friend WithEvents cbothang As LrSystemCore.LrComboBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pandsphieu As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents labxoadong As System.Windows.Forms.Label
    Friend WithEvents labTTChiTietPhieu As System.Windows.Forms.Label
    Friend WithEvents chklaytatca As LrSystemCore.LrCheckBox
    Friend WithEvents btnInPhieuXuat As LrHelperCore.BtnPrint
    Friend WithEvents chkChonDonGiaIn As System.Windows.Forms.CheckBox
    Friend WithEvents txtghichu As LrSystemCore.LrTextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents btnSuaGhiChu As System.Windows.Forms.Button
    Friend WithEvents multiloaidichvu As LrSystemCore.MultiSelect
    Friend WithEvents Label5 As System.Windows.Forms.Label

    ''' <summary>
    ''' These two flags start False explicitly. The later flags without an initializer also start
    ''' False, because that is the Boolean default in VB.
    ''' </summary>
    Private bIgnoreFlag_ As Boolean = False
    Private bCancelFlag_ As Boolean = False
    Private bNew_ As Boolean
    Private bEdit_ As Boolean
    Private bEditCT_ As Boolean
    Private bNgayValueChanged_ As Boolean

    Private dtDmloaiphieu_ As DataTable
    Private dtDmnhanvien_ As DataTable
    Private dtChiTiet_ As DataTable
    Private dtDSPhieu_ As DataTable
    Private dtdmkk_ As DataTable
    Private dtdmloaidichvu_ As DataTable
    Private sErrMsg_ As String = ""
    Private oDrDortalorPhieu_ As DataRow
    Private sNoidungLuuVet_ As String = ""
    ''' <summary>
    ''' Unlike the other flags, this one starts True.
    ''' </summary>
    Private bloaded As Boolean = True
    Private bapdungquyen As Boolean = False
    ''' <summary>
    ''' This starts as an empty array rather than Nothing, so its Length can be read as 0 before
    ''' anything else is assigned.
    ''' </summary>
    Private iRowChiTietSua() As Integer = New Integer() {}
    ''' <summary>
    ''' The Hashtable is created together with the form, so it is never Nothing when first read.
    ''' </summary>
    Private oDinhDang_ As New Hashtable
    ''' <summary>
    ''' Columns are separated by semicolons. Each column starts with its data field name and is
    ''' followed by pipe-separated settings, such as a header text and a width of FILL or a number.
    ''' Only the first of the three slots is filled; the other two are empty strings.
    ''' </summary>
    Private sDinhDangDSPhieu_ As String() = {";sophieu|H=Số phiếu|I=0|R|W=FILL|A=0|T=Số phiếu;ngay|H=Ngày lập|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=0|T=Ngày lập phiếu;",
         "", ""}
    ''' <summary>
    ''' This uses the same layout as the list above. Here soluongxuat is the only column that lacks
    ''' the R flag and carries D instead, and it is also the only column with an F=ML1 setting.
    ''' </summary>
    Private sDinhDangChiTiet_ As String() = {";maview|H=Mã số|I=0|R|B|W=100|A=0|T=Mã số;tenhh|H=Tên thuốc, vật tư|I=0|R|B|W=FILL|A=0|T=Tên thuốc, vật tư, hóa chất;hamluong|H=Hàm lượng|I=0|R|B|W=100|A=0|T=Hàm lượng;tendonvitinh|H=ĐVT|I=0|R|B|W=80|A=0|T=Đơn vị tính;losx|H=Lô sx|I=0|R|B|W=90|A=0|T=Lô sản xuất;handung|H=HSD|I=0|R|B|W=80|A=32|T=Hạn sử dụng;dongia|H=Đơn giá|I=9|R|B|W=80|A=64|T=Đơn giá xuất;tonkho|H=Tồn kho|I=0|R|B|W=80|A=0|T=Tồn kho;soluongxuat|H=S lượng|I=9|D|W=80|A=64|F=ML1|T=Số lượng xuất;",
         "", ""}
    Private Const _DANGSUA_ As String = "Đang sửa phiếu..."
    Private omaloai As Object
    Private imakk_ As Integer

    ''' <summary>
    ''' InitializeComponent must run here so that the WithEvents controls exist before any handler
    ''' or later code uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Try/Finally makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' The container is disposed only when disposing is True, which means the call came
            ' from Dispose() and not from a finalizer. It is also checked for Nothing.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The disposing value is passed on so that the base form follows the same managed or
            ' unmanaged cleanup path.
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
