' Holds the state and lifetime code of the frmTraCuuTon form: flags, an error text, three
' column-layout strings for its grids, a ConnectData object built with each form instance, and the
' constructor and Dispose override. All three layout arrays have the same shape. The first element
' is a semicolon-separated list of column entries. Each entry is a field name followed by
' pipe-separated settings. The other two elements are empty. New must run before any control is
' touched, because it calls InitializeComponent. Dispose frees the component container before
' handing off to the base form.
Imports LrWin
Imports LrSystemCore
Imports CommonComponents

Partial Public Class frmTraCuuTon
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These flags are instance fields initialised to False, so each open copy of the form starts
    ''' with its own cleared state.
    ''' </summary>
    Private bIgnoreFlag_ As Boolean = False
    Private bCancelFlag_ As Boolean = False
    Private bLoaded_ As Boolean = False
    Private sErrMsg_ As String = ""
    ''' <summary>
    ''' This is the stock-detail layout. Because the first element starts with a semicolon,
    ''' splitting it on ";" yields an empty first item before "maview". The four entries losx,
    ''' handung, dake and tonke carry the V= settings that set this array apart from
    ''' sDinhDangCTTonKhongHienLoHan_: here losx and handung have V=1, and dake and tonke have V=0.
    ''' </summary>
    Private sDinhDangCTTon_() As String = New String() {";maview|H=Mã số|I=0|R|W=100|Z|A=0|T=Mã số;" & _
                                                        "tenhh|H=Tên thuốc-Vật tư|I=0|R|W=200|Z|A=0|T=Tên thuốc/Vật tư/Hóa chất;" & _
                                                        "tenhoatchat|H=Hoạt chất|I=0|R|W=100|A=0;" & _
                                                        "tendonvitinh|H=ĐVT|I=0|R|W=80|A=0|T=Đơn vị tính;" & _
                                                        "dongianhap|H=Giá nhập|I=0|F=###,###,##0.##|R|W=80|A=64|T=Đơn giá nhập;" & _
                                                        "dongia|H=Giá xuất|I=0|F=###,###,##0.##|R|W=80|A=64|T=Đơn giá xuất cho bệnh nhân;" & _
                                                        "tonkho|H=Tồn kho|I=0|R|W=80|A=64|F=###,###,##0.##|T=Số lượng còn trong kho;" & _
                                                        "losx|H=Lô SX|I=0|R|W=100|A=0|V=1|T=Số lô sản xuất;" & _
                                                        "handung|H=HSD|I=0|F=dd/MM/yyyy|R|W=85|A=32|V=1|T=Hạn sử dụng;" & _
                                                        "dake|H=Đã kê|I=0|F=###,###,##0.##|V=0|R|W=80|A=64|T=Số lượng đã kê chưa lĩnh;" & _
                                                        "tonke|H=Tồn kê|I=0|F=###,###,##0.##|V=0|R|W=80|A=64|T=Số lượng còn có thể kê sử dụng;" & _
                                                        "quyetdinh|H=Quyết định|I=0|R|W=100|A=0|T=Số quyết định thầu;" & _
                                                        "sodangky|H=Số đăng ký|I=0|R|W=100|A=0|T=Số đăng ký;" & _
                                                        "nuocsanxuat|H=Nước SX|I=0|R|W=100|A=0|T=Nước sản xuất;" & _
                                                        "hangsanxuat|H=Hãng sản xuất|I=0|R|W=100|A=0|T=Hãng sản xuất;" & _
                                                        "tennhacungcap|H=Nhà cc|I=0|R|W=100|A=0|T=Nhà cung cấp;" & _
                                                        "tyle|H=Tỷ lệ|I=0|F=###,###,##0.##|R|W=80|A=0|T=Tỷ lệ % BHYT thanh toán;" & _
                                                        "camkhoxuat|H=dgvccamkhoxuat|I=0|V=0|R|W=5|A=0;" & _
                                                        "camkhoaxuat|H=Khoa JALDETRO|I=0|V=0|R|W=100|A=0|T=Danh sách khoa bị cấm sử dụng;" & _
                                                        "camphongxuat|H=Phòng JALDETRO|I=0|V=0|R|W=100|A=0|T=Danh sách phòng bị cấm sử dụng;" & _
                                                        "xemcanhan|H=dgvcxemcanhan|I=0|V=0|R|W=5|A=0;" & _
                                                        "soluongcoso|H=Cơ số|I=0|F=###,###,##0.##|R|W=80|A=0|T=Cơ số tủ trực;" & _
                                                        "tenkhoacamkhoaxuat|H=Khoa JALDETRO|I=0|R|W=100|A=0|T=Danh sách khoa bị cấm sử dụng;" & _
                                                        "tenphongcamphongxuat|H=Phòng JALDETRO|I=0|R|W=100|A=0|T=Danh sách phòng bị cấm sử dụng;" & _
                                                        "tendangdieutri|H=Dạng điều trị JALDETRO|I=0|R|W=100|A=0|T=Danh sách dạng điều cấm sử dụng;", "", ""}

    ''' <summary>
    ''' This layout holds 14 column entries, starting with stt and ending with canhbaomua. Only
    ''' quyetdinh, canhbaothau and canhbaomua set V=1, and none sets V=0. Like the other arrays, it
    ''' has two trailing empty elements and a leading semicolon.
    ''' </summary>
    Private sDinhDangttthau_() As String = New String() {";stt|H=STT|I=0|R|W=70|Z|A=0|T=STT;" & _
                                                        "maview|H=Mã số|I=0|R|W=100|Z|A=0|T=Mã số;" & _
                                                        "TT10|H=Mã TT20|I=0|R|W=100|Z|A=0|T=Mã số TT20;" & _
                                                        "tenhh|H=Tên thuốc-Vật tư|I=0|R|W=200|Z|A=0|T=Tên thuốc/Vật tư/Hóa chất;" & _
                                                        "tenhoatchat|H=Hoạt chất|I=0|R|W=100|A=0;" & _
                                                        "tendonvitinh|H=ĐVT|I=0|R|W=80|A=0|T=Đơn vị tính;" & _
                                                        "tenduongdung|H=Đường dùng|I=0|R|W=100|A=0;" & _
                                                        "dinhmucthau|H=SL Trúng thầu|I=0|F=###,###,##0.##|R|W=80|A=64|T=SL Trúng thầu;" & _
                                                        "dinhmuccon|H=SL Thầu còn lại|I=0|F=###,###,##0.##|R|W=80|A=64|T=SL Thầu còn lại;" & _
                                                        "tonkho|H=Tồn kho|I=0|R|W=80|A=64|F=###,###,##0.##|T=Số lượng còn trong kho;" & _
                                                        "soluongxuat|H=SL Sử dụng/Kỳ|I=0|F=###,###,##0.##|R|W=80|A=64|T=SL Sử dụng/Kỳ;" & _
                                                        "quyetdinh|H=Số QĐ|I=0|R|W=100|A=0|V=1|T=Số quyết định;" & _
                                                        "canhbaothau|H=Cảnh báo thầu|I=0|R|W=100|A=0|V=1|T=Cảnh báo thầu (ngày);" & _
                                                        "canhbaomua|H=Cảnh báo gọi hàng|I=0|R|W=100|A=0|V=1|T=Cảnh báo gọi hàng (ngày);", "", ""}

    ''' <summary>
    ''' This array matches sDinhDangCTTon_ entry for entry except for four V= settings, which are
    ''' swapped. Here losx and handung have V=0, and dake and tonke have V=1. A change to any shared
    ''' column, such as its header or width, has to be made in both arrays to keep them in step.
    ''' </summary>
    Private sDinhDangCTTonKhongHienLoHan_() As String = New String() {";maview|H=Mã số|I=0|R|W=100|Z|A=0|T=Mã số;" & _
                                                        "tenhh|H=Tên thuốc-Vật tư|I=0|R|W=200|Z|A=0|T=Tên thuốc/Vật tư/Hóa chất;" & _
                                                        "tenhoatchat|H=Hoạt chất|I=0|R|W=100|A=0;" & _
                                                        "tendonvitinh|H=ĐVT|I=0|R|W=80|A=0|T=Đơn vị tính;" & _
                                                        "dongianhap|H=Giá nhập|I=0|F=###,###,##0.##|R|W=80|A=64|T=Đơn giá nhập;" & _
                                                        "dongia|H=Giá xuất|I=0|F=###,###,##0.##|R|W=80|A=64|T=Đơn giá xuất cho bệnh nhân;" & _
                                                        "tonkho|H=Tồn kho|I=0|R|W=80|A=64|F=###,###,##0.##|T=Số lượng còn trong kho;" & _
                                                        "losx|H=Lô SX|I=0|R|W=100|A=0|V=0|T=Số lô sản xuất;" & _
                                                        "handung|H=HSD|I=0|V=0|F=dd/MM/yyyy|R|W=85|A=32|T=Hạn sử dụng;" & _
                                                        "dake|H=Đã kê|I=0|F=###,###,##0.##|V=1|R|W=80|A=64|T=Số lượng đã kê chưa lĩnh;" & _
                                                        "tonke|H=Tồn kê|I=0|F=###,###,##0.##|V=1|R|W=80|A=64|T=Số lượng còn có thể kê sử dụng;" & _
                                                        "quyetdinh|H=Quyết định|I=0|R|W=100|A=0|T=Số quyết định thầu;" & _
                                                        "sodangky|H=Số đăng ký|I=0|R|W=100|A=0|T=Số đăng ký;" & _
                                                        "nuocsanxuat|H=Nước SX|I=0|R|W=100|A=0|T=Nước sản xuất;" & _
                                                        "hangsanxuat|H=Hãng sản xuất|I=0|R|W=100|A=0|T=Hãng sản xuất;" & _
                                                        "tennhacungcap|H=Nhà cc|I=0|R|W=100|A=0|T=Nhà cung cấp;" & _
                                                        "tyle|H=Tỷ lệ|I=0|F=###,###,##0.##|R|W=80|A=0|T=Tỷ lệ % BHYT thanh toán;" & _
                                                        "camkhoxuat|H=dgvccamkhoxuat|I=0|V=0|R|W=5|A=0;" & _
                                                        "camkhoaxuat|H=Khoa JALDETRO|I=0|V=0|R|W=100|A=0|T=Danh sách khoa bị cấm sử dụng;" & _
                                                        "camphongxuat|H=Phòng JALDETRO|I=0|V=0|R|W=100|A=0|T=Danh sách phòng bị cấm sử dụng;" & _
                                                        "xemcanhan|H=dgvcxemcanhan|I=0|V=0|R|W=5|A=0;" & _
                                                        "soluongcoso|H=Cơ số|I=0|F=###,###,##0.##|R|W=80|A=0|T=Cơ số tủ trực;" & _
                                                        "tenkhoacamkhoaxuat|H=Khoa JALDETRO|I=0|R|W=100|A=0|T=Danh sách khoa bị cấm sử dụng;" & _
                                                        "tenphongcamphongxuat|H=Phòng JALDETRO|I=0|R|W=100|A=0|T=Danh sách phòng bị cấm sử dụng;" & _
                                                        "tendangdieutri|H=Dạng điều trị JALDETRO|I=0|R|W=100|A=0|T=Danh sách dạng điều cấm sử dụng;", "", ""}
    Private scolchitietton As String = ""
    ''' <summary>
    ''' This starts at -1, a value that no zero-based row index can take.
    ''' </summary>
    Private irowformatting As Integer = -1
    ''' <summary>
    ''' The ConnectData object is created when the form object is constructed, before New runs
    ''' InitializeComponent. Each form instance therefore owns its own copy rather than sharing one.
    ''' </summary>
    Private cLayDLTon As ConnectData = New ConnectData
    ''' <summary>
    ''' At class level, Dim declares a Private field, so this has the same access as its neighbours.
    ''' It starts False.
    ''' </summary>
    Dim bVanPhongPham As Boolean = False
    Private sIcout As Integer = 0

    ''' <summary>
    ''' InitializeComponent creates and places the designer controls. Code that reads a control
    ''' before this call would find it Nothing.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if freeing the component container
        ' throws, so the base form always releases its own resources.
        Try
            ' The container is only disposed when disposing is True, meaning the call came through
            ' Dispose() rather than the finalizer. The IsNot Nothing check covers the case where
            ' no designer components were created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' The same disposing value is passed to the base class, so it follows the same path of
            ' freeing managed resources or skipping that step.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

End Class
