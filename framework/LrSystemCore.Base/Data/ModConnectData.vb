Imports System.Data.Common
Imports System.IO

Namespace LrSystemCore

    ''' <summary>The program's database connections and the codes generated in it.</summary>
    Partial Public Module ModConnectData
        ''' <summary>The working database.</summary>
        Public duLieuLamViec_ As ConnectData
        ''' <summary>The database the reports read (the same settings).</summary>
        Public duLieuBaoCao_ As ConnectData

        ''' <summary>
        ''' Reads the settings file (section "Establish Connection": Provider, Server, Database, User, Password, and the
        ''' session values named as the globals they fill: iNguoiDungID_, iMaNguoiDung_, sTenDangNhap_, sIdMay_,
        ''' bTaiKhoanQuanTri_, bTaiKhoanPhanMem_ (1/0), sMaCoSoKCB) and opens the program's connections. The start
        ''' calls it before any screen opens; an empty path keeps mIni_'s file (LrSystem30.ini beside the program).
        ''' </summary>
        Public Sub KhoiTaoKetNoi(Optional ByVal duongDanIni As String = "")
            If Not String.IsNullOrEmpty(duongDanIni) Then mIni_ = New clsIniFile(Path.GetFullPath(duongDanIni))
            Dim muc = clsIniFile.MucKetNoi
            Dim cs As New DbConnectionStringBuilder()
            cs("Data Source") = mIni_.ReadString("Server", "", muc)
            Dim db = mIni_.ReadString("Database", "", muc)
            If db <> "" Then cs("Initial Catalog") = db
            Dim user = mIni_.ReadString("User", "", muc)
            If user <> "" Then
                cs("User ID") = user
                cs("Password") = mIni_.ReadString("Password", "", muc)
            Else
                cs("Integrated Security") = True
            End If
            duLieuLamViec_ = New ConnectData(mIni_.ReadString("Provider", "", muc), cs.ConnectionString, db)
            duLieuBaoCao_ = duLieuLamViec_.Clone()
            ModThietLap.sMaCoSoKCB = mIni_.ReadString("sMaCoSoKCB", ModThietLap.sMaCoSoKCB, muc)
            ModSystem.iNguoiDungID_ = CInt(Val(mIni_.ReadString("iNguoiDungID_", CStr(ModSystem.iNguoiDungID_), muc)))
            ModSystem.iMaNguoiDung_ = CInt(Val(mIni_.ReadString("iMaNguoiDung_", CStr(ModSystem.iNguoiDungID_), muc)))
            ModSystem.sTenDangNhap_ = mIni_.ReadString("sTenDangNhap_", ModSystem.sTenDangNhap_, muc)
            ModSystem.sIdMay_ = mIni_.ReadString("sIdMay_", If(ModSystem.sIdMay_ = "", Environment.MachineName, ModSystem.sIdMay_), muc)
            ModSystem.bTaiKhoanQuanTri_ = LaCo(mIni_.ReadString("bTaiKhoanQuanTri_", "", muc))
            ModSystem.bTaiKhoanPhanMem_ = LaCo(mIni_.ReadString("bTaiKhoanPhanMem_", "", muc))
        End Sub

        ''' <summary>1 / True (any case) is on.</summary>
        Private Function LaCo(ByVal s As String) As Boolean
            Return s = "1" OrElse String.Equals(s, "True", StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>The next code of tableName.columnName in the working database (see fSinhMaDb).</summary>
        Public Function fSinhMa(ByVal tableName As String, ByVal columnName As String, Optional ByVal chuoiNoiThem As String = "", Optional ByVal dieuKien As String = "",
                                Optional ByVal dinhDang As String = "", Optional ByVal bonho As Boolean = False, Optional ByVal boxonglay As Boolean = False,
                                Optional ByRef msgErr As String = "", Optional ByVal chuoiNoiThem1 As String = "") As String
            Return fSinhMaDb(duLieuLamViec_, tableName, columnName, chuoiNoiThem, dieuKien, dinhDang, bonho, boxonglay, msgErr, chuoiNoiThem1)
        End Function

        ''' <summary>
        ''' The next code of tableName.columnName: chuoiNoiThem (prefix) &amp; the next number, formatted by dinhDang,
        ''' &amp; chuoiNoiThem1 (suffix); numbers are counted per dieuKien (the filter). bonho drops the kept count, so
        ''' counting restarts after the largest number the column holds. An error gives "" and msgErr.
        ''' </summary>
        Public Function fSinhMaDb(ByVal db As CommonComponents.IDatabaseAccess, ByVal tableName As String, ByVal columnName As String, Optional ByVal chuoiNoiThem As String = "",
                                  Optional ByVal dieuKien As String = "", Optional ByVal dinhDang As String = "", Optional ByVal bonho As Boolean = False,
                                  Optional ByVal boxonglay As Boolean = False, Optional ByRef msgErr As String = "", Optional ByVal chuoiNoiThem1 As String = "") As String
            Dim cd = If(TryCast(db, ConnectData), duLieuLamViec_)
            Return cd.SinhMa(tableName, columnName, If(chuoiNoiThem, ""), If(dieuKien, ""), dinhDang, bonho, If(chuoiNoiThem1, ""), msgErr)
        End Function
    End Module

End Namespace
