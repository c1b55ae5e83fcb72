' Declares the designer-side half of a Windows Forms form: its filter and count controls, state
' flags, data tables and column-layout strings for its grids. The constructor runs
' InitializeComponent, and Dispose releases the component container before handing off to the base
' form. Most fields start unset here and are left for the rest of the class to fill.
Imports LrSystemCore
Imports LrConnectData
Imports LrSystem30
Imports LrConnectData.ConnectData
Imports LrQuyen.clsSystem

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTongHopBanLe
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base form's Dispose run even if disposing the component
        ' container throws.
        Try
            ' The container is disposed only on an explicit dispose (disposing is True) and only
            ' if it was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents panDSChuaTHLoc As System.Windows.Forms.Panel
    Friend WithEvents panDSDaTHLoc As System.Windows.Forms.Panel
    Friend WithEvents labdemDSChuaTH As System.Windows.Forms.Label
    Friend WithEvents labdemDSDaTH As System.Windows.Forms.Label
    Friend WithEvents exbtnLoc As CommonComponents.ExPanelSplitButton
    Friend WithEvents multiBacSiKe As LrSystemCore.MultiSelect
    Friend WithEvents panloc As System.Windows.Forms.Panel
    Friend WithEvents chkthuroimoilay As CommonComponents.CheckBoxX
    Friend WithEvents chkDuyetToTH As CommonComponents.CheckBoxX

    ''' <summary>
    ''' bLoadFlag_ starts True, while the other two flags with initial values start False.
    ''' </summary>
    Private bLoadFlag_ As Boolean = True
    Private bIgnoreFlag_ As Boolean = False
    Private bCancelFlag_ As Boolean = False
    Private bNew_ As Boolean
    Private bEdit_ As Boolean
    Private bEditCP_ As Boolean
    Private bNewCT_ As Boolean
    Private bEditCT_ As Boolean
    Private bTinhGiaCapDo_ As Boolean
    Private bloaded As Boolean

    ''' <summary>
    ''' None of these tables is created here, so each holds Nothing until assigned.
    ''' </summary>
    Private dtDSPhieu_ As DataTable
    Private dtDSPhieuTH_ As DataTable
    Private dtPhieuChiTiet_ As Data.DataTable
    Private dtPhieuChiTietTH_ As Data.DataTable
    Private dtDmkksd_ As Data.DataTable
    Private dtdmnhanvien_ As Data.DataTable
    Private dtdmnhanvienthu_ As Data.DataTable
    Private dtDmkkkho_ As Data.DataTable
    Private dtDmkkkhoa_ As Data.DataTable

    Private sErrMsg_ As String
    Private sAiLam_ As String
    Private oDrDortalorPhieu_ As DataRow
    Private oDrDortalorPhieuBanLe_ As DataRow

    Private bDangTimTheoPhieu_ As Boolean = False

    'Luuvet
    Private sNoidungLuuVet_ As String = ""

    Private colLookUp_ As Boolean = False

    ''' <summary>
    ''' The Hashtable is created when the form is constructed, so it is never Nothing.
    ''' </summary>
    Private oDinhDang_ As New Hashtable
    ''' <summary>
    ''' The first element is one string of column specs, each opened by ";" and made of a field name
    ''' followed by pipe-separated settings such as a date format; the other two elements are empty
    ''' strings.
    ''' </summary>
    Private sDinhDangDSPhieu_() As String = _
{";chon|H= |I=0|W=25|Z|A=32|T=Chọn phiếu" & _
";sophieu|H=Số phiếu|I=0|R|W=FILL|A=32|T=Số phiếu" & _
";ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=0|T=Ngày lập" & _
";", "", ""}

    Private sDinhDangDSPhieuTH_() As String = _
{";sophieu|H=Số phiếu|I=0|R|W=FILL|A=0" & _
";ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=0|T=Ngày tổng hợp" & _
";", "", ""}
    ''' <summary>
    ''' This detail layout and the one below have identical text.
    ''' </summary>
    Private sDinhDangDonThuocCT_() As String = _
{";maview|H=Mã số|I=0|R|W=90|Z|A=0" & _
";tenhh|H=Thuốc - vật tư|I=0|R|W=300|A=0" & _
";tendonvitinh|H=ĐVT|I=0|R|W=100|A=0|T=Đơn vị tính" & _
";soluong|H=SL|I=0|R|W=70|F=###,###,##0.#####|A=64|T=Số lượng" & _
";dongia|H=Đơn giá|I=0|R|W=100|F=###,###,##0.#####|A=64" & _
";thanhtien|H=Thành tiền|I=0|R|W=120|F=###,###,##0.#####|A=64" & _
";cachdung|H=Cách dùng|I=0|R|W=FILL|A=0|T=Cách dùng" & _
";", "", ""}
    Private sDinhDangDonThuocCTTH_() As String = _
{";maview|H=Mã số|I=0|R|W=90|Z|A=0" & _
";tenhh|H=Thuốc - vật tư|I=0|R|W=300|A=0" & _
";tendonvitinh|H=ĐVT|I=0|R|W=100|A=0|T=Đơn vị tính" & _
";soluong|H=SL|I=0|R|W=70|F=###,###,##0.#####|A=64|T=Số lượng" & _
";dongia|H=Đơn giá|I=0|R|W=100|F=###,###,##0.#####|A=64" & _
";thanhtien|H=Thành tiền|I=0|R|W=120|F=###,###,##0.#####|A=64" & _
";cachdung|H=Cách dùng|I=0|R|W=FILL|A=0|T=Cách dùng" & _
";", "", ""}

    ''' <summary>
    ''' InitializeComponent runs first, so the declared controls exist before any later setup code
    ''' runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
