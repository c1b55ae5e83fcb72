''' <summary>
''' Declares no members, relying entirely on CommonPrint.PermissionCheckBase for its behaviour.
''' </summary>
Public Class PermissionCheck
    Inherits CommonPrint.PermissionCheckBase
End Class
