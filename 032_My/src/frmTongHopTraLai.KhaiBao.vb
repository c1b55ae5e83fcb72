' Declares the form's shared fields and three column-layout arrays for its grids, which other
' parts of this partial class read and update. The constructor builds the designer controls, and
' Dispose releases them.
Imports LrEnums
Partial Public Class frmTongHopTraLai
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim msg As String = ""
    Dim makcb As String = ""
    Dim TrangThaiTraNo As Boolean = False

    ''' <summary>
    ''' Each layout array holds three strings. The first is a semicolon-separated column list: each
    ''' entry is a field name followed by pipe-separated settings, such as W= for width and F= for a
    ''' .NET format pattern. The second is empty. The third is a JSON rule keyed by column name that
    ''' applies a row colour rule when bkhoacapphat equals '1'.
    ''' </summary>
    Dim sDinhDangdtgDaTHDSPhieu_() As String = {";matralaith|H=dgvcmatralaith|I=0|V=0|R|W=100|A=0;" _
                                             & "bchon|H=dgvcbchon|I=0|W=40|A=32;" _
                                             & "bkhoa|H=Khóa|I=0|R|W=50|A=32|T=Khóa hủy (Dược đã khóa duyệt);" _
                                             & "sophieu|H=Số phiếu|I=0|R|W=95|A=0|T=Số phiếu tổng hợp;" _
                                             & "tennv|H=Tên người TH|I=0|R|W=160|A=0|T=Tên người tổng hợp;" _
                                             & "tenkk|H=Khoa trả|I=0|V=0|R|W=180|A=0;" _
                                             & "ngaylap|H=Ngày TH|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=0|T=Ngày tổng hợp;" _
                                             & "makk|H=Mã khoa|I=0|V=0|R|W=180|A=0;" _
                                             & "ngayduyet|H=Ngày Duyệt|I=0|F=dd/MM/yyyy HH:mm|R|W=110|A=0|T=Ngày duyệt;" _
                                             & "tennguoinhan|H=Người nhận|I=0|R|W=130|A=0;" _
                                             & "bkhoacapphat|I=0|V=0|R|W=-1|A=0;", "", "bkhoacapphat[@]{""TenCot"":""bkhoacapphat"",""ThietLap"":[{""ApDungCaCot"":false,""ApDungCaDong"":true,""BieuThuc"":""{0} = '1'"",""CotSoSanh"":""bkhoacapphat"",""MauChu"":-65536,""MauNen"":-256}]}[$]"}

    ''' <summary>
    ''' Has the same shape as the list layout but has no colour rule. The pattern ###,###,##0.#####
    ''' adds group separators and shows up to five decimals, so 1234.5 displays as "1,234.5". The
    ''' ngayduyet column is shown to the minute.
    ''' </summary>
    Dim sDinhDangCTPhieu_() As String = {";matralaict|V=0|R|H=matralaict|W=100;" _
                                         & "maview|V=1|R|H=Mã HH|W=100|T=Mã thuốc - vật tư;" _
                                         & "tenhh|V=1|R|H=Tên thuốc vật tư|W=150;" _
                                         & "soluong|V=1|R|H=Số lượng|W=100|F=###,###,##0.#####|A=64|T=Số lượng;" _
                                         & "dongia|V=1|R|H=Đơn giá|W=100|F=###,###,##0.#####|A=64|T=Đơn giá;" _
                                         & "thanhtien|V=1|R|H=Thành tiền|W=100|F=###,###,##0.#####|A=64;" _
                                         & "tendonnguyen|V=1|R|H=Tên đơn nguyên|W=150;" _
                                         & "tendonvitinh|V=1|R|H=ĐVT|W=80;" _
                                         & "ngayduyet|V=1|R|H=Ngày duyệt|W=110|F=dd/MM/yyyy HH:mm|A=32;" _
                                         & "tenkk|V=1|R|H=Khoa xuất|W=100;" _
                                         & "tenkkxuat|V=1|R|H=Kho xuất|W=100;" _
                                         & "sophieulinh|V=1|R|H=Phiếu lĩnh|W=100|T=Số phiếu lĩnh;", "", ""}

    ''' <summary>
    ''' Repeats the first five visible columns of the detail layout, from maview through thanhtien,
    ''' and leaves out matralaict and the date, department and slip columns.
    ''' </summary>
    Dim sDinhDangTH_() As String = {";maview|V=1|R|H=Mã HH|W=100|T=Mã thuốc - vật tư;" _
                                    & "tenhh|V=1|R|H=Tên thuốc vật tư|W=150;" _
                                    & "soluong|V=1|R|H=Số lượng|W=100|F=###,###,##0.#####|A=64|T=Số lượng;" _
                                    & "dongia|V=1|R|H=Đơn giá|W=100|F=###,###,##0.#####|A=64|T=Đơn giá;" _
                                    & "thanhtien|V=1|R|H=Thành tiền|W=100|F=###,###,##0.#####|A=64;", "", ""}

    Dim duocDuyet_ As Boolean = False
    Dim DangNapForm As Boolean = False
    Dim TenMauIn As String = ""
    Dim bTimKiem As Boolean = False
    Dim suaPhanDu As Boolean = False
    Dim i As Integer = 1
    Dim dsmatralaith As String = ""

    ''' <summary>
    ''' InitializeComponent must run before any other code touches the form's controls.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs base cleanup even if disposing the component container throws.
        Try
            ' When disposing is False, Dispose is running from finalization, so managed components
            ' are left alone. components stays Nothing when no designer components were added.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
