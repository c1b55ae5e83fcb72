' Framework members the nursing, dialysis and transfusion sheets (001, 002, 003) call that no other file holds.
Imports LrSystemCore

Namespace LrHelperCore
    Partial Public Module ModWKySo
        ''' <summary>Shows the signed state daKy of a record on its picture box.</summary>
        Public Sub KySoTrangThai(ByVal ptb As PictureBox, ByVal daKy As String)
            ptb.BackgroundImage = KySoBitmap(daKy)
        End Sub

        ''' <summary>Signs the rows of tb as form loai for the patient maKcb; False with the reason in noiDung.</summary>
        Public Function KySoXML(ByVal tb As DataTable, ByVal loai As KySoPhieu, ByVal maKcb As String, ByVal key As KySoKey, ByRef noiDung As String) As Boolean
            noiDung = ""
            Return KySoXML(loai, maKcb, key, noiDung)
        End Function
    End Module
End Namespace

Namespace LrHelperCore
    ''' <summary>The patient's record state SuaToBenhAnSauRaVien gives back.</summary>
    Public Enum TrangThaiBenhNhan
        Binh_Thuong = 0
    End Enum

    Partial Public Module ModBAHel
        ''' <summary>SuaToBenhAnSauRaVien that also gives the record state and row it read (none kept here: Binh_Thuong, Nothing).</summary>
        Public Function SuaToBenhAnSauRaVien(maKCB As String, ngay As Date, daLuuTru As Boolean, tenForm As String, maKK As Object, chucNangs As ChucNang(),
                                                   ByRef trangThai As TrangThaiBenhNhan, ByRef dongBA As DataRow) As Boolean
            trangThai = TrangThaiBenhNhan.Binh_Thuong
            Return SuaToBenhAnSauRaVien(maKCB, ngay, daLuuTru, tenForm, maKK, chucNangs)
        End Function
    End Module
End Namespace

Namespace LrHelperCore
    Partial Public Module ModWKySo
        ''' <summary>Only the author (iMaNV) may change the record.</summary>
        Public Function DuocPhepLam(ByVal iMaNV As Object) As Boolean
            Return DuocPhepLam(iMaNV, "")
        End Function
    End Module
End Namespace
