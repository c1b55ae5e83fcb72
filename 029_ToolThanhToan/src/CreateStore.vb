Imports LrSystemCore

Public Class CreateStore

    ''' <summary>
    ''' Store spxoadonngoaitruchuaduyet
    ''' </summary>
    Public Function Store_spxoadonngoaitruchuaduyet_6_3_0_0() As String
        ' When the flag is set, an empty JSON array is returned instead of the procedure update
        ' data.
        If ModStructure.FlgIgnoreUpdateGiap Then
            Return ModSolvoNix.JsonSerializeObject(New Object() {})
        Else
            Return ModStructure.GetProcUpdateData("spxoadonngoaitruchuaduyet", "6.3.0.0")
        End If
    End Function

End Class
