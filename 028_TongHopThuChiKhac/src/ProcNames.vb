''' <summary>
''' Stored procedure names, each equal to its property name (shared settable properties, as in the other parts).
''' </summary>
Friend Class ProcNames
    Public Shared Property spgetdmnhanvienthuchikhac As String = "spgetdmnhanvienthuchikhac"
    Public Shared Property spgetdscathuchikhacdakhoa As String = "spgetdscathuchikhacdakhoa"
    Public Shared Property spgetdsphieuthuchikhac As String = "spgetdsphieuthuchikhac"
    Public Shared Property spgetdsphthuchikhacdakhoaca As String = "spgetdsphthuchikhacdakhoaca"
End Class
