''' <summary>Points the data layer at a SQL Server stand-in data file holding the tables of ds.</summary>
Public Module StandIn
    Public Const Provider As String = "SqlServerStandIn.StandInFactory, SqlServerStandIn"

    ''' <summary>Writes ds to a new data file (its name starts with tenTep) and makes it the working database.</summary>
    Public Function MoDuLieu(ds As DataSet, tenTep As String) As LrSystemCore.ConnectData
        Dim tep = IO.Path.Combine(IO.Path.GetTempPath(), tenTep & "_" & Guid.NewGuid().ToString("N") & ".xml")
        ds.WriteXml(tep, XmlWriteMode.WriteSchema)
        LrSystemCore.ModConnectData.duLieuLamViec_ = New LrSystemCore.ConnectData(Provider, "Data Source=" & tep, "standin")
        Return LrSystemCore.ModConnectData.duLieuLamViec_
    End Function
End Module
