''' <summary>
''' Holds shared, writable name strings that default to their member names. The class is Friend, so
''' only this assembly can see it, and its private constructor stops code outside the class from
''' creating instances, leaving only the shared members to use.
''' </summary>
Friend Class TbNames

    Public Shared Property dmkk As String = "dmkk"
    Public Shared Property dmdoituong As String = "dmdoituong"
    Public Shared Property dmdangdieutri As String = "dmdangdieutri"
    Public Shared Property dmnoicapthe As String = "dmnoicapthe"
    Public Shared Property dmthe As String = "dmthe"
    Public Shared Property dmtuyendangky As String = "dmtuyendangky"
    Public Shared Property thietlaphethong As String = "thietlaphethong"
    Public Shared Property thanhtoanrv As String = "thanhtoanrv"
    Public Shared Property dulieuxml As String = "dulieuxml"

    Private Sub New()
    End Sub

End Class
