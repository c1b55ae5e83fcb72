' Stands in for the CareSchema PACS connector (CareSchemaConnector.dll), which isn't here: with the PACS link set to
' CareSchema (iKieuKetNoiPacs_), a new imaging order is sent to it. Here nothing is sent (see README).
Namespace CareSchemaConnector

    ''' <summary>The PACS link of the facility (ModThietLap.iKieuKetNoiPacs_).</summary>
    Public Enum PacsConfigKey
        None = 0
        Inext = 1
        CareSchema = 2
    End Enum

    Public Module ModCareSchema
        ''' <summary>Sends the imaging order of the detail line to the PACS; False: the connector isn't here.</summary>
        Public Function Order(ByVal mathanhtoanct As Object) As Boolean
            Return False
        End Function
    End Module

End Namespace
