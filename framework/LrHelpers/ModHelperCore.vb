Imports LrSystemCore

Namespace LrHelperCore

    ''' <summary>
    ''' The helpers the screens call without a module name (only Imports LrHelperCore); each forwards
    ''' to the helper class that holds it.
    ''' </summary>
    Public Module ModHelperCore
        ''' <summary>
        ''' Built as "manv|full name|dd/MM/yyyy HH:mm:ss|machine name" from the local clock, not the
        ''' server time of ModLinhHel.Now.
        ''' </summary>
        Public Function AiLam() As String
            Return ModJalnolioHel.AiLam()
        End Function

        ''' <summary>
        ''' Each entry split on ";" loses its first field (the user id) and joins the rest with " -
        ''' ", one entry per line: "5|x|y" gives "x - y".
        ''' </summary>
        Public Function LayAiLam(ByVal s As String) As String
            Return ModJalnolioHel.LayAiLam(s)
        End Function

        Public Sub ShowAiLam(ByVal s As String)
            ModJalnolioHel.ShowAiLam(s)
        End Sub

        ''' <summary>
        ''' When db is Nothing the working connection is used; with no connection the result is
        ''' False and no row is written.
        ''' </summary>
        Public Function LuuVetNguoiDungDb(ByVal db As ConnectData, luuVet As DuLieuLV, Optional diengiai As String = "",
                                          Optional tenMenu As String = " ", Optional ByRef idLuuVet As Long = 0, Optional ByVal thucHien As String = "") As Boolean
            Return ModQuavoVia.LuuVetNguoiDungDb(db, luuVet, diengiai, tenMenu, idLuuVet, thucHien)
        End Function

        ''' <summary>
        ''' Same as LuuVetNguoiDungDb with db Nothing.
        ''' </summary>
        Public Function LuuVetNguoiDung(luuVet As DuLieuLV, Optional diengiai As String = "", Optional tenMenu As String = " ",
                                        Optional ByRef idLuuVet As Long = 0, Optional ByVal thucHien As String = "") As Boolean
            Return ModQuavoVia.LuuVetNguoiDung(luuVet, diengiai, tenMenu, idLuuVet, thucHien)
        End Function

        ''' <summary>
        ''' Gives 1 when thanhtoanrv holds a row for maKCB, otherwise 2 when kiemTraRaVien is set
        ''' and discharge is registered, otherwise 0; any nonzero result shows message 90580 when
        ''' hienThongBao is set.
        ''' </summary>
        Public Function TrangThai(maKCB As String, Optional maDoiTuong As Object = Nothing, Optional hienThongBao As Boolean = True, Optional kiemTraRaVien As Boolean = False,
                                  Optional loai As Integer = 0, Optional ByRef msg As String = Nothing) As Integer
            Return ModJalnolioHel.TrangThai(maKCB, maDoiTuong, hienThongBao, kiemTraRaVien, loai, msg)
        End Function

        Public Function NgoaiGio(ngay As Date, Optional maKK As String = "") As Boolean
            Return ModDorrolioHel.NgoaiGio(ngay, maKK)
        End Function
    End Module

End Namespace
