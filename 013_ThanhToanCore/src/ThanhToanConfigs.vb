''' <summary>
''' What the host program hands the library at start: its HisSupport implementation, the data
''' layer used when a call passes no db, and whether dialogs may be shown.
''' </summary>
Public Class ThanhToanConfigs
    Public Enum UsageModes
        UI
    End Enum
    Public Shared Property HisHelper As HisSupport
    Public Shared Property DbHelper As CommonComponents.IDatabaseAccess
    Public Shared Property UsageMode As UsageModes = UsageModes.UI
End Class
