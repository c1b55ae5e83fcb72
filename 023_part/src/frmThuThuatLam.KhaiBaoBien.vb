' Declares a form's state fields and grid format strings, along with its constructor and disposal.
' Boolean flags and string or number fields start at fixed defaults, and the format arrays are set
' as field initializers. Each format array holds its column list in element 0 and, where present,
' "[$]"-separated lookup entries in element 1.
Imports ObraVan.CommonComponents.LrConstant
Imports ObraVan.LrEnums.LrLabelEnums
Imports ObraVan.LrEnums.LrCaiDatHeThongEnums
Imports ObraVan.LrEnums.LrThuThuatLamEnums
Imports ObraVan.LrEnums
Imports ObraVan.CommonComponents
Imports ObraVan.LrThietLap.LrThietLap
Imports ObraVan.LrQuyen.LrQuyen
Imports ObraVan.LrHelpers.LrPhim


Imports ObraVan.LrHelpers.LrLuoi
Imports ObraVan.LrHelpers.LrNgay
Imports ObraVan.LrPhieuKham.LrPhieuKham
Imports ObraVan.LrSystem
Imports ObraVan.LrSystem30
Imports ObraVan.LrHelpers

Partial Public Class frmThuThuatLam
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Private bDangNap_ As Boolean = True
    ''' <summary>
    ''' bDangNap_ alone starts True; this flag and the three after it start False.
    ''' </summary>
    Private bThem_ As Boolean = False
    Private bSua_ As Boolean = False
    Private bThemCT_ As Boolean = False
    Private bSuaCT_ As Boolean = False
    Private sCT As String = ""
    Private sMaKcb_ As String = ""
    Private sHoTen_ As String = ""
    Private sDangDieuTri_ As String = ""
    ''' <summary>
    ''' iMaPhauThuat_ is a Long starting at 0, while sMaPhauThuat_ below is a String starting empty.
    ''' </summary>
    Private iMaPhauThuat_ As Long = 0
    Private iDong_ As Integer = 0
    Private sMaPhauThuat_ As String = ""
    'Dùng để chuẩn bị dữ liệu
    ''' <summary>
    ''' Each string is a ";"-separated list of grid columns, each written as "field|key=value...".
    ''' Element 0 holds the columns; elements 1 and 2 are empty here, so this patient grid gets no
    ''' lookup entries.
    ''' </summary>
    Private sDinhDangBN_ As String() = {";makcb|H=Mã KCB|I=0|W=80|A=32;hoten|H=Họ và tên|I=0|W=150|A=0;tuoi|H=Tuổi|I=0|W=50|A=0;tenphai|H=GT|I=0|W=40|A=32|T=Giới tính;", "", ""}
    ''' <summary>
    ''' This array has ten columns and empty elements 1 and 2, so it has no lookup entries. Every
    ''' column except chon carries the R key, and only ngay carries S. Three columns share the
    ''' format F=dd/MM/yyyy HH:mm.
    ''' </summary>
    Private sDinhDangTT_ As String() = {";chon|H= |I=0|W=30|A=32;ngay|H=Ngày|I=0|F=dd/MM/yyyy HH:mm|R|W=115|S|A=32;sophieu|H=Số phiếu|I=0|R|W=90|A=32;tendichvu|H=Dịch vụ|I=0|R|W=300|A=0;ngaybatdaumo|H=Ngày bắt đầu|I=0|F=dd/MM/yyyy HH:mm|R|W=115|A=32;ngayketthucmo|H=Ngày kết thúc|I=0|F=dd/MM/yyyy HH:mm|R|W=115|A=32;nguoithuchien|H=Người TH|I=0|R|W=200|A=0|T=Người thực hiện;sothe|H=Số thẻ|I=0|R|W=130|A=0;diachi|H=Địa chỉ|I=0|R|W=300|A=0;ghichu|H=Ghi chú|I=0|R|W=150|A=0;", "", ""}

    ''' <summary>
    ''' Element 1 holds two entries ended by "[$]". Each starts with a field name and "[@]", then
    ''' "[|]key[:]value" pairs. Both entries read spgetdmbenh and fill the same five fields,
    ''' differing only in LrCotTimKiem (mabenh versus tenbenh). Only tenbenh adds LrCotTimKiemEn.
    ''' The last three columns, with V=0 and W=5, receive those extra fields.
    ''' </summary>
    Private sDinhDangTM_ As String() = {";mabenh|H=Mã bệnh|I=7|W=100|A=0;tenbenh|H=Tên bệnh|I=7|W=FILL|A=0;sudungnoingoai|H= |I=0|V=0|R|W=5|A=0;chikebenhkemtheo|H= |I=0|V=0|R|W=5|A=0;khoanoisudung|H= |I=0|V=0|R|W=5|A=0;", "mabenh[@][|]LrCauLenhNguon[:]spgetdmbenh[|]LrCotTimKiem[:]mabenh[|]LrDinhDangTieuDe[:]mabenh|H=Mã bệnh|W=80;tenbenh|H=Tên bệnh|W=FILL[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmbenh[|]LrTenDieuKhien[:]dgvcmabenh,dgvctenbenh[|]LrTenTruongDuLieu[:]mabenh,tenbenh,sudungnoingoai,chikebenhkemtheo,khoanoisudung[$]tenbenh[@][|]LrCauLenhNguon[:]spgetdmbenh[|]LrCotTimKiem[:]tenbenh[|]LrCotTimKiemEn[:]tenbenh[|]LrDinhDangTieuDe[:]mabenh|H=Mã bệnh|W=80;tenbenh|H=Tên bệnh|W=FILL[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmbenh[|]LrTenDieuKhien[:]dgvcmabenh,dgvctenbenh[|]LrTenTruongDuLieu[:]mabenh,tenbenh,sudungnoingoai,chikebenhkemtheo,khoanoisudung[$]", ""}
    ''' <summary>
    ''' This string is identical to sDinhDangTM_ character for character, so an edit to one leaves
    ''' the two grids different unless it is copied.
    ''' </summary>
    Private sDinhDangSM_ As String() = {";mabenh|H=Mã bệnh|I=7|W=100|A=0;tenbenh|H=Tên bệnh|I=7|W=FILL|A=0;sudungnoingoai|H= |I=0|V=0|R|W=5|A=0;chikebenhkemtheo|H= |I=0|V=0|R|W=5|A=0;khoanoisudung|H= |I=0|V=0|R|W=5|A=0;", "mabenh[@][|]LrCauLenhNguon[:]spgetdmbenh[|]LrCotTimKiem[:]mabenh[|]LrDinhDangTieuDe[:]mabenh|H=Mã bệnh|W=80;tenbenh|H=Tên bệnh|W=FILL[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmbenh[|]LrTenDieuKhien[:]dgvcmabenh,dgvctenbenh[|]LrTenTruongDuLieu[:]mabenh,tenbenh,sudungnoingoai,chikebenhkemtheo,khoanoisudung[$]tenbenh[@][|]LrCauLenhNguon[:]spgetdmbenh[|]LrCotTimKiem[:]tenbenh[|]LrCotTimKiemEn[:]tenbenh[|]LrDinhDangTieuDe[:]mabenh|H=Mã bệnh|W=80;tenbenh|H=Tên bệnh|W=FILL[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmbenh[|]LrTenDieuKhien[:]dgvcmabenh,dgvctenbenh[|]LrTenTruongDuLieu[:]mabenh,tenbenh,sudungnoingoai,chikebenhkemtheo,khoanoisudung[$]", ""}
    ''' <summary>
    ''' Element 1 has three lookup entries. The entries for manv and tennv read
    ''' spgetdmnhanvientienich, name nghiviec under LrCotJaldetro, and list tenthuchien under
    ''' LrTenTruongDungLai. The tenthuchien entry reads spgetdmptthuchien and fills mathuchien,
    ''' tenthuchien, batbuoc and camtrung, which match the V=0 columns in element 0.
    ''' </summary>
    Private sDinhDangTH_ As String() = {";manv|H=Mã NV|I=7|W=55|A=32;tennv|H=Tên nhân viên|I=7|D|W=FILL|A=0;tenphai|H=GT|I=0|R|W=40|A=32;tenthuchien|H=Thực hiện|I=7|W=120|A=0;tyle|H=TL|I=1|W=35|A=32|T=Tỷ lệ;mathuchien|I=0|V=0|R|W=5|A=0;batbuoc|I=0|V=0|R|W=5|A=0;camtrung|I=0|V=0|R|W=5|A=0;", "manv[@][|]LrCauLenhNguon[:]spgetdmnhanvientienich[|]LrCotJaldetro[:]nghiviec[|]LrCotTimKiem[:]manv[|]LrDinhDangTieuDe[:]manv|H=Mã NV|W=55|A=32;tennv|H=Tên nhân viên|W=FILL;tenphai|H=GT|W=40;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmnhanvien[|]LrTenDieuKhien[:]dgvcmanv,dgvctennv,dgvctenphai[|]LrTenTruongDuLieu[:]manv,tennv,tenphai[|]LrTenTruongDungLai[:]tenthuchien[$]tennv[@][|]LrCauLenhNguon[:]spgetdmnhanvientienich[|]LrCotJaldetro[:]nghiviec[|]LrCotTimKiem[:]tennv[|]LrCotTimKiemEn[:]tennv[|]LrDinhDangTieuDe[:]manv|H=Mã NV|W=55|A=32;tennv|H=Tên nhân viên|W=FILL;tenphai|H=GT|W=40;[|]LrHienTieuDe[:]1[|]LrNhieuDieuKhien[:]1[|]LrTenBang[:]dmnhanvien[|]LrTenDieuKhien[:]dgvcmanv,dgvctennv,dgvctenphai[|]LrTenTruongDuLieu[:]manv,tennv,tenphai[|]LrTenTruongDungLai[:]tenthuchien[$]tenthuchien[@][|]LrCauLenhNguon[:]spgetdmptthuchien[|]LrCotTimKiem[:]mathuchien,tenthuchien[|]LrCotTimKiemEn[:]tenthuchien[|]LrDinhDangTieuDe[:]tenthuchien|H=Tên|W=FILL;[|]LrKichThuocLuoi[:]{Width=200, Height=133}[|]LrTenBang[:]dmptthuchien[|]LrTenTruongDuLieu[:]mathuchien,tenthuchien,batbuoc,camtrung[$]", ""}

    ''' <summary>
    ''' Field initializers run before this constructor body, so every format array is already set
    ''' when InitializeComponent executes.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            ' Managed components are released only on explicit disposal, and only when the
            ' designer created a container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' Placed in Finally, the base disposal still runs if components.Dispose throws.
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
