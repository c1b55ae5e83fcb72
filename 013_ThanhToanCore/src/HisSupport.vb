' Defines the contract a host must implement for the payment code to use host services: clock,
' user identity, number formats, settings, code generation, permissions and payment checks.
' HisHelper exposes a single instance of it statically. Only DB, MsgBox and IsAdmin have bodies;
' everything else is abstract.
Imports System.Windows.Forms
Imports CommonComponents

Public MustInherit Class HisSupport
    ''' <summary>
    ''' Nothing here means "use the shared connection from ThanhToanConfigs".
    ''' </summary>
    Protected _DB As IDatabaseAccess = Nothing
    Public Overridable Property DB As IDatabaseAccess
        Get
            ' The fallback is evaluated on each Get, so a DB never assigned follows later changes
            ' to ThanhToanConfigs.DbHelper.
            Return If(_DB, ThanhToanConfigs.DbHelper)
        End Get
        Set(value As IDatabaseAccess)
            ' Assigning Nothing brings back the shared-connection fallback.
            _DB = value
        End Set
    End Property

#Region "Paste from HIS, chỉnh cho đúng biên dịch"
    Public MustOverride ReadOnly Property Now As Date
    Public MustOverride ReadOnly Property sIdMay_ As String
    Public MustOverride ReadOnly Property iNguoiDungID_ As Integer
    Public MustOverride ReadOnly Property bTaiKhoanPhanMem_ As Boolean
    Public MustOverride ReadOnly Property bTaiKhoanQuanTri_ As Boolean
    Public MustOverride ReadOnly Property sMaCoSoKCB As String

    Public MustOverride ReadOnly Property iDinhDangGia_ As Integer
    Public MustOverride ReadOnly Property iDinhDangSoLuong_ As Integer
    Public MustOverride ReadOnly Property iDinhDangThanhTien_ As Integer
    Public MustOverride Function AiLam() As String
    Public MustOverride Function LayAiLam(ByVal aiLam As String) As String

    Public MustOverride Sub LuuVetNguoiDungDb(db As CommonComponents.IDatabaseAccess, luuVet As DuLieuLV, dienGiai As String, tenMenu As String)

    ''' <summary>
    ''' Returns Object; HisHelper converts the result implicitly to each property's type, so the
    ''' stored value must be convertible to it.
    ''' </summary>
    Public MustOverride Function LayThietLap(maThietLap As String) As Object
    Public MustOverride Function fSinhMaDb(db As CommonComponents.IDatabaseAccess, ByVal tableName As String, ByVal columnName As String, Optional ByVal chuoiNoiThem As String = "", Optional ByVal dieuKien As String = "", Optional ByVal dinhDang As String = "", Optional ByVal bonho As Boolean = False, Optional ByVal boxonglay As Boolean = False, Optional ByRef msgErr As String = "", Optional ByVal chuoiNoiThem1 As String = ""
) As String
    Public MustOverride Function CheckQuyen(ByVal loaiQuyen As LoaiQuyen, ByVal maQuyen As String, ByVal chucNang As ChucNang, Optional ByVal msg As String = "", Optional ByVal showMsg As Boolean = True, Optional ByVal sMaKk As String = "", Optional sMaPhong As String = "", Optional ByVal bRefreshCache As Boolean = True) As Boolean
    Public MustOverride Function CapNhatThanhToanCt(ByVal dtThanhToanCt As DataTable, ByVal maDoiTuong As Integer, Optional ByRef msg As String = "") As Boolean
    Public MustOverride Function DaKyTheoBenhNhan(ByVal oMakcb As String) As Boolean
    Public MustOverride Function KiemTraTraDoChua(ByVal makcb As String, Optional ByRef msg As String = "") As Boolean
    Public MustOverride Function KiemSoatTienPhongYC(ByVal makcb As String, ByRef sMsg As String) As Boolean
    Public MustOverride Function TuDongTaoKetThucKhamBenhDb(db As CommonComponents.IDatabaseAccess, makcb As String, ngayRaVien As Date, Optional ByRef msg As String = "", Optional khongKiemTra As Boolean = False, Optional manhanvienkham As Integer = -1) As Boolean
    Public Overridable Function MsgBox(Prompt As String, Title As String, Optional Buttons As MessageBoxButtons = MessageBoxButtons.OK, Optional Icon As MessageBoxIcon = MessageBoxIcon.Exclamation, Optional DefaultButton As MessageBoxDefaultButton = MessageBoxDefaultButton.Button1, Optional mButtonText() As String = Nothing, Optional TimerClose As Integer = 0) As DialogResult
        ' Only the prompt is logged. Title, buttons, icon, custom button text and timer are
        ' ignored, and the fixed OK result means any confirmation the caller asks for counts as
        ' accepted.
        CommonComponents.Logs.SaveLog(Prompt)
        Return DialogResult.OK
    End Function
    Public Overridable Function IsAdmin() As Boolean
        ' Either the software-account flag or the administrator-account flag alone is enough.
        Return bTaiKhoanPhanMem_ OrElse bTaiKhoanQuanTri_
    End Function

#End Region

End Class
