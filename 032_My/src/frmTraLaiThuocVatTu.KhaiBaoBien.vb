' Holds the state and grid layout for a form that returns medicines and supplies, alongside the
' constructor and disposal logic. The fields are shared by the other partial parts of this class;
' most start at neutral values such as False, empty strings, zero or -1. The layout array defines
' the columns of the detail grid.
Imports System.Data.SqlClient
Imports LrSystem
Imports LrComponents
Imports LrPhieuKham
Imports LrEnums
Imports LrQuyen
Imports LrHelpers.AccessControl
Imports LrSystem30
Imports LrDllSupport
Imports LrHelpersKySo
Imports CommonComponents.frmChuKyHienThiController
Imports LrHelpersNoiTru
Partial Public Class frmTraLaiThuocVatTu
    Inherits Form

#Region "Khai bao bien"
    Public DuocDuyet As Boolean = False
    Dim TrangThaiThemSua As Integer = -1

    Private msg As String = "" ' biến dùng lưu giá trị trả về từ hàm, xử lý thành công msg = "" Else msg = loi
    Private strAiLam As String = ""
    Dim bDangNap As Boolean = True
    Dim thangCheck As Integer = 0 ' la thang chon trong combo cho thuoc vat tu
    Dim rowEdit As Boolean = False
    Dim bLaNoiTru As Boolean = False
    Private bIgnoreFlag_ As Boolean = False
    Private bXoa As Boolean = False
    Private bSuaDortalor_ As Boolean = False
    Private bHienTatCa As Boolean = False
    ''' <summary>
    ''' Declared with upper bound -1, so the array starts with zero elements rather than Nothing,
    ''' and code can read its length without a null check.
    ''' </summary>
    Private iTraHetNhom_(-1) As Integer
    Private sDSmatralai As String = ""
    ''' <summary>
    ''' Three entries: the first is a semicolon-separated list of columns, each a field name
    ''' followed by pipe-separated key=value flags; the other two entries are empty strings.
    ''' </summary>
    Private sDinhDangCTPhieu_() As String = { _
                                        ";matralaict|H=dgvmatralaict|I=0|V=0|R|W=32|A=64;" & _
                                        "mahh|H=dgvcmahh|I=0|V=0|R|W=32|A=64;" & _
                                        "maview|H=Mã Số|I=0|R|W=100|A=0|T=Mã số;" & _
                                        "tenhh|H=Tên thuốc - vật tư (F7: Xóa dòng)|I=0|R|W=350|A=0|T=Tên hàng hóa;" & _
                                        "tendonvitinh|H=ĐVT|I=0|R|W=60|A=0|T=Đơn vị tính;" & _
                                        "tenkkx|H=Kho xuất|W=150|R|T=Kho xuất;" & _
                                        "soluong|H=Số lượng|I=9|R|F=###,###,##0.#####|W=80|A=64|T=Số lượng;" & _
                                        "tongtra|H=Tổng trả|I=9|F=###,###,##0.#####|R|W=80|A=64|T=Tổng lượng đã trả;" & _
                                        "datra|H=Đã trả|I=9|F=###,###,##0.#####|W=90|R|A=64|T=Số lượng đã trả trên phiếu;" & _
                                        "tralai|H=Trả lại|I=9|F=###,###,##0.#####|V=1|R|W=80|A=64|T=Số lượng trả;" & _
                                        "conlai|H=Còn lại|I=0|F=###,###,##0.#####|V=1|R|W=90|A=64|T=Số lượng còn có thể trả;" & _
                                        "sptonghop|H=Phiếu TH|V=1|R|W=120|A=0;", _
                                        "", _
                                        ""}
#End Region

    ''' <summary>
    ''' InitializeComponent must run first so the controls exist before any other code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base Form still releases its handle even if disposing
        ' the component container throws.
        Try
            ' Components are released only on an explicit Dispose call, not during finalization,
            ' and only if the designer created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
