' Declares the state for the form's monitoring-sheet screen: mode flags, a permission name and a
' settings-section name, and delimited format strings for its grids and lookups. It also exposes
' four identifier properties and builds the form through the designer. The constructor fills three
' of these properties. Every format array has three elements: column specs, then per-column lookup
' settings, then per-column display rules.
#Region "Imports"

Imports LrPhieuKham.clsBien
Imports LrSystem.Database
Imports LrSystem.Validation
Imports LrSystem.Windows.Forms
Imports LrSystem.Reflection
Imports LrSystem.Utilities

#End Region

Partial Public Class frmPhieuTheoDoiCNS
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

#Region "Khai báo"

    ''' <summary>
    ''' bDangNap_ starts True, while the four flags after it start False.
    ''' </summary>
    Private bDangNap_ As Boolean = True
    Private bThem_ As Boolean = False
    Private bSua_ As Boolean = False
    Private bThemCT_ As Boolean = False
    Private bSuaCT_ As Boolean = False
    ''' <summary>
    ''' Permission name and settings section are separate fields, though both hold the same text.
    ''' </summary>
    Private sTenQuyen_ As String = "PhieuTheoDoiCNS"
    Private sSection_ As String = "PhieuTheoDoiCNS"

    Private sCMDieuDuong_ As String = "8"
    Private sMaKK_ As String = ""
    Private iMaTheoDoi_ As Long = 0

    Private sQuyUocMacDinh As String = ""

    ''' <summary>
    ''' Element 0 is a semicolon list of "field|key=value" column specs. Its leading ";" makes the
    ''' first split entry empty. Elements 1 and 2 are empty, so this grid has no lookups or display
    ''' rules.
    ''' </summary>
    Private sDinhDangDS_() As String = {"" _
        & ";" _
        & "ngay|H=Ngày giờ|I=0|F=dd/MM/yyyy HH:mm|W=115|A=32;" _
        & "mach|H=Mạch|I=0|W=50|A=64;" _
        & "nhietdo|H=Nhiệt độ|I=0|F=##.0|W=65|A=64;" _
        & "huyetap|H=Huyết áp|I=0|W=70|A=0;" _
        & "cannang|H=Cân nặng|I=0|F=###.#0|W=75|A=64;" _
        & "nhiptho|H=Nhịp thở|I=0|F=###.##|W=65|A=64;" _
        & "c4|H=C4|I=0|W=100|A=0;" _
        & "c5|H=C5|I=0|W=100|A=0;" _
        & "daky_tongcong|H=ĐK|I=0|W=40|A=32|T=Đã ký;" _
        & "", _
        "", _
        ""}

    ''' <summary>
    ''' Element 1 holds one block per column, ended by "[$]". Each block is the column name, then
    ''' "[@]", then "[|]key[:]value" settings. The tenghichu and ghichu blocks share their source
    ''' command and target fields, so a pick from either column fills the same maghichu, tenghichu
    ''' and ghichu fields. The "{0}" in a source command makes it a format template, not a command
    ''' that can run as written.
    ''' </summary>
    Private sDinhDangTD_() As String = {"" _
        & ";" _
        & "matheodoi|H=Mã theo dõi|I=0|V=0|W=100|A=0;" _
        & "maghichu|H=Mã ghi chú|I=0|V=0|W=100|A=0;" _
        & "manhomtheodoi|H=Nhóm|I=0|V=0|W=100|A=0;" _
        & "tennhomtheodoi|H=Nhóm|I=7|W=100|A=0;" _
        & "tenghichu|H=Ghi chú|I=7|W=FILL|A=0;" _
        & "ghichu|H=Nội dung|I=0|W=100|A=0;" _
        & "", _
        "tennhomtheodoi[@]" _
        & "[|]LrCauLenhNguon[:]select * from dbo.cnsdmnhomtheodoi" _
        & "[|]LrCotJaldetro[:]jaldetro" _
        & "[|]LrCotTimKiem[:]manhomtheodoi,tennhomtheodoi" _
        & "[|]LrDinhDangTieuDe[:]tennhomtheodoi|H=Tên|W=FILL;manhomtheodoi|H=Mã|W=30|A=32;" _
        & "[|]LrTenBang[:]dbo.cnsdmnhomtheodoi" _
        & "[|]LrTenTruongDuLieu[:]manhomtheodoi,tennhomtheodoi[$]" _
        & "tenghichu[@]" _
        & "[|]LrCauLenhNguon[:]spgettheodoicnsghichu {0}, @kieu = 1" _
        & "[|]LrCotJaldetro[:]jaldetro" _
        & "[|]LrCotTimKiem[:]maghichu,tenghichu" _
        & "[|]LrCotTimKiemEn[:]tenghichu" _
        & "[|]LrDinhDangTieuDe[:]tenghichu|W=FILL;ghichu|H=Mã|W=30|A=32;" _
        & "[|]LrKichThuocLuoi[:]{Width=250, Height=133}" _
        & "[|]LrNhieuDieuKhien[:]1" _
        & "[|]LrTenBang[:]theodoicnsghichu" _
        & "[|]LrTenDieuKhien[:]dgvcmaghichu,dgvctenghichu" _
        & "[|]LrTenTruongDuLieu[:]maghichu,tenghichu,ghichu" _
        & "[|]LrTenTruongGoc[:]maghichu,tenghichu,ghichu[$]" _
        & "ghichu[@]" _
        & "[|]LrCauLenhNguon[:]spgettheodoicnsghichu {0}, @kieu = 1" _
        & "[|]LrCotTimKiem[:]maghichu,tenghichu" _
        & "[|]LrCotTimKiemEn[:]tenghichu" _
        & "[|]LrDinhDangTieuDe[:]tenghichu|W=FILL;ghichu|H=Mã|W=30|A=32;" _
        & "[|]LrKichThuocLuoi[:]{Width=250, Height=133}" _
        & "[|]LrNhieuDieuKhien[:]1" _
        & "[|]LrTenBang[:]theodoicnsghichu" _
        & "[|]LrTenDieuKhien[:]dgvcmaghichu,dgvctenghichu" _
        & "[|]LrTenTruongDuLieu[:]maghichu,tenghichu,ghichu" _
        & "[|]LrTenTruongGoc[:]maghichu,tenghichu,ghichu[$]" _
        & "", _
        ""}

    ''' <summary>
    ''' maghichu carries an R flag, which the tenghichu spec lacks.
    ''' </summary>
    Private sDinhDangGC_() As String = {"" _
        & ";" _
        & "tenghichu|H=Tên ghi chú|I=0|W=FILL|A=0;" _
        & "maghichu|H=Mã ghi chú|I=0|R|W=100|A=64;" _
        & "", _
        "", _
        ""}

    ''' <summary>
    ''' makhaibaohd adds an S flag on top of R.
    ''' </summary>
    Private sDinhDangKBHD_() As String = {"" _
        & ";" _
        & "tenkhaibaohd|H=Tên hành động|I=0|W=FILL|A=0;" _
        & "makhaibaohd|H=Mã hành động|I=0|R|W=100|S|A=64;" _
        & "", _
        "", _
        ""}

    ''' <summary>
    ''' The lookup on tenkhaibaohd writes both makhaibaohd and tenkhaibaohd, so the visible name and
    ''' the hidden code stay paired.
    ''' </summary>
    Private sDinhDangHD_() As String = {"" _
        & ";" _
        & "matheodoi|H=Mã theo dõi|I=0|V=0|W=100|S|A=64;" _
        & "makhaibaohd|H=Mã hành động|I=0|V=0|W=100|S|A=64;" _
        & "tenkhaibaohd|H=Hành động|I=7|W=FILL|A=0;" _
        & "hanhdong|H=Nội dung|I=0|W=100|A=0;" _
        & "", _
        "tenkhaibaohd[@]" _
        & "[|]LrCauLenhNguon[:]spgettheodoicnskhaibaohd {0}" _
        & "[|]LrCotTimKiem[:]makhaibaohd,tenkhaibaohd" _
        & "[|]LrCotTimKiemEn[:]tenkhaibaohd" _
        & "[|]LrDinhDangTieuDe[:]tenkhaibaohd|W=FILL;" _
        & "[|]LrNhieuDieuKhien[:]1" _
        & "[|]LrTenBang[:]theodoicnskhaibaohd" _
        & "[|]LrTenDieuKhien[:]dgvmakhaibaohd,dgvtenkhaibaohd" _
        & "[|]LrTenTruongDuLieu[:]makhaibaohd,tenkhaibaohd[$]" _
        & "", _
        ""}

    ''' <summary>
    ''' Element 2 is JSON keyed by column name and ended by "[$]". The rule applies its colors to
    ''' the whole row ("ApDungCaDong": true) when the dasua value matches the expression "{0} = 1".
    ''' </summary>
    Private sDinhDangQU_() As String = {"" _
        & ";" _
        & "idmaquyuoc|H=dgvcidmaquyuoc|I=0|V=0|W=100|S|A=64;" _
        & "matheodoi|H=dgvcmatheodoi|I=0|V=0|W=100|S|A=64;" _
        & "maquyuoc|H=Mã|I=0|R|W=50|A=0;" _
        & "noidung|H=Nội dung|I=0|R|W=250|A=0;" _
        & "sapxep|H=dgvcsapxep|I=0|V=0|W=100|S|A=64;" _
        & "dasua|H=dgvcdasua|I=0|V=0|W=100|S|A=64;" _
        & "", _
        "", _
        "dasua[@]{""TenCot"":""dasua"",""ThietLap"":[{""ApDungCaCot"":false,""ApDungCaDong"":true,""BieuThuc"":""{0} = 1"",""CotSoSanh"":""dasua"",""MauChu"":-65536,""MauNen"":-1}]}[$]"}

    ''' <summary>
    ''' Both start at zero, before any paging or offset has been set.
    ''' </summary>
    Private iTrang_ As Integer = 0
    Private iBatDau_ As Integer = 0

#End Region

    ''' <summary>
    ''' Browsable(False) keeps these properties out of the designer's property grid. Their defaults
    ''' match the constructor's optional defaults, so New() with no arguments leaves them unchanged.
    ''' </summary>
    <System.ComponentModel.Category("Northwind Properties"), System.ComponentModel.Description("Mã khám chữa bệnh của bệnh nhân đang thao tác."), System.ComponentModel.Browsable(False)>
    Public Property LrMaKcb As String = ""
    <System.ComponentModel.Category("Northwind Properties"), System.ComponentModel.Description("Mã khám bệnh của bệnh nhân đang thao tác."), System.ComponentModel.Browsable(False)>
    Public Property LrMaKhamBenh As Long = 0
    <System.ComponentModel.Category("Northwind Properties"), System.ComponentModel.Description("Mã điều trị của bệnh nhân đang thao tác."), System.ComponentModel.Browsable(False)>
    Public Property LrMaDieuTri As Long = 0
    ''' <summary>
    ''' The constructor does not set LrMaDieuTriDN, so it stays 0 unless a caller assigns it.
    ''' </summary>
    <System.ComponentModel.Category("Northwind Properties"), System.ComponentModel.Description("Mã đơn nguyên điều trị của bệnh nhân đang thao tác."), System.ComponentModel.Browsable(False)>
    Public Property LrMaDieuTriDN As Long = 0

    ''' <summary>
    ''' Starts at -1 rather than 0.
    ''' </summary>
    Private iViTriDangSua As Integer = -1
    ''' <summary>
    ''' 1D is a Decimal literal, despite the integer-style prefix on the name.
    ''' </summary>
    Private iZoom As Decimal = 1D
    Private iRongAnh As Integer = 0
    Private iCaoAnh As Integer = 0
    Private bInNgang As Boolean = False

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs the base Dispose even if disposing the component container
        ' throws.
        Try
            ' components can be Nothing when the designer created no container, and managed parts
            ' are released only when disposing is True.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    ''' <summary>
    ''' Every parameter is optional, so callers can open the form without a patient and set the
    ''' properties later.
    ''' </summary>
    Public Sub New(Optional ByVal sMaKcb As String = "", Optional ByVal iMaKhamBenh As Long = 0, Optional ByVal iMaDieuTri As Long = 0)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        LrMaKcb = sMaKcb
        ' The assignments come after InitializeComponent, so they run once the designer controls
        ' exist.
        LrMaKhamBenh = iMaKhamBenh
        LrMaDieuTri = iMaDieuTri

    End Sub

End Class
