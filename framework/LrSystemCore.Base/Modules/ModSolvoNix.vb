Imports Newtonsoft.Json

Namespace LrSystemCore
    Partial Public Module ModSolvoNix
        ''' <summary>JSON text of the object (Json.NET).</summary>
        Public Function JsonSerializeObject(ByVal value As Object) As String
            Return JsonConvert.SerializeObject(value)
        End Function

        ''' <summary>The JSON text parsed into Json.NET objects (JObject/JArray/values).</summary>
        Public Function JsonDeserializeObject(ByVal json As String) As Object
            Return JsonConvert.DeserializeObject(json)
        End Function
    End Module
End Namespace
