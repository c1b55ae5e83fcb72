''' <summary>
''' Adds no members of its own, so every behaviour comes from CommonPrint.ActionHandlerBase.
''' </summary>
Public Class ActionHandler
    Inherits CommonPrint.ActionHandlerBase
End Class
