''' <summary>
''' Exposes five shared, writable name strings whose defaults equal their member names; reassigning
''' one changes it for every caller in the process.
''' </summary>
Public Class ProcNames

    Public Shared Property spgetdsbenhnhanxml As String = "spgetdsbenhnhanxml"
    Public Shared Property spgetdsbenhnhanmakcbxml As String = "spgetdsbenhnhanmakcbxml"
    Public Shared Property schktruochuyxuatxml As String = "schktruochuyxuatxml"
    Public Shared Property sphuyxuatxml As String = "sphuyxuatxml"
    Public Shared Property spgetdmnhanvientienich As String = "spgetdmnhanvientienich"

End Class
