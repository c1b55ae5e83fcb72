''' <summary>
''' Stored procedure names, each equal to its property name (shared settable properties, as in the other parts).
''' </summary>
Friend Class ProcNames
    Public Shared Property spgetdmlydotc As String = "spgetdmlydotc"
    Public Shared Property spgetdmphong As String = "spgetdmphong"
    Public Shared Property spgetdmnhanvienthuchi As String = "spgetdmnhanvienthuchi"
    Public Shared Property spgetdscathuchidakhoa As String = "spgetdscathuchidakhoa"
    Public Shared Property spgetdsphieuthuchi As String = "spgetdsphieuthuchi"
    Public Shared Property spgetdsphthuchidakhoaca As String = "spgetdsphthuchidakhoaca"
    Public Shared Property spgetallprocparams As String = "spgetallprocparams"
    Public Shared Property spgetdscolchottonquy As String = "spgetdscolchottonquy"
    Public Shared Property spgetdatachottonquy As String = "spgetdatachottonquy"
End Class
