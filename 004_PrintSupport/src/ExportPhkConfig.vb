''' <summary>
''' Declares no members, so an instance carries no export settings.
''' </summary>
Public Class ExportPhkConfig
End Class
